''' <summary>
''' The analysis results of one pre-logged sample and its matched lab test.
''' </summary>
Partial Public Class rptSoilAnalysis

    Private m_labTestPreloggedID As Long

    Public Sub New(ByVal LabTestPreloggedID As Long)
        MyBase.New()
        InitializeComponent()
        m_labTestPreloggedID = LabTestPreloggedID
    End Sub

    Private Sub rptSoilAnalysis_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Margins are set first so PrintWidth is final when the analytes subreport is sized.
        SetPrinterMargins(Me, -1)
        Me.subrptAnalytes.Width = Me.PrintWidth

        ' The pre-logged sample is loaded by ID in Matched list mode.
        Dim labTestPrelogged As New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Matched)
        labTestPrelogged.loadDetail(Data.EditModes.Edit, m_labTestPreloggedID)
        Dim labTest As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
        ' The lab test is loaded only when the sample has been matched; otherwise the unloaded
        ' LabTest object is still used below for ReportRef and the analytes subreport.
        If labTestPrelogged.LabTestID.HasValue Then
            labTest.loadDetail(Data.EditModes.Edit, labTestPrelogged.LabTestID.Value)
        End If

        txtBarcode.Text = labTestPrelogged.Barcode
        txtDescription.Text = labTestPrelogged.Description
        txtReportRef.Text = labTest.ReportRef
        ' The analytes subreport gets both objects; a missing LabID passes as 0 through
        ' GetValueOrDefault.
        Me.subrptAnalytes.Report = New rptSoilAnalysisAnalyte(labTestPrelogged, labTest, labTestPrelogged.LabID.GetValueOrDefault, Me.PrintWidth)
    End Sub

End Class
