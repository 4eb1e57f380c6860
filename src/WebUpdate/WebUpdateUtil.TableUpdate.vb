' Merges downloaded reference-data tables into the local SQL Server database, one table per call.
' webImportUpdateTable loads the whole local table through a SqlDataAdapter keyed on the column
' m_dataUtil.getIDColumn names. It inserts import rows whose key is absent, unless noUniqueRow
' finds a compound-key duplicate, and overwrites matched rows. It then sends all changes in one
' adapter Update. webImportDeleteTable walks the local rows and deletes each one whose key is
' missing from the import, building a text report of failures. Both use webImportCompareUpdateVer
' to compare the UpdateVer columns element by element.
Option Explicit On
Imports System.Xml
Imports System.Web
Imports System.IO
Imports System.IO.IsolatedStorage

Imports eWiz.ProxyHelper
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks

Namespace WebUpdate
Partial Public Class WebUpdateUtil
    Implements IDisposable

    ''' <summary>
    ''' Holds one sync difference: the table, the row ID, the column, two string values for that
    ''' column, an option number and the server's DataRow.
    ''' </summary>
    Public Structure SyncIssue
        Public TableName As String
        Public TableDescription As String
        Public ID As Integer
        Public ColName As String
        Public ColValue As String
        Public DBValue As String
        Public FixOption As Integer
        Public ServerData As DataRow
    End Structure

#Region "new"

    ''' <summary>
    ''' Formats each byte with format and joins the results with commas, so {1, 255} with no format
    ''' gives "1,255" and with "X2" gives "01,FF". A Nothing array throws on the Length check.
    ''' </summary>
    Private Function ArrayToString(ByVal bytes() As Byte, Optional ByVal format As String = Nothing) As String
        ' Test for an empty array.
        If bytes.Length = 0 Then Return String.Empty

        ' Build each value.
        Dim hex As New Text.StringBuilder(bytes.Length * 4)
        For Each value As Byte In bytes
            ' Build the formatted part.
            hex.Append(value.ToString(format))
            hex.Append(",")
        Next

        ' Only reached when at least one byte was appended, so there is always a trailing comma to
        ' drop; on an empty array this would go negative and throw.
        hex.Length -= 1

        ' Return the joined values.
        Return hex.ToString
    End Function

    ''' <summary>
    ''' Maps a .NET type name to an XML data-type name. Matching is exact and case-sensitive, so any
    ''' other name, such as "System.Int64" or "System.Single", falls back to "string".
    ''' </summary>
    Public Shared Function GetDatatype(ByVal DType As String) As String
        Select Case DType
            Case "System.Int32", "System.Int16", "System.Integer"
                Return "int"
            Case "System.DateTime"
                Return "dateTime.iso8601tz"
            Case "System.String"
                Return "string"
            Case "System.Byte[]"
                Return "bin.hex"
            Case "System.Boolean"
                Return "boolean"
            Case "System.Guid"
                Return "guid"
            Case "System.Float", "System.Double", "System.Decimal"
                Return "float"
            Case Else
                Return "string"
        End Select
    End Function

    ''' <summary>
    ''' Returns False when the local database already holds a row with the same compound key for one
    ''' of six listed tables, so the caller skips the insert. Returns True for every other table.
    ''' Queries go through g_connectionString, not the caller's connection.
    ''' </summary>
    Private Function noUniqueRow(ByVal TableName As String, ByVal _dr As DataRow) As Boolean
        'since the web sync script currently uses an ID column to get around the compound
        'primary keys, a check for compound primary keys is done prior to insert
        'for the same reason this function should only be called when the row is not in the update table
        Dim _ctx As New Linq.SoilMate_LinqDataContext(g_connectionString)
        ' Both sides are lowercased, so the match ignores case; the last case is written in
        ' lowercase directly.
        Select Case TableName.ToLower
            Case "Ref_EvalModelAnalyte".ToLower
                ' If this lookup throws, the exception is passed on to the caller, so the row is not
                ' added.
                Try
                    ' CInt on a DBNull or non-numeric key value throws, and the Catch below
                    ' rethrows it unchanged.
                    Dim tmpanalrow = (From x In _ctx.Ref_EvalModelAnalytes Where x.EvalModelID = CInt(_dr("EvalModelID")) And x.AnalyteID = CInt(_dr("AnalyteID")) _
                     And x.EvalModelParameterID = CInt(_dr("EvalModelParameterID")) And x.EvalModelIOModeID = CInt(_dr("EvalModelIOModeID"))).FirstOrDefault

                    If tmpanalrow IsNot Nothing Then Return False
                Catch ex As Exception
                    Throw
                End Try
            Case "RALTEVIA_GrainGradeIncrement".ToLower
                ' The key values are passed as parameters taken straight from the import row.
                Dim sSQLstmt As String = "Select * from RALTEVIA_GrainGradeIncrement WHERE GrainGradeID=@GrainGradeID AND ProteinPercent = @ProteinPercent"
                Dim tmpdataset As DataSet = SqlHelper.ExecuteDataset(g_connectionString, CommandType.Text, sSQLstmt, _
                    New SqlClient.SqlParameter("@GrainGradeID", _dr("GrainGradeID")), _
                    New SqlClient.SqlParameter("@ProteinPercent", _dr("ProteinPercent")))

                ' Any matching row means the compound key is taken.
                If tmpdataset.Tables(0).Rows.Count > 0 Then
                    Return False
                End If
            Case "FPD_BlendRegion".ToLower
                Dim sSQLstmt As String = "Select * from FPD_BlendRegion WHERE FPDBlendID=@FPDBlendID AND RegionID = @RegionID"
                Dim tmpdataset As DataSet = SqlHelper.ExecuteDataset(g_connectionString, CommandType.Text, sSQLstmt, _
                    New SqlClient.SqlParameter("@FPDBlendID", _dr("FPDBlendID")), _
                    New SqlClient.SqlParameter("@RegionID", _dr("RegionID")))

                If tmpdataset.Tables(0).Rows.Count > 0 Then
                    Return False
                End If
            Case "FPD_IngredientApplicationType".ToLower
                Dim sSQLstmt As String = "Select * from FPD_IngredientApplicationType WHERE FPDIngredientID=@FPDIngredientID AND FPDApplicationTypeID = @FPDApplicationTypeID"
                Dim tmpdataset As DataSet = SqlHelper.ExecuteDataset(g_connectionString, CommandType.Text, sSQLstmt, _
                    New SqlClient.SqlParameter("@FPDIngredientID", _dr("FPDIngredientID")), _
                    New SqlClient.SqlParameter("@FPDApplicationTypeID", _dr("FPDApplicationTypeID")))

                If tmpdataset.Tables(0).Rows.Count > 0 Then
                    Return False
                End If

            Case "EvaluationEvalModel".ToLower
                Dim sSQLstmt As String = "Select * from EvaluationEvalModel WHERE evaluationid=@evaluationid AND evalmodelid = @evalmodelid"
                Dim tmpdataset As DataSet = SqlHelper.ExecuteDataset(g_connectionString, CommandType.Text, sSQLstmt, _
                    New SqlClient.SqlParameter("@evaluationid", _dr("EvaluationID")), _
                    New SqlClient.SqlParameter("@evalmodelid", _dr("evalmodelid")))

                If tmpdataset.Tables(0).Rows.Count > 0 Then
                    Return False
                End If
            Case "fpd_blendapplicationtype"
                Dim sSQLstmt As String = "Select * from FPD_BlendApplicationType WHERE FPDBlendID=@FPDBlendID AND FPDApplicationTypeID = @FPDApplicationTypeID"
                Dim tmpdataset As DataSet = SqlHelper.ExecuteDataset(g_connectionString, CommandType.Text, sSQLstmt, _
                    New SqlClient.SqlParameter("@FPDBlendID", _dr("FPDBlendID")), _
                    New SqlClient.SqlParameter("@FPDApplicationTypeID", _dr("FPDApplicationTypeID")))

                If tmpdataset.Tables(0).Rows.Count > 0 Then
                    Return False
                End If

        End Select

        ' Reached when no duplicate was found or the table has no compound-key check.
        Return True
    End Function

    ''' <summary>
    ''' Upserts one import table into the same-named local table. A table that does not exist
    ''' locally is skipped silently. Every local column must also exist in the import, or the column
    ''' copies throw.
    ''' </summary>
    Private Sub webImportUpdateTable(ByVal dtImport As DataTable, ByVal cnn As SqlClient.SqlConnection)
        'Notes: RALTEVIA_GrainGradeIncrement has a UID on varchar which is only used for identifying purposes so can be ignored.
        'Notes Prac information table reference tables columns may be a problem.
        'check for datatable in first tableset
        Dim sTable As String = dtImport.TableName
        If Not m_dataUtil.TableExists(sTable) Then Exit Sub

        'get primary column for import data table
        Dim sUIDColumn As String = ""

        ' The single ID column becomes the DataTable primary key, which Rows.Find needs below.
        sUIDColumn = m_dataUtil.getIDColumn(sTable)

        'set the required SQL sql DataAdapter and CommandBuilder
        Dim sSQLadapter As String = "SELECT * FROM " & sTable
        ' The table name comes from dtImport.TableName and has already passed TableExists.
        Dim cSQLAdapter As New SqlClient.SqlDataAdapter(sSQLadapter, cnn)
        ' The builder derives INSERT and UPDATE statements from this SELECT. This needs the table
        ' to return a primary key or unique column.
        Dim cSQLBuilder As New SqlClient.SqlCommandBuilder(cSQLAdapter)

        Dim dsTableSet As New DataSet
        cSQLAdapter.Fill(dsTableSet)
        Dim dtUpdate As DataTable = dsTableSet.Tables(0)

        'configure update table
        dtUpdate.PrimaryKey = New DataColumn() {dtUpdate.Columns.Item(sUIDColumn)}
        ' The generated commands are fetched here so their timeouts can be set. A CommandTimeout
        ' of 0 lets them run without a time limit.
        cSQLAdapter.UpdateCommand = cSQLBuilder.GetUpdateCommand
        cSQLAdapter.InsertCommand = cSQLBuilder.GetInsertCommand
        cSQLAdapter.UpdateCommand.CommandTimeout = 0
        cSQLAdapter.InsertCommand.CommandTimeout = 0
        cSQLAdapter.SelectCommand.CommandTimeout = 0
        Dim _errorlogpath As String = ""
        Try
            ' The daily log is named RefDataLog_ followed by yyyyMMdd. It goes in My Documents, or
            ' in g_appPath if that folder cannot be resolved.
            _errorlogpath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & _
                                    "\RefDataLog_" & Format(Now, "yyyyMMdd") & ".log"
        Catch ex As Exception
            _errorlogpath = g_appPath & "RefDataLog_" & Format(Now, "yyyyMMdd") & ".log"
        End Try

        For Each drImport As DataRow In dtImport.Rows
            Dim rowfilter(0) As Object
            Dim drSelect As DataRow

            rowfilter(0) = drImport.Item(sUIDColumn)
            ' Find takes one key value because the primary key has exactly one column.
            drSelect = dtUpdate.Rows.Find(rowfilter)

            If drSelect Is Nothing Then
                drSelect = dtUpdate.NewRow()
                ' A new row copies every local column by name from the import row.
                For Each _col As DataColumn In dtUpdate.Columns
                    drSelect(_col.ColumnName) = drImport.Item(_col.ColumnName)
                Next
                If noUniqueRow(sTable, drImport) Then
                    'if the row is already in the table update tableset then if it is not
                    'a compound key table do a check agains the update table column values
                    dtUpdate.Rows.Add(drSelect)
                End If
            Else
                ' Or evaluates both sides. The row is overwritten when the eight UpdateVer
                ' elements differ or m_fullUpdate is False, so with m_fullUpdate False every
                ' matched row is rewritten.
                If Not webImportCompareUpdateVer(drImport.Item("UpdateVer"), drSelect.Item("UpdateVer")) Or _
                    Not m_fullUpdate Then
                    For Each col As DataColumn In dtUpdate.Columns
                        drSelect(col.ColumnName) = drImport.Item(col.ColumnName)
                    Next
                End If


            End If
        Next

        Try

            ' On a failure the adapter stops at the failing row, rows already sent stay written,
            ' and AcceptChanges is skipped; the exception message is logged and passed on.
            cSQLAdapter.Update(dtUpdate)
            dtUpdate.AcceptChanges()

        Catch ex As Exception
            'log errors to file
            Data.DataUtil.writeToLog(_errorlogpath, Format(Now, "yyyy-MM-dd HH:mm:ss") _
               & " - Update to table " & sTable & ", primary id " & ex.Message & vbNewLine)
            ' Throw with no argument keeps the original stack trace for the caller.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes local rows whose ID is absent from the import. Returns True when the table does not
    ''' exist locally or every delete succeeded, with failures listed in deleteErrors. Setting
    ''' dtImport.PrimaryKey changes the caller's table and throws if its ID values are null or
    ''' repeated.
    ''' </summary>
    Private Function webImportDeleteTable(ByVal dtImport As DataTable, ByVal cnn As SqlClient.SqlConnection, ByRef deleteErrors As String) As Boolean
        'NOTE: TO BE USED FOR data delete
        Dim _errors As String = ""
        ' The ByRef report is cleared on every call, so it holds only this table's failures.
        deleteErrors = ""

        'check for datatable in first tableset
        Dim sTable As String = dtImport.TableName
        If Not m_dataUtil.TableExists(sTable) Then Return True

        'get primary column for import data table
        Dim sUIDColumn As String = ""

        sUIDColumn = m_dataUtil.getIDColumn(sTable)

        'set the required SQL DataAdapter
        Dim sSQLadapter As String = "SELECT * FROM " & sTable
        Dim cSQLAdapter As New SqlClient.SqlDataAdapter(sSQLadapter, cnn)

        Dim dsTableSet As New DataSet
        cSQLAdapter.SelectCommand.CommandTimeout = 0
        cSQLAdapter.Fill(dsTableSet)
        Dim dtUpdate As DataTable = dsTableSet.Tables(0)

        'configure update table
        dtImport.PrimaryKey = New DataColumn() {dtImport.Columns.Item(sUIDColumn)}

        ' Goes the opposite way to webImportUpdateTable: local rows are looked up in the import.
        For Each drUpdate As DataRow In dtUpdate.Rows
            Dim rowfilter As Object
            Dim drImport As DataRow

            rowfilter = drUpdate.Item(sUIDColumn)
            drImport = dtImport.Rows.Find(rowfilter)

            If drImport Is Nothing Then
                'delete row

                Select Case sTable.ToLower
                    ' For evaluation rows, the AdviserEvaluation rows with that EvaluationID are
                    ' deleted first. A failure there is recorded, but the evaluation delete is
                    ' still attempted.
                    Case Is = "evaluation"
                        'delete evaluation owners first then evaluation

                        If Not m_dataUtil.deleteData("AdviserEvaluation", "EvaluationID", rowfilter) Then
                            ' _errors is empty for the first entry and a line break afterwards, so
                            ' entries are separated without a leading blank line. Columns 1 and 2
                            ' of the local row identify it, so the table needs at least three
                            ' columns. A result looks like "Table: AdviserEvaluation ID 12 (x, y)"
                            ' followed by an Error line.
                            deleteErrors &= _errors & "Table: AdviserEvaluation ID " & rowfilter & " (" & drUpdate(1) & ", " & drUpdate(2) & ")" & vbNewLine & _
                                "Error: " & m_dataUtil.lastError

                            _errors = vbNewLine
                        End If
                    Case Else
                End Select

                If Not m_dataUtil.deleteData(sTable, sUIDColumn, rowfilter) Then
                    deleteErrors &= _errors & "Table: " & sTable & " ID " & rowfilter & " (" & drUpdate(1) & ", " & drUpdate(2) & ")" & vbNewLine & _
                        "Error: " & m_dataUtil.lastError

                    _errors = vbNewLine
                End If

            Else
                If webImportCompareUpdateVer(drUpdate.Item("UpdateVer"), drImport.Item("UpdateVer")) = False Then
                    For Each col As DataColumn In dtUpdate.Columns
                        drUpdate(col.ColumnName) = drUpdate(col.ColumnName)
                    Next
                End If
            End If
        Next
        ' True only when no failure text was appended.
        Return deleteErrors = ""
    End Function

    ''' <summary>
    ''' Late-bound comparison of indexes 0 through 7 of two version values. If any of them differ it
    ''' returns False, so arrays differing only in the last byte fail at version 7. Any exception,
    ''' such as from DBNull, Nothing or a shorter array, also returns False, so such rows always
    ''' count as changed.
    ''' </summary>
    Private Function webImportCompareUpdateVer(ByVal updateVer1 As Object, ByVal updateVer2 As Object) As Boolean
        Try
            For version = 0 To 7
                If updateVer1(version) <> updateVer2(version) Then Return False
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' True only when the server date is strictly later; equal dates give False.
    ''' </summary>
    Public Shared Function webImportCompareModifiedDates(ByVal myLocalDate As Date, ByVal myServerDate As Date) As Boolean

        Try
            If myServerDate > myLocalDate Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region
End Class
End Namespace
