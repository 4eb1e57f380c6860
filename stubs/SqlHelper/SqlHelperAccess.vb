' Stands in for SqlHelperAccess, the OleDb flavour of the SqlHelper data-access helper:
' runs a command over System.Data.OleDb (the NAS import's Access database) and hands back a DataSet.
Imports System.Data
Imports System.Data.OleDb

Public NotInheritable Class SqlHelperAccess

    Private Sub New()
    End Sub

    Public Shared Function ExecuteDataset(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As OleDbParameter) As DataSet
        ' Jet is a Windows provider and Mono does not implement OleDb (a connection it made throws again from its finalizer,
        ' which ends the program): the call fails as OLE DB fails on a machine without the provider
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Dim builder As New Common.DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            Throw New InvalidOperationException("The '" & CStr(builder("Provider")) & "' provider is not registered on the local machine.")
        End If
        Using connection As New OleDbConnection(connectionString)
            connection.Open()
            Using command As New OleDbCommand(commandText, connection)
                command.CommandType = commandType
                If commandParameters IsNot Nothing Then
                    For Each p As OleDbParameter In commandParameters
                        If p Is Nothing Then Continue For
                        If p.Value Is Nothing Then p.Value = DBNull.Value
                        command.Parameters.Add(p)
                    Next
                End If
                Dim ds As New DataSet()
                Using adapter As New OleDbDataAdapter(command)
                    adapter.Fill(ds)
                End Using
                command.Parameters.Clear()
                Return ds
            End Using
        End Using
    End Function

End Class
