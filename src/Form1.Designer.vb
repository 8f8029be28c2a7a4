<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ExtendedTreeView1 = New ExpandableTypeConverterTest.ExtendedTreeView
        Me.SuspendLayout()
        '
        'ExtendedTreeView1
        '
        Me.ExtendedTreeView1.Location = New System.Drawing.Point(29, 12)
        Me.ExtendedTreeView1.Name = "ExtendedTreeView1"
        Me.ExtendedTreeView1.Size = New System.Drawing.Size(593, 513)
        Me.ExtendedTreeView1.TabIndex = 0
        Me.ExtendedTreeView1.TopMostNode.TopMostText = "Test"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 538)
        Me.Controls.Add(Me.ExtendedTreeView1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExtendedTreeView1 As ExpandableTypeConverterTest.ExtendedTreeView
End Class
