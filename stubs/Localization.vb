' Stand-in for StrataFrame's Localization: it keeps no saved language choice, so the active
' language is the current UI culture.
Imports System.Globalization

Namespace MicroFour.StrataFrame.Messaging

    Public Enum MessageKeyDataType
        [String]
    End Enum

    Public NotInheritable Class Localization

        Public Shared Property MessageKeyType As MessageKeyDataType
        Public Shared Property MessageLocaleID As Integer

        Public Shared Function GetActiveLanguage(ByVal applicationKey As String) As Integer
            Return CultureInfo.CurrentUICulture.LCID
        End Function

    End Class

End Namespace
