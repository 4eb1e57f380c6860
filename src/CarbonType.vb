' Holds one carbon type record and fills itself from the CarbonType table. Assigning a positive ID
' through CarbonTypeID runs the query at once, and only rows with l_Active = 1 are read. When no
' active row matches, the fields keep whatever values they had before.
Imports System.Data.SqlClient

Public Class CarbonType
    Inherits BaseData

    Private Shared mDataLabel As String = "CarbonType"
    Private Shared mTableName As String = "CarbonType"

#Region "Private Properties"
    Private mCarbonTypeID As Integer
    Private mCarbonType As String
#End Region

#Region "Public-External Properties"

#Region "Primary Key"
    Public Property CarbonTypeID() As Integer
        Get
            Return mCarbonTypeID
        End Get
        Set(ByVal value As Integer)
            mCarbonTypeID = value
            ' Zero or negative IDs skip the database, so an ID can be stored without running a
            ' query.
            If mCarbonTypeID > 0 Then LoadCarbonTypeByID()
        End Set
    End Property
#End Region

    Public Property CarbonType() As String
        Get
            Return mCarbonType
        End Get
        Set(ByVal value As String)
            ' Longer names are cut to their first 150 characters, so a 160-character value loses
            ' its last 10.
            mCarbonType = Left(value, 150)
        End Set
    End Property

#End Region

    Public Sub New()
    End Sub

    Public Sub loadByID(ByVal vID As Integer)
        Me.CarbonTypeID() = vID
        LoadCarbonTypeByID()
    End Sub

    Private Sub LoadCarbonTypeByID()
        Try
            Dim sSQL As String

            Dim cmd As SqlCommand
            Dim reader As SqlDataReader

            sSQL = "SELECT * FROM CarbonType WHERE CarbonTypeID = @CarbonTypeID AND l_Active = 1"

            cmd = New SqlCommand(sSQL, New SqlConnection(g_connectionString))

            cmd.Parameters.AddWithValue("@CarbonTypeID", Me.CarbonTypeID)

            cmd.Connection.Open()

            reader = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            Try
                ' If several rows come back, each one overwrites the fields and the last row read
                ' wins.
                Do While reader.Read()
                    OffsetFromRecord(reader)
                Loop
            Finally
                reader.Close()
            End Try

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub OffsetFromRecord(ByVal row As SqlDataReader)
        ' Writes the field directly rather than through CarbonTypeID, whose setter would start
        ' another load.
        Me.mCarbonTypeID = row("CarbonTypeID")
        Me.CarbonType = row("CarbonType")
    End Sub

End Class
