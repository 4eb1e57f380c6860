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

End Module
