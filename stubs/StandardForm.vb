' Stand-in for StrataFrame's StandardForm: a plain Form for the program's forms to inherit.
Namespace MicroFour.StrataFrame.UI.Windows.Forms

    Public Class StandardForm
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
