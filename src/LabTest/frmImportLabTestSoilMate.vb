' Shows lab tests that were already parsed from a SoilMate file in a grid, marks the ones that
' cannot be imported, and writes the ticked rows to the database in one transaction. On Load the
' form caches the analyte and test type tables and builds one grid row per lab test. Each row
' carries an ImportRow in its UserData. A row is checked for a duplicate barcode or report
' reference, both within the file and in the LabTest table, then matched against pre-logged tests,
' and then its analytes are loaded. Any failure sets Ignore and locks the row, and Import passes
' only the ticked rows to doImport, committing only on success.
Imports SoilMate.Data
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data.SqlClient

Namespace LabTest
Public Class frmImportLabTestSoilMate

    Private m_labTestPreloggedUtil As New LabTestPreloggedUtil

    Private m_labResultSoilMate As LabResultSoilMate   ' Parsed XML data

    Private m_dtAnalyte As DataTable            ' List of Analyte data
    Private m_dtTestType As DataTable           ' List of Test Types

    Private m_importRowCollection As ArrayList  ' Collection of ImportRow

    ''' <summary>
    ''' Both hashtables are used as sets, holding keys with Nothing values. checkNotDuplicated adds
    ''' a key only after a row passes every check, so the first occurrence in the file wins and
    ''' later copies are flagged.
    ''' </summary>
    Private m_barcodeCollection As Hashtable    ' As Check the Barcode is unique in the import file
    Private m_reportRefCollection As Hashtable  ' As Check the ReportRef is Unique in the import file

    Private m_lastError As String
    Private m_dataUtil As New SoilMate.Data.DataUtil

#Region "Form Level Functions"

    ''' <summary>
    ''' The parsed data is only stored here; nothing is checked or displayed until the Load event.
    ''' </summary>
    Public Sub New(ByVal LabResultSoilMate As LabResultSoilMate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup

        ' Set parameters
        m_labResultSoilMate = LabResultSoilMate

        RestoreFormSettings(Me, "", False)
    End Sub

    Private Sub frmImportLabTestSoilMate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        m_dtAnalyte = m_dataUtil.getData("Ref_Analyte", "")
        m_dtAnalyte.PrimaryKey = New DataColumn() {m_dtAnalyte.Columns("AnalyteID")}

        m_dtTestType = m_dataUtil.getData("TestType", "")
        ' Rows.Find in getTestTypeDescription needs this primary key; a DataTable without one
        ' throws on Find.
        m_dtTestType.PrimaryKey = New DataColumn() {m_dtTestType.Columns("TestTypeID")}

        ' Populate the form
        displayImportResults()
    End Sub

    Private Sub frmImportLabTestSoilMate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SaveFormSettings(Me, "")
    End Sub

#End Region

    Private Sub button_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Import.Click

        ' lets process the import
        If saveDetail() Then
            ' The count is the number of ticked rows sent to the import, not the number of lab
            ' tests in the file.
            MessageBox.Show("Import completed successfully - " & m_importRowCollection.Count & " Lab Test/s imported", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub button_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectAll.Click
        SetImport(True)
    End Sub

    Private Sub button_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ClearAll.Click
        SetImport(False)
    End Sub
 
#Region "Form Display Functions"

    Private Sub displayImportResults()

        ' Utility to handle loading of Anlytes
        Dim importUtil As New LabTestImportSoilMateUtil

        ' Initialise collections
        m_barcodeCollection = New Hashtable
        ' The sets are recreated each time so duplicate detection starts empty for this display
        ' pass.
        m_reportRefCollection = New Hashtable

        ' Data is accessible in m_labResultSoilMate
        grid_Import.Rows.Count = grid_Import.Rows.Fixed + m_labResultSoilMate.LabTest.Length

        ' The grid is sized to the fixed rows plus one row per lab test, so the lab tests fill the
        ' rows after the header in file order.
        Dim Row As Integer = grid_Import.Rows.Fixed
        For Each LabTest As LabResultSoilMateLabTest In m_labResultSoilMate.LabTest

            Dim Status As String = "OK"

            ' First lets create the ImportRow and load the data
            Dim importRow As New LabTestImportSoilMateUtil.ImportRow
            importRow.LabTest = LabTest
            ' Storing the ImportRow on the grid row lets SetImport and saveDetail recover it later
            ' without parsing the file again.
            grid_Import.Rows(Row).UserData = importRow

            Dim Barcode As String = LabTest.SampleBarCode
            Dim ReportRef As String = LabTest.LabReportNo

            ' Matching is tried only for rows that are unique. When there is no match and no match
            ' error, the row stays importable as a non-pre-logged test and keeps the status "OK".
            If Not checkNotDuplicated(Barcode, ReportRef, Status) Then
                importRow.Ignore = True
            Else
                ' Try and match to prelogged test
                checkMatch(Barcode, importRow, Status, LabTest.PurchaseOrderNo)
            End If


            ' Now lets try and handle the Analytes
            If Not importRow.Ignore Then
                ' Analytes are loaded only for rows not already ignored. A returned error replaces
                ' whatever status message was set earlier.
                Dim importError As String = Nothing
                importRow.LabTestAnalyteCollection = importUtil.LoadAnalytes(LabTest, importError)
                If importError IsNot Nothing Then
                    Status = importError
                    importRow.Ignore = True
                End If

            End If

            ' Display the record
            grid_Import.Item(Row, "Barcode") = Barcode
            grid_Import.Item(Row, "TestType") = getTestTypeDescription(LabTest.TestTypeID)
            grid_Import.Item(Row, "LabRef") = ReportRef
            grid_Import.Item(Row, "Status") = Status

            If importRow.Ignore Then

                ' For an ignored row, the Import cell gets its own style with an Object data type
                ' and the row is made read-only, so it cannot be ticked. Its empty value reads as
                ' False through CBool in saveDetail.
                Dim cr As C1.Win.C1FlexGrid.CellRange = grid_Import.GetCellRange(Row, grid_Import.Cols("Import").Index)
                Dim cs As C1.Win.C1FlexGrid.CellStyle = cr.StyleNew
                cs.DataType = GetType(Object)
                grid_Import.Rows(Row).AllowEditing = False

            Else
                ' Valid rows start ticked, so Import with no changes imports every valid row.
                grid_Import.Item(Row, "Import") = True

            End If

            Row = Row + 1

        Next

    End Sub

#End Region
    ''' <summary>
    ''' Returns "Code - Name" for the row found by ID. For example, Code "A1" and Name "Moisture"
    ''' give "A1 - Moisture". An ID missing from the table gives "Unknown".
    ''' </summary>
    Private Function getTestTypeDescription(ByVal TestTypeId As Int64) As String
        Dim dr As DataRow
        dr = m_dtTestType.Rows.Find(TestTypeId)
        If dr Is Nothing Then Return "Unknown"
        Return Convert.ToString(dr("Code")) & " - " & Convert.ToString(dr("Name"))
    End Function
#Region "Record validation and creation routines"

    ''' <summary>
    ''' The checks run in this order and stop at the first failure, setting Status: barcode in file,
    ''' report reference in file, barcode in LabTest, report reference in LabTest. A query that
    ''' returns Nothing is also treated as a failure, and its message carries the data layer's
    ''' lastError.
    ''' </summary>
    Private Function checkNotDuplicated(ByVal Barcode As String, ByVal ReportRef As String, ByRef Status As String) As Boolean

        ' First check if Barcode us unique in this file
        If m_barcodeCollection.ContainsKey(Barcode) Then
            Status = "Barcode duplicated in import file"
            Return False
        End If

        ' First check if ReportRef us unique in this file
        If m_reportRefCollection.ContainsKey(ReportRef) Then
            Status = "ReportRef duplicated in import file"
            Return False
        End If

        ' Check if Barcode already in database
        Dim dt As DataTable = m_dataUtil.getData("LabTest", "Barcode = " & DataUtil.formatSQLString(Barcode))
        If dt Is Nothing Then
            Status = "Duplicate Barcode error: " & m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count > 0 Then
            Status = "Lab Test Barcode already imported"
            Return False
        End If

        dt = m_dataUtil.getData("LabTest", "ReportRef = " & DataUtil.formatSQLString(ReportRef))
        If dt Is Nothing Then
            Status = "Duplicate ReportRef '" & ReportRef & "' error: " & m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count > 0 Then
            Status = "Lab Test ReportRef already imported '" & ReportRef & "'"
            Return False
        End If

        ' Unique in this file, lets enter it into the collections
        m_barcodeCollection.Add(Barcode, Nothing)
        m_reportRefCollection.Add(ReportRef, Nothing)

        Return True

    End Function

    ''' <summary>
    ''' The caller ignores the return value; the result reaches it through ImportRow and Status.
    ''' matchBarcodePrelogged returning False with no error means no match, and the row is left as
    ''' it was. The purchase order number is passed through to the matcher.
    ''' </summary>
    Private Function checkMatch(ByVal Barcode As String, ByVal ImportRow As LabTestImportSoilMateUtil.ImportRow, ByRef Status As String, Optional ByVal pPONo As String = "") As Boolean

        Dim LabTestPreloggedID As Int64
        Dim matchError As String = Nothing

        ' Check for Barcode only
        If Not m_labTestPreloggedUtil.matchBarcodePrelogged(Barcode, LabTestPreloggedID, matchError, pPONo) Then
            If matchError IsNot Nothing Then
                ImportRow.Ignore = True
                Status = matchError
            End If
            Return False
        End If

        ' We have a match
        Status = "Pre-logged match to Barcode"
        ' The pre-logged flag and ID are set together so the later import can link this test to
        ' its pre-logged record.
        ImportRow.Prelogged = True
        ImportRow.LabTestPreloggedID = LabTestPreloggedID

        Return True

    End Function
#End Region

    ''' <summary>
    ''' Ignored rows are skipped, so Select All and Clear All never tick a row that failed
    ''' validation.
    ''' </summary>
    Private Sub SetImport(ByVal Value As Boolean)
        Dim Row As Integer

        For Row = grid_Import.Rows.Fixed To grid_Import.Rows.Count - 1
            Dim ImportRow As LabTestImportSoilMateUtil.ImportRow = CType(grid_Import.Rows(Row).UserData, LabTestImportSoilMateUtil.ImportRow)
            If Not ImportRow.Ignore Then
                grid_Import.Item(Row, "Import") = Value
            End If
        Next

    End Sub

#Region "Save Related Procedures"

    ''' <summary>
    ''' The ImportRows of ticked rows are gathered first. If none are ticked, a message is shown and
    ''' no transaction is opened. doImport then runs inside a single transaction that is committed
    ''' only when it reports success. A reported error or an exception rolls back every row.
    ''' </summary>
    Private Function saveDetail() As Boolean

        ' First lets get the list of rows that we will be processing
        m_importRowCollection = New ArrayList
        For Row As Integer = grid_Import.Rows.Fixed To grid_Import.Rows.Count - 1
            If CBool(grid_Import.Item(Row, "Import")) Then
                ' This row will be imported, lets add it to the list
                m_importRowCollection.Add(grid_Import.Rows(Row).UserData)
            End If
        Next

        If m_importRowCollection.Count = 0 Then
            MessageBox.Show("No Lab results selected for Import", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Create a DB Transaction object
        Dim dbTransaction As SqlTransaction
        Dim transactionError As String = Nothing

        ' Open a transaction
        dbTransaction = DataUtil.OpenTransaction(transactionError)
        If dbTransaction Is Nothing Then
            ' The cursor is reset by hand here because this return comes before the Try block
            ' whose Finally would do it.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error creating transaction - " & transactionError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Try
            Dim importUtil As New LabTestImportSoilMateUtil
            Dim Error_Renamed As String = Nothing

            If importUtil.doImport(False, dbTransaction, m_importRowCollection, Error_Renamed) Then
                dbTransaction.Commit()
            Else
                MessageBox.Show("Error in import process.  Error: " & Error_Renamed, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                dbTransaction.Rollback()
                Return False
            End If
        Catch ex As Exception
            dbTransaction.Rollback()
            MessageBox.Show("Unexpected import error.  Error: " & ex.Message, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally also runs for the Return inside the Try, so the transaction is closed and
            ' the cursor restored on every path once the transaction has opened.
            DataUtil.CloseTransaction(dbTransaction)
            Me.Cursor = Cursors.Default
        End Try

        Return True

    End Function


#End Region

End Class
End Namespace
