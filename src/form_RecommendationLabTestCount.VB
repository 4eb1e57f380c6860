Imports SoilMate.Linq

Public Class form_RecommendationLabTestCount


    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconExcel
    End Sub

    Private Sub form_RecommendationLabTestCount_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim dtOut As System.DateTime = New System.DateTime(Now.Year, Now.Month, 1)

        Me.date_DateFrom.Value = dtOut.AddMonths(-1)
        Me.date_DateTo.Value = dtOut.AddDays(-1)
    End Sub

    Private Sub button_Extract_Click(sender As System.Object, e As System.EventArgs) Handles button_Extract.Click
        doExtract()
    End Sub

    Private Function doExtract() As Boolean
        Dim dtStartDate As DateTime
        Dim dtEndDate As DateTime
        Dim dc As New SoilMate_LinqDataContext(g_connectionString)
        Dim saveDialog As SaveFileDialog
        Dim dialogResult As DialogResult
        Dim fileName As String

        dtStartDate = date_DateFrom.Value
        dtEndDate = date_DateTo.Value

        '--swap if start > end
        If dtStartDate > dtEndDate Then
            dtStartDate = date_DateTo.Value
            dtEndDate = date_DateFrom.Value
        End If

        dtEndDate = dtEndDate.AddDays(1)

        Dim query = From LabTest In dc.LabTests Where LabTest.RecommendationEvaluations.Count > 0 _
                    Select LabTest, Recommendation = LabTest.RecommendationEvaluations.OrderBy(Function(RecommendationEvaluation) RecommendationEvaluation.Recommendation.DateCreated).Select(Function(RecommendationEvaluation) RecommendationEvaluation.Recommendation).FirstOrDefault()
        Dim query2 = (From LabTestRec In query _
                    Where LabTestRec.Recommendation.DateCreated >= dtStartDate And LabTestRec.Recommendation.DateCreated < dtEndDate And LabTestRec.Recommendation.AdviserID = g_currentUserAdviserID _
                    Order By LabTestRec.Recommendation.DateCreated).ToList()

        If query2.Count = 0 Then
            MessageBox.Show("No LabTest's for nominated date range", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim workBook As New C1.C1Excel.C1XLBook

        Dim xlStyleDate As New C1.C1Excel.XLStyle(workBook)
        xlStyleDate.Format = "d/mm/yyyy"

        '-- Add a worksheet to a workBook object
        Dim sheet As C1.C1Excel.XLSheet
        If workBook.Sheets.Count = 0 Then
            sheet = workBook.Sheets.Add
        Else
            sheet = workBook.Sheets(0)
        End If

        '--Add headings to the sheet
        sheet(0, 0).Value = "LabTest Recommendation Extract"
        sheet(1, 0).Value = "Trading Name"
        sheet(1, 1).Value = "Farm Name"
        sheet(1, 2).Value = "Paddock Name"
        sheet(1, 3).Value = "SampleBagRef"
        sheet(1, 4).Value = "ReportRef"
        sheet(1, 5).Value = "RecommendationDate"
        sheet(1, 6).Value = "LID"
        sheet(1, 7).Value = "RID"

        Dim rowIndex As Integer = 2
        '--Add in the data rows for the excel sheet
        For Each row In query2
            sheet(rowIndex, 0).Value = row.LabTest.PaddockSection.ManagementZone.Paddock.Farm.Organisation.OrganisationName
            sheet(rowIndex, 1).Value = row.LabTest.PaddockSection.ManagementZone.Paddock.Farm.FarmName
            sheet(rowIndex, 2).Value = row.LabTest.PaddockSection.ManagementZone.Paddock.PaddockName
            sheet(rowIndex, 3).Value = row.LabTest.SampleBagRef
            sheet(rowIndex, 4).Value = row.LabTest.ReportRef
            sheet(rowIndex, 5).Value = row.Recommendation.DateCreated
            sheet(rowIndex, 5).Style = xlStyleDate
            sheet(rowIndex, 6).Value = row.LabTest.LabTestID
            sheet(rowIndex, 7).Value = row.Recommendation.RecommendationID
            rowIndex = rowIndex + 1
        Next

        '--Open a saveFileDialog to specify where the file should be saved and its name
        saveDialog = New SaveFileDialog
        With saveDialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xls"
            .Filter = "Microsoft Excel|*.xls"
            .FilterIndex = 1
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "ReportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "Recommendation LabTest Count Excel file selection"
            dialogResult = .ShowDialog()
            fileName = .FileName
            .Dispose()
        End With

        Select Case dialogResult
            Case Windows.Forms.DialogResult.OK
                '--Save the report path for later retrieval
                SaveSetting(ApplicationTitle, "System", "ReportPath", System.IO.Path.GetDirectoryName(fileName))
                Try
                    '--Save the workBook object
                    workBook.Save(fileName)
                    MessageBox.Show("Recommendation LabTest Extract Successful", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                Catch ex As Exception
                    MessageBox.Show("Error exporting Recommendation LabTest Extract Excel file - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case Else
                Return True
        End Select
        Return False
    End Function

    Private Sub button_AddMonth_Click(sender As System.Object, e As System.EventArgs) Handles button_AddMonth.Click
        date_DateFrom.Value = date_DateFrom.Value.AddMonths(1)
        date_DateTo.Value = date_DateTo.Value.AddMonths(1)
    End Sub

    Private Sub button_SubtractMonth_Click(sender As System.Object, e As System.EventArgs) Handles button_SubtractMonth.Click
        date_DateFrom.Value = date_DateFrom.Value.AddMonths(-1)
        date_DateTo.Value = date_DateTo.Value.AddMonths(-1)
    End Sub
End Class
