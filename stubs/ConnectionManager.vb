' Stand-in for StrataFrame's ConnectionManager: it registers the required data sources under their
' keys and opens no database.

Namespace MicroFour.StrataFrame.Data

    Public Enum DataSourceTypeOptions
        SQLServer
    End Enum

    Public NotInheritable Class ConnectionManager

        Private Shared ReadOnly _requiredItems As New List(Of KeyValuePair(Of String, DataSourceTypeOptions))

        Public Shared Property ApplicationKey As String
        Public Shared Property ApplicationDefaultTitle As String
        Public Shared Property ApplicationDefaultDescription As String

        ''' <summary>The data sources that SetConnections has set, by key.</summary>
        Public Shared ReadOnly DataSources As New Dictionary(Of String, DataSourceTypeOptions)

        Public Shared Sub AddRequiredDataSourceItem(ByVal groupDescription As String, ByVal title As String,
                ByVal dataSourceType As DataSourceTypeOptions, ByVal key As String, ByVal description As String)
            _requiredItems.Add(New KeyValuePair(Of String, DataSourceTypeOptions)(key, dataSourceType))
        End Sub

        Public Shared Sub SetConnections()
            For Each item In _requiredItems
                DataSources(item.Key) = item.Value
            Next
        End Sub

    End Class

End Namespace
