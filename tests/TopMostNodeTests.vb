' Reached through TypeDescriptor, as the property grid and the designer reach them.
Public Class TopMostNodeTests

    ''' <summary>
    ''' Fetched once through TypeDescriptor, so every test uses the converter that the type itself
    ''' declares.
    ''' </summary>
    Private Shared ReadOnly Converter As TypeConverter = TypeDescriptor.GetConverter(GetType(TopMostTreeNode))

    ''' <summary>
    ''' The cast throws InvalidCastException if the converter returns anything other than a
    ''' TopMostTreeNode.
    ''' </summary>
    Private Shared Function Parse(ByVal text As String) As TopMostTreeNode
        Return CType(Converter.ConvertFrom(text), TopMostTreeNode)
    End Function

    Private Shared Sub AssertNode(ByVal text As String, ByVal id As Integer, ByVal node As TopMostTreeNode)
        Assert.Equal(text, node.TopMostText)
        Assert.Equal(id, node.TopMostID)
    End Sub

    <Fact>
    Public Sub TextIsReadAsANode()
        Assert.True(Converter.CanConvertFrom(GetType(String)))
        ' "Test, 7" shows that a space after the comma is allowed; "Root," gives ID 0; an empty
        ' string and the placeholder "<text>,<ID>" both give ("", -1); no comma, or two commas, is
        ' rejected.
        AssertNode("Root", 5, Parse("Root,5"))
        AssertNode("Test", 7, Parse("Test, 7"))
        AssertNode("Root", 0, Parse("Root,"))
        AssertNode("", -1, Parse(""))
        AssertNode("", -1, Parse("<text>,<ID>"))
        Assert.Throws(Of ArgumentException)(Function() Parse("Root"))
        Assert.Throws(Of ArgumentException)(Function() Parse("a,b,1"))
    End Sub

    <Fact>
    Public Sub NodeIsShownAsText()
        Assert.True(Converter.CanConvertTo(GetType(String)))
        ' A node with one space as its text and ID -1 is shown as "(Not Used)".
        Assert.Equal("(Not Used)", Converter.ConvertToString(New TopMostTreeNode(" ", -1)))
        Dim node As New TopMostTreeNode("Test", -1)
        ' The converter writes a space after the comma, while ToString does not; the ToString form
        ' parses back to the same node.
        Assert.Equal("Test, -1", Converter.ConvertToString(node))
        Assert.Equal("Test,-1", node.ToString())
        AssertNode("Test", -1, Parse(node.ToString()))
    End Sub

    <Fact>
    Public Sub PropertyGridExpandsTheNodeAndTakesTypedText()
        Dim tree As New ExtendedTreeView
        Dim topMost = TypeDescriptor.GetProperties(tree)("TopMostNode")
        Assert.IsType(Of TopMostNodeConverter)(topMost.Converter)
        Assert.True(topMost.Converter.GetPropertiesSupported())
        ' After Select, the range variable is Name, and sorting by it keeps the check independent
        ' of descriptor order.
        Dim names = From p In topMost.Converter.GetProperties(tree.TopMostNode).Cast(Of PropertyDescriptor)() Select p.Name Order By Name
        Assert.Equal({"TopMostID", "TopMostText"}, names)
        topMost.SetValue(tree, topMost.Converter.ConvertFromString("Root,5"))
        Assert.Equal("Root, 5", topMost.Converter.ConvertToString(tree.TopMostNode))
    End Sub

    <Fact>
    Public Sub DesignerWritesOnlyWhatIsSet()
        Dim tree As New ExtendedTreeView
        Dim topMost = TypeDescriptor.GetProperties(tree)("TopMostNode")
        ' Content visibility makes the designer write the node's own properties. Only a change
        ' from ("", -1), in either part, makes the node worth writing.
        Assert.Equal(DesignerSerializationVisibility.Content, topMost.SerializationVisibility)
        Assert.False(topMost.ShouldSerializeValue(tree))
        tree.TopMostNode.TopMostText = " "
        Assert.True(topMost.ShouldSerializeValue(tree))
        topMost.ResetValue(tree)
        AssertNode("", -1, tree.TopMostNode)
        tree.TopMostNode.TopMostID = 0
        Assert.True(topMost.ShouldSerializeValue(tree))

        ' TopMostID on its own is written only while it differs from -1.
        Dim id = TypeDescriptor.GetProperties(tree.TopMostNode)("TopMostID")
        Assert.True(id.ShouldSerializeValue(tree.TopMostNode))
        tree.TopMostNode.TopMostID = -1
        Assert.False(id.ShouldSerializeValue(tree.TopMostNode))
    End Sub

End Class
