' Stand-in for MicroFour.StrataFrame.Data.ConnectionManager of the StrataFrame application framework,
' which can't be had here. It keeps the application's data source settings. SetConnections contacts
' no server: SQL Server is not on this machine, and no job reads from a database.

Namespace MicroFour.StrataFrame.Data

    Public Enum DataSourceTypeOptions
        SqlServer
    End Enum

    Public NotInheritable Class ConnectionManager

        Public Shared Property ApplicationKey As String
        Public Shared Property ApplicationDefaultTitle As String
        Public Shared Property ApplicationDefaultDescription As String

        ''' <summary>
        ''' Each item is {key, title, type, database, description}, in the order they were added.
        ''' </summary>
        Public Shared ReadOnly Property RequiredDataSourceItems As New List(Of Object())

        Public Shared Sub AddRequiredDataSourceItem(ByVal key As String, ByVal title As String, ByVal type As DataSourceTypeOptions, ByVal database As String, ByVal description As String)
            RequiredDataSourceItems.Add(New Object() {key, title, type, database, description})
        End Sub

        Public Shared Sub SetConnections()
        End Sub

    End Class

End Namespace
