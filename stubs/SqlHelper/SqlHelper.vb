' Stands in for the SqlHelper data-access helper (Microsoft Data Access Application Block style):
' runs a command over System.Data.SqlClient and hands back a DataSet, a row count or a scalar.
Imports System.Data
Imports System.Data.SqlClient

Public NotInheritable Class SqlHelper

    Private Sub New()
    End Sub

    Private Shared Function PrepareCommand(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As SqlParameter) As SqlCommand
        Dim command As New SqlCommand(commandText, connection)
        command.CommandType = commandType
        If transaction IsNot Nothing Then command.Transaction = transaction
        If commandParameters IsNot Nothing Then
            For Each p As SqlParameter In commandParameters
                If p Is Nothing Then Continue For
                If (p.Direction = ParameterDirection.Input OrElse p.Direction = ParameterDirection.InputOutput) AndAlso p.Value Is Nothing Then
                    p.Value = DBNull.Value
                End If
                command.Parameters.Add(p)
            Next
        End If
        Return command
    End Function

    ' The caller's parameters may be used again in another command, so they leave this one.
    Private Shared Sub ReleaseParameters(ByVal command As SqlCommand)
        command.Parameters.Clear()
    End Sub

    Public Shared Function ExecuteNonQuery(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Integer
        Using connection As New SqlConnection(connectionString)
            connection.Open()
            Return ExecuteNonQuery(connection, commandType, commandText, commandParameters)
        End Using
    End Function

    Public Shared Function ExecuteNonQuery(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Integer
        Dim mustClose As Boolean = connection.State <> ConnectionState.Open
        If mustClose Then connection.Open()
        Try
            Dim command As SqlCommand = PrepareCommand(connection, Nothing, commandType, commandText, commandParameters)
            Dim result As Integer = command.ExecuteNonQuery()
            ReleaseParameters(command)
            Return result
        Finally
            If mustClose Then connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' The transaction overloads use the transaction without checking it. A null one fails with a
    ''' NullReferenceException on transaction.Connection. One already committed or rolled back
    ''' reaches execution with no connection. The library's SqlHelper throws ArgumentNullException
    ''' or ArgumentException for these before it builds the command.
    ''' </summary>
    Public Shared Function ExecuteNonQuery(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Integer
        Dim command As SqlCommand = PrepareCommand(transaction.Connection, transaction, commandType, commandText, commandParameters)
        Dim result As Integer = command.ExecuteNonQuery()
        ReleaseParameters(command)
        Return result
    End Function

    Public Shared Function ExecuteDataset(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As DataSet
        Using connection As New SqlConnection(connectionString)
            connection.Open()
            Return ExecuteDataset(connection, commandType, commandText, commandParameters)
        End Using
    End Function

    Public Shared Function ExecuteDataset(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As DataSet
        Dim mustClose As Boolean = connection.State <> ConnectionState.Open
        If mustClose Then connection.Open()
        Try
            Return Fill(PrepareCommand(connection, Nothing, commandType, commandText, commandParameters))
        Finally
            If mustClose Then connection.Close()
        End Try
    End Function

    Public Shared Function ExecuteDataset(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As DataSet
        Return Fill(PrepareCommand(transaction.Connection, transaction, commandType, commandText, commandParameters))
    End Function

    Private Shared Function Fill(ByVal command As SqlCommand) As DataSet
        Dim ds As New DataSet()
        Using adapter As New SqlDataAdapter(command)
            adapter.Fill(ds)
        End Using
        ReleaseParameters(command)
        Return ds
    End Function

    Public Shared Function ExecuteScalar(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Object
        Using connection As New SqlConnection(connectionString)
            connection.Open()
            Dim command As SqlCommand = PrepareCommand(connection, Nothing, commandType, commandText, commandParameters)
            Dim result As Object = command.ExecuteScalar()
            ReleaseParameters(command)
            Return result
        End Using
    End Function

    Public Shared Function ExecuteScalar(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Object
        Dim command As SqlCommand = PrepareCommand(transaction.Connection, transaction, commandType, commandText, commandParameters)
        Dim result As Object = command.ExecuteScalar()
        ReleaseParameters(command)
        Return result
    End Function

End Class
