Public Class Form1Tests

    ' The main form, created as StrataFrameApplication creates it from its registered type.
    <Fact>
    Public Sub Form1HoldsTheTreeViewWithTheDesignerTopMostNode()
        Using form = CType(Activator.CreateInstance(GetType(Form1)), Form)
            Dim tree = Assert.IsType(Of ExtendedTreeView)(form.Controls("ExtendedTreeView1"))
            Assert.Equal("Test", tree.TopMostNode.TopMostText)
            Assert.Equal(-1, tree.TopMostNode.TopMostID)
        End Using
    End Sub

End Class
