Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.Globalization

''' <summary>
''' Lets the property grid expand a TopMostTreeNode into its text and ID, or take it as a single
''' "text,ID" string.
''' </summary>
Public Class TopMostNodeConverter
    Inherits ExpandableObjectConverter

#Region "CONSTRUCTORS"

#Region "DEFAULT CONSTRUCTOR"
    '******************
    Public Sub New()
        '******************
        MyBase.New()
    End Sub
#End Region

#End Region

#Region "OVERRIDDEN PROPERTIES"
#Region "EmptyItemString"
    '***************************************************
    Private _emptyItemString As String = "<text>,<ID>"
    '***************************************************
    Public Property EmptyItemString() As String
        '***********************************************
        Get
            '***********************************************
            Return _emptyItemString
        End Get
        '***********************************************
        Set(ByVal value As String)
            '***********************************************
            _emptyItemString = value
        End Set
    End Property
#End Region

#End Region

#Region "OVERRIDDEN METHODS"

#Region "CanConvertFrom"
    '*********************************************************************************************************
    Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
        '*********************************************************************************************************
        'Allows conversion from a string for a tree node object.
        If sourceType.Equals(GetType(String)) Then
            ' Strings are parsed by ConvertFrom below. Every other source type is left to the
            ' base converter.
            Return True
        Else
            Return MyBase.CanConvertFrom(context, sourceType)
        End If
    End Function
#End Region

#Region "CanConvertTo"
    '****************************************************************************************************
    Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
        '****************************************************************************************************
        'Allows conversion to a string for a tree node object
        If destinationType.Equals(GetType(String)) Then
            Return True
        Else
            Return MyBase.CanConvertTo(context, destinationType)
        End If
    End Function
#End Region

#Region "ConvertFrom"
    '***********************************************************************************************************************************
    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
        '***********************************************************************************************************************************
        Dim nodeObject As New TopMostTreeNode  'The object being created 
        Dim textString As String 'String containing only the node text
        Dim delimIndex As Integer 'Index of delimiter in input string
        Dim idInt As Integer 'ID as an integer
        Dim inputString As String 'Input string as a string

        'If no string or empty string was provided, then return an empty node
        If value Is Nothing OrElse String.Empty.Equals(value) Then
            ' Nothing or "" gives a default node with text "" and ID -1, the unused state.
            Return nodeObject
        End If

        'If empty string (empty node) was selected, then return an empty node
        If TypeOf value Is String AndAlso CStr(value) = EmptyItemString Then
            ' Without this check, the prompt "<text>,<ID>" would pass the comma test and then
            ' fail in CInt on "<ID>".
            Return nodeObject
        End If

        'If value being converted is a string, then convert it
        If value.GetType Is GetType(String) Then
            inputString = CStr(value)
            ' Only the first comma splits the text from the ID, so the text itself can never
            ' contain a comma.
            delimIndex = inputString.IndexOf(",")
            'Check for invalid input string
            If Not (delimIndex >= 0 AndAlso (delimIndex >= inputString.Length - 1 OrElse inputString.IndexOf(",", delimIndex + 1) < 0)) Then
                ' Valid input has exactly one comma. "Root,5" parses. "Root" has no comma and
                ' "a,b,1" has two, and both throw here.
                Throw New ArgumentException("The indicated string is not a valid TopMostNode string.", "value")
            End If
            'Break out text and ID from string
            textString = inputString.Substring(0, delimIndex)
            ' With a trailing comma, idInt keeps its Integer default of 0, not -1. "Root,"
            ' gives text "Root" and ID 0.
            If delimIndex <> inputString.Length - 1 Then
                ' ConvertTo writes ", " with a space, and CInt accepts the leading space:
                ' "Test, 7" gives 7. Non-numeric text after the comma throws.
                idInt = CInt(inputString.Substring(delimIndex + 1))
            End If
            'Set return object properties based on parts of input string
            nodeObject.TopMostID = idInt
            ' The text is kept exactly as typed. It is not trimmed here, although ConvertTo
            ' trims it on output.
            nodeObject.TopMostText = textString
        Else
            'wasn't a string, let base handle exception
            Return MyBase.ConvertFrom(context, culture, value)
        End If
        Return nodeObject
    End Function
#End Region

#Region "ConvertTo"
    '*******************************************************************************************************************************************************************
    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        '*******************************************************************************************************************************************************************
        Dim nodeObject As TopMostTreeNode  'The object to be converted
        ' For any destination other than String, this stays Nothing.
        Dim outputObject As Object = Nothing   'The string with the output value)

        nodeObject = CType(value, TopMostTreeNode)  'Set node object from input value
        If destinationType Is GetType(String) Then
            ' Blank or whitespace text together with a negative ID is the unused state. With
            ' the defaults ("" and -1) this shows "(Not Used)".
            If nodeObject.TopMostText.Trim.Length = 0 AndAlso nodeObject.TopMostID < 0 Then
                outputObject = "(Not Used)"
            Else
                ' The designer's text "Test" with the default ID gives "Test, -1".
                outputObject = nodeObject.TopMostText.Trim & ", " & nodeObject.TopMostID.ToString
            End If
        End If
        Return outputObject
    End Function
#End Region

#End Region

End Class
