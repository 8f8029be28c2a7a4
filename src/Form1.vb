' Main application form; it adds nothing to the inherited StrataFrame StandardForm.
Imports MicroFour.StrataFrame.UI.Windows.Forms

Public Class Form1
    Inherits StandardForm
End Class
