' Holds the display text and integer ID of a tree's top node as one serializable value.
' TopMostNodeConverter lets the property grid expand it into its two properties and convert it to
' and from a text/ID string. The field defaults match the DefaultValue attributes, so the designer
' sees an untouched node as default. NotifyParentProperty and RefreshProperties.All make an edit
' to either sub-property refresh the parent's entry in the grid. ToString yields "text,ID" with no
' space, e.g. "All,0".
Imports System.ComponentModel
Imports System.Drawing.Design

#Region "TopMostTreeNode Class"
'******************************************************************************************************************
<Serializable()> _
<Browsable(True)> _
<TypeConverter(GetType(TopMostNodeConverter))> _
Public Class TopMostTreeNode
    '******************************************************************************************************************

#Region "VARIABLES"
    ''' <summary>
    ''' Empty text together with ID -1 marks the node as unused: the converter shows "(Not Used)"
    ''' and ExtendedTreeView skips serializing it.
    ''' </summary>
    Private _topMostText As String = String.Empty
    ''' <summary>
    ''' -1 is the "no ID" default, matching DefaultValue(-1), so any ID of zero or above counts as a
    ''' set value.
    ''' </summary>
    Private _topMostID As Integer = -1
#End Region

#Region "CONSTRUCTORS"

#Region "DEFAULT CONSTRUCTOR"
    '*************************
    Public Sub New()
        '*************************
        'NOTE: This constructor is required for serialization.  Do not remove - this is how the property grid instantiates the object when it is called to edit.
    End Sub
#End Region

#Region "TEXT/ID CONSTRUCTOR"
    '***************************************************
    Public Sub New(ByVal text As String, ByVal id As Integer)
        '***************************************************
        Me.TopMostText = text
        ' Both values go through the property setters unchanged, with no checks; New("All", 0)
        ' gives ToString "All,0", which TopMostNodeConverter.ConvertFrom parses back into text
        ' "All" and ID 0.
        Me.TopMostID = id
    End Sub
#End Region

#End Region

#Region "PROPERTIES"

#Region "TOP MOST TEXT"
    '********************************************************************
    <DefaultValue("")> _
    <NotifyParentProperty(True)> _
    <RefreshPropertiesAttribute(RefreshProperties.All)> _
    <Description("The text to display for the top most node.")> _
    Public Property TopMostText() As String
        '********************************************************************
        Get
            '********************************************************************-
            Return _topMostText
        End Get
        '********************************************************************************
        Set(ByVal value As String)
            '********************************************************************************
            _topMostText = value
        End Set
    End Property
#End Region

#Region "TOP MOST ID"
    '**************************************************************
    <DefaultValue(-1)> _
    <NotifyParentProperty(True)> _
    <RefreshPropertiesAttribute(RefreshProperties.All)> _
    <Description("The ID that is used for the top most node.")> _
    Public Property TopMostID() As Integer
        '**************************************************************
        Get
            '********************************************************************
            Return _topMostID
        End Get
        '********************************************************************************
        Set(ByVal value As Integer)
            '********************************************************************************
            _topMostID = value
        End Set
    End Property
#End Region

#End Region

#Region "OVERRIDDEN METHODS"

#Region "ToString"
    '*******************************
    Public Overrides Function ToString() As String
        '*******************************
        Return String.Format("{0},{1}", Me.TopMostText, Me.TopMostID)
    End Function
#End Region

#End Region

End Class
#End Region
