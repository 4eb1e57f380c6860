Imports System.Data.SqlClient

Module modPestMaterial

    ''' <summary>
    ''' Returns every carbon type row, sorted by name, as table "Carbon".
    ''' </summary>
    Public Function CarbonTypesSelect() As DataTable
        Dim Sql As String
        Sql = "SELECT * FROM CarbonType ORDER BY CarbonType"
        Return FillDataTable(Sql, "Carbon")
    End Function

    ''' <summary>
    ''' Runs the query on the program's database and returns its rows as a table of the given name.
    ''' </summary>
    Private Function FillDataTable(ByVal Sql As String, ByVal TableName As String) As DataTable
        Dim table As New DataTable(TableName)
        Using adapter As New SqlDataAdapter(Sql, g_connectionString)
            adapter.Fill(table)
        End Using
        Return table
    End Function

End Module
