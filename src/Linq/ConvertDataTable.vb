Imports System.Reflection

Namespace Linq

    ''' <summary>
    ''' Copies the rows of a LINQ query into an ADO.NET DataTable, so a query result can be used
    ''' where the list code expects a DataTable. The columns are the public properties of the row
    ''' type, in declaration order, named as the properties and typed as their values (a Nullable
    ''' property gives a column of its underlying type). Each row's values come from the row
    ''' function, which must return them in the same order as the properties.
    ''' </summary>
    Public NotInheritable Class ConvertDataTable

        Private Sub New()
        End Sub

        Public Shared Function ToADOTable(Of T)(ByVal source As IEnumerable(Of T), ByVal rowValues As Func(Of T, Object())) As DataTable
            Dim table As New DataTable

            For Each prop As PropertyInfo In GetType(T).GetProperties()
                Dim columnType As Type = prop.PropertyType
                If columnType.IsGenericType AndAlso columnType.GetGenericTypeDefinition() Is GetType(Nullable(Of )) Then
                    columnType = columnType.GetGenericArguments()(0)
                End If
                table.Columns.Add(New DataColumn(prop.Name, columnType))
            Next

            For Each rec As T In source
                table.Rows.Add(rowValues(rec))
            Next

            Return table
        End Function

    End Class

End Namespace
