' Extends the TreeView with a TopMostNode property holding a text and an ID, whose contents the
' designer serializes as sub-properties. ShouldSerializeTopMostNode and ResetTopMostNode follow
' the ShouldSerialize/Reset naming pattern that the designer and property grid look up for
' TopMostNode. The node's contents are saved only when its text is non-empty or its ID is zero or
' above. Reset swaps in a fresh default node.
Imports System.ComponentModel

Public Class ExtendedTreeView
    Inherits TreeView

#Region "VARIABLES"
    ''' <summary>
    ''' Starts as a default node with empty text and ID -1, which ShouldSerializeTopMostNode treats
    ''' as nothing to save.
    ''' </summary>
    Private _topMostNode As New TopMostTreeNode
#End Region

#Region "PROPERTIES"

#Region "OVERRIDABLE PROPERTIES"

#Region "TopMostNode"
    '***********************************************************************************************
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)> _
    <Description("Define the text and ID that is used for the top most node. This is often used " & _
        "to indicate no selection and/or to allow for the clearing of a selection, when the tree " & _
        "is bound.")> _
    <Category("RAMS: Item Population")> _
    Public Property TopMostNode() As TopMostTreeNode
        '**********************************************************************************************
        Get
            '***********************************************************************************************
            Return _topMostNode
        End Get
        Set(ByVal value As TopMostTreeNode)
            '***********************************************************************************************
            _topMostNode = value
        End Set
    End Property

    '***************************************************************
    Public Function ShouldSerializeTopMostNode() As Boolean
        '***************************************************************

        If Me._topMostNode.TopMostText.Length = 0 _
                AndAlso Me._topMostNode.TopMostID < 0 Then
            ' The defaults, text "" with ID -1, land here, so the property is left out of the
            ' designer code.
            Return False
        Else
            ' For example, text "None" with ID -1, or empty text with ID 0, both reach here and
            ' the node's contents are serialized.
            Return True
        End If

    End Function

    '*********************************************************
    Public Sub ResetTopMostNode()
        '*********************************************************
        Me._topMostNode = New TopMostTreeNode
    End Sub

#End Region

#End Region

#End Region

End Class
