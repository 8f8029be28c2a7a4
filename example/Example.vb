''' <summary>
''' Plays the Windows Forms designer's part: a property grid over an ExtendedTreeView, where
''' TopMostNode shows through TopMostNodeConverter, expands and takes a typed "text,ID".
''' </summary>
Module Example

    <STAThread()> _
    Sub Main()
        Application.EnableVisualStyles()
        Dim form As New Form With {.Text = "TopMostNode example", .ClientSize = New Size(400, 500)}
        form.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = New ExtendedTreeView})
        Application.Run(form)
    End Sub

End Module
