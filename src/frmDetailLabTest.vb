Imports SoilMate.Data

''' <summary>
''' Edits the references and sample date of the LabTest passed to New and lists its analyte
''' results. Only the Edit mode opens this form.
''' </summary>
Public Class frmDetailLabTest
    Private m_labTest As Data.LabTest = Nothing
    Private m_lastError As String

    ' *** Database object ***
    Private m_smDB As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

    Public Sub New(ByVal LabTest As Data.LabTest)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.
        m_labTest = LabTest
    End Sub

    Private Sub frmDetailLabTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Edit Lab Test"
        displayDetail()
    End Sub

    Private Sub displayDetail()
        txtReportRef.Text = m_labTest.ReportRef
        txtSampleBagRef.Text = m_labTest.SampleBagRef
        txtBarcode.Text = m_labTest.Barcode
        ' A DateTimePicker throws ArgumentOutOfRangeException when the stored date lies outside
        ' its MinDate and MaxDate.
        dtpSampleDate.Value = m_labTest.SampleDate

        Dim l_labTestID As Integer = m_labTest.ID
        Dim l_analytes = (From x In m_smDB.LabTestAnalytes _
                          Where x.LabTestID = l_labTestID _
                          Order By x.Ref_Analyte.AnalyteOrder _
                          Select Analyte = x.Ref_Analyte.Description, Unit = x.Ref_Analyte.Unit, Result = If(x.ResultValue.HasValue, x.ResultValue.Value.ToString, x.ResultText)).ToList
        ' ToList runs the query at this point, so the grid binds to a fixed list that does not
        ' follow later database changes.
        grdAnalytes.DataSource = l_analytes
    End Sub

    Private Function saveDetail() As Boolean
        m_labTest.ReportRef = txtReportRef.Text
        m_labTest.SampleBagRef = txtSampleBagRef.Text
        ' Date drops the time of day that the picker may carry.
        m_labTest.SampleDate = dtpSampleDate.Value.Date
        Dim l_result As Boolean = m_labTest.updateDetail(Nothing)
        ' The error is copied whether or not the update succeeded. cmdOK_Click shows it only on
        ' failure.
        m_lastError = m_labTest.LastError
        Return l_result
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' A modal dialog closes once DialogResult is set, so Close is needed only for a
            ' modeless form. On failure the form stays open with the edits kept.
            If Not Me.Modal Then Close()
        Else
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then Close()
    End Sub

End Class
