' Builds a trend-analysis workbook of lab-test analyte results for the selected paddocks with the
' C1Excel library, then asks the user where to save it as an .xls file. The lab tests are found
' from the paddock selection, and their evaluation analytes are loaded in LabTestID order so that
' each lab test becomes one sheet row. The form's organisation and farm selections set the title
' and the output mode. The output mode decides which leading columns appear and how far every
' later column is shifted left. When an evaluation is in force, each analyte takes three columns
' (result, lower and upper range) instead of one.
Imports System.Data.Linq.SqlClient
Imports System.ComponentModel
Imports System.Data.Linq
Imports C1.C1Excel
Imports System.IO
Imports SoilMate.ExceptionHandling
Imports SoilMate.Data
Imports SoilMate.ReportFunctions

Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

#Region "Export Without MSExcel"
    ''' <summary>
    ''' Returns True once the file is saved or the user cancels the save dialog. It returns False
    ''' only when saving the workbook throws.
    ''' </summary>
    Private Function doExportNoMSExcel() As Boolean
        Dim dbLinq As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim blnCompleted As Boolean

        ' Despite the analyte-style name, this holds the distinct LabTestID values of lab tests
        ' whose paddock is in the current paddock selection. The list is materialised so that the
        ' next query can filter on it with Contains.
        Dim lstAnalyteIDAll = (From LabTestsAnalytes In dbLinq.LabTestAnalytes _
                                Where m_paddockIDCollection.Contains(LabTestsAnalytes.LabTest.PaddockSection.ManagementZone.PaddockID) _
                                Select LabTestsAnalytes.LabTestID Distinct).ToList

        Dim evalAnalyteQuery = From EvalAnalytes In dbLinq.RecommendationEvaluationAnalytes _
                           Where lstAnalyteIDAll.Contains(EvalAnalytes.RecommendationEvaluation.LabTestID) _
                           Select EvalAnalytes.Ref_Analyte.AnalyteTypeID, _
                                  EvalAnalytes.Ref_Analyte.AnalyteOrder, _
                                  EvalAnalytes.AnalyteID, _
                                  Analyte = EvalAnalytes.Ref_Analyte.Description, _
                                  EvalAnalytes.AnalyteResult, _
                                  EvalAnalytes.ActualApplyAmount, _
                                  EvalAnalytes.AdjustedApplyAmount, _
                                  EvalAnalytes.RecommendationEvaluation.LabTestID, _
                                  EvalLabTest = EvalAnalytes.RecommendationEvaluation.LabTest _
                            Distinct

        ' Ordering by LabTestID first is required: the row loop below opens a new row only when
        ' the LabTestID changes, so an interleaved order would split one test across several rows.
        Dim results = From x In evalAnalyteQuery Order By x.LabTestID, x.AnalyteOrder, x.Analyte

        Dim lstEvalAnalytes = results.ToList


        Dim c1xlApp As C1XLBook
        Dim c1xlSheet As XLSheet
        Dim c1SheetComplete As XLSheet
        c1xlApp = New C1XLBook

        ' A new book may already hold a default sheet, so the first sheet is reused when present
        ' and a sheet is added only when the book is empty.
        If c1xlApp.Sheets.Count = 0 Then
            c1xlSheet = c1xlApp.Sheets.Add()
        Else
            c1xlSheet = c1xlApp.Sheets(0)
        End If

        c1SheetComplete = c1xlApp.Sheets.Add()

        Dim currentOrganisation As SoilMate.Linq.Organisation = Nothing
        Dim currentFarm As SoilMate.Linq.Farm = Nothing
        Dim paddock As SoilMate.Linq.Paddock = Nothing
        Dim labTest As SoilMate.Linq.LabTest = Nothing


        Dim ReportTitle As String = ""
        Dim OutputMode As OutputModes

        ' One organisation and one farm gives byPaddock, one organisation with several farms gives
        ' byFarm, and anything else gives byOrganisation. Each mode adds a name to the title.
        If m_organisationIDCollection.Count = 1 Then
            currentOrganisation = (From Organisation In dbLinq.Organisations Where Organisation.OrganisationID = m_organisationIDCollection(0)).FirstOrDefault

            If m_farmIDCollection.Count = 1 Then
                OutputMode = OutputModes.byPaddock
                currentFarm = (From farm In dbLinq.Farms Where farm.FarmID = m_farmIDCollection(0)).FirstOrDefault
                ReportTitle = "Trend Analysis Data" & " for Trading Name: " & currentOrganisation.OrganisationName & ", Farm: " & currentFarm.FarmName
            Else
                OutputMode = OutputModes.byFarm
                ReportTitle = "Trend Analysis Data" & " for Trading Name: " & currentOrganisation.OrganisationName
            End If

        Else
            OutputMode = OutputModes.byOrganisation
            ReportTitle = "Trend Analysis Data"
        End If

        c1xlSheet(0, 0).Value = ReportTitle
        ' Header labels go on row 3. Every column except TradingName is offset by minus
        ' OutputMode, so the numeric value of the mode decides how many leading name columns are
        ' dropped.
        If OutputMode = OutputModes.byOrganisation Then   ' by OrganisationID selected
            c1xlSheet(3, OutputColsC1.TradingName).Value = "TradingName"
            c1xlSheet(3, OutputColsC1.Farm).Value = "Farm"
        ElseIf OutputMode = OutputModes.byFarm Then
            c1xlSheet(3, 0).Value = "Farm"
        End If

        c1xlSheet(3, OutputColsC1.Paddock - OutputMode).Value = "Paddock"
        c1xlSheet(3, OutputColsC1.LabTest - OutputMode).Value = "LabTest"
        c1xlSheet(3, OutputColsC1.SampleBarcode - OutputMode).Value = "Barcode"
        c1xlSheet(3, OutputColsC1.Year - OutputMode).Value = "Year"
        c1xlSheet(3, OutputColsC1.Season - OutputMode).Value = "Season"
        c1xlSheet(3, OutputColsC1.SampleDate - OutputMode).Value = "SampleDate"
        c1xlSheet(3, OutputColsC1.Depth - OutputMode).Value = "Depth"

        ' ColCount starts at the first analyte column. In evaluation mode, the analyte description
        ' goes on row 2 above its Result, Lower and Upper labels on row 3, and the block advances
        ' three columns per analyte.
        Dim ColCount As Integer = OutputColsC1.Analyte
        If (m_evaluationID <> -1) Or (m_htEvaluationPlant.Count > 0) Then
            For Each rAnalyte In m_analyteCollection
                c1xlSheet(2, ColCount - OutputMode).Value = rAnalyte.Description
                c1xlSheet(3, ColCount - OutputMode).Value = "Result"
                ColCount += 1
                c1xlSheet(3, ColCount - OutputMode).Value = "Lower"
                ColCount += 1
                c1xlSheet(3, ColCount - OutputMode).Value = "Upper"
                ColCount += 1
            Next
        Else
            For Each rAnalyte In m_analyteCollection
                c1xlSheet(3, ColCount - OutputMode).Value = rAnalyte.Description
                ColCount += 1
            Next
        End If

        ' Row 3 holds the headers, so the first lab test is written to row 4 by the increment
        ' inside the loop.
        Dim RowCount As Integer = 3

        For Each EvalAnalytes In lstEvalAnalytes
            ' Analytes that the user did not pick are skipped, and their position in
            ' m_analyteIDCollection also fixes their column below.
            If m_analyteIDCollection.IndexOf(EvalAnalytes.AnalyteID) = -1 Then Continue For
            ' A new row starts on the first record or whenever LabTestID changes. Later analytes
            ' of the same test fill further columns of that same row.
            If labTest Is Nothing OrElse labTest.LabTestID <> EvalAnalytes.LabTestID Then

                RowCount += 1
                labTest = EvalAnalytes.EvalLabTest
                c1xlSheet(RowCount, OutputColsC1.LabTest - OutputMode).Value = labTest.SampleBagRef
                c1xlSheet(RowCount, OutputColsC1.SampleBarcode - OutputMode).Value = labTest.Barcode

                ' The paddock, farm and organisation are reached through the lab test's navigation
                ' properties, so each row shows its own names even in organisation mode.
                paddock = labTest.PaddockSection.ManagementZone.Paddock
                currentFarm = paddock.Farm
                currentOrganisation = currentFarm.Organisation

                If OutputMode = OutputModes.byFarm Then
                    c1xlSheet(RowCount, OutputColsC1.Farm - OutputMode).Value = currentFarm.FarmName
                ElseIf OutputMode = OutputModes.byOrganisation Then
                    c1xlSheet(RowCount, OutputColsC1.Farm - OutputMode).Value = currentFarm.FarmName
                    c1xlSheet(RowCount, OutputColsC1.TradingName).Value = currentOrganisation.OrganisationName
                End If
                c1xlSheet(RowCount, OutputColsC1.Paddock - OutputMode).Value = paddock.PaddockName

                c1xlSheet(RowCount, OutputColsC1.Year - OutputMode).Value = labTest.PaddockSection.ManagementZone.SeasonYear.GrowingYear
                c1xlSheet(RowCount, OutputColsC1.Season - OutputMode).Value = labTest.PaddockSection.ManagementZone.SeasonYear.Ref_Season.Description
                c1xlSheet(RowCount, OutputColsC1.SampleDate - OutputMode).Value = labTest.SampleDate.ToShortDateString

                Dim strDepth As String = ""
                ' Prelogged entries without a PaddockSectionID take priority for depth. From 0 and
                ' To 10 gives "0 - 10", and only To 10 gives " - 10". When neither depth is set,
                ' the depth stays "".
                If labTest.LabTestPreloggeds.Count > 0 Then
                    ' Only the first prelogged entry without a PaddockSectionID is used. If there
                    ' are prelogged entries but none qualifies, the RALTEVIA soil depth is not
                    ' consulted and the depth stays "".
                    Dim preloggedTest As SoilMate.Linq.LabTestPrelogged = labTest.LabTestPreloggeds.Where(Function(LabTestPrelogged) Not LabTestPrelogged.PaddockSectionID.HasValue).FirstOrDefault
                    If preloggedTest IsNot Nothing Then
                        If preloggedTest.SampleDepthFrom.HasValue Or preloggedTest.SampleDepthTo.HasValue Then
                            If preloggedTest.SampleDepthFrom.HasValue Then
                                strDepth = preloggedTest.SampleDepthFrom.Value
                            End If
                            strDepth = strDepth & " - "
                            If preloggedTest.SampleDepthTo.HasValue Then
                                strDepth = strDepth & preloggedTest.SampleDepthTo.Value
                            End If
                        End If
                    End If
                Else
                    ' The soil record's depth is used only when the test has no prelogged entries
                    ' at all.
                    If labTest.LabTestRALTEVIASoil IsNot Nothing AndAlso (labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Or labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue) Then
                        If labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Then
                            strDepth = labTest.LabTestRALTEVIASoil.SampleDepthFrom.Value
                        End If
                        strDepth = strDepth & " - "
                        If labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue Then
                            strDepth = strDepth & labTest.LabTestRALTEVIASoil.SampleDepthTo.Value
                        End If
                    End If
                End If

                c1xlSheet(RowCount, OutputColsC1.Depth - OutputMode).Value = strDepth
            End If

            ' A per-test plant evaluation from m_htEvaluationPlant overrides the form-wide
            ' m_evaluationID. -1 means no range lookup.
            Dim evaluationID As Integer = -1
            If m_htEvaluationPlant.Contains(EvalAnalytes.LabTestID) Then
                evaluationID = m_htEvaluationPlant(EvalAnalytes.LabTestID)
            Else
                evaluationID = m_evaluationID
            End If

            Dim colIndex As Integer = 0
            If (m_evaluationID <> -1) Or (m_htEvaluationPlant.Count > 0) Then
                ' For example, the analyte at index 2 in evaluation mode starts at 2*3 + Analyte -
                ' OutputMode. Its lower and upper levels go in the next two columns.
                colIndex = m_analyteIDCollection.IndexOf(EvalAnalytes.AnalyteID) * 3 + OutputColsC1.Analyte - OutputMode
            Else
                colIndex = m_analyteIDCollection.IndexOf(EvalAnalytes.AnalyteID) + OutputColsC1.Analyte - OutputMode
            End If

            ' Analytes of soil and plant tests export the measured result. Every other sample type exports the
            ' actual applied amount.
            Dim analyteType As AnalyteTypes = EvalAnalytes.EvalLabTest.TestType.SampleTypeID
            Select Case analyteType
                Case AnalyteTypes.Soil, AnalyteTypes.Plant
                    c1xlSheet(RowCount, colIndex).Value = EvalAnalytes.AnalyteResult
                Case Else
                    c1xlSheet(RowCount, colIndex).Value = EvalAnalytes.ActualApplyAmount
            End Select

            If evaluationID <> -1 Then

                ' Only ranges whose status rating is 0 are taken, newest UpdateVer first, so First
                ' gives the latest matching range.
                Dim results3 = From ear In dbLinq.EvaluationAnalyteRanges _
                Where ear.EvaluationID = evaluationID And ear.AnalyteID = EvalAnalytes.AnalyteID And ear.Ref_AnalyteStatus.Rating = 0 _
                Order By ear.UpdateVer Descending _
                Select ear.LowerLevel, ear.UpperLevel

                If results3.Count > 0 Then
                    c1xlSheet(RowCount, colIndex + 1).Value = results3.First.LowerLevel
                    c1xlSheet(RowCount, colIndex + 2).Value = results3.First.UpperLevel
                Else
                    ' When the analyte has no range of its own, the analyte of its analyte group
                    ' is tried instead. FirstOrDefault yields Nothing when the analyte is in no
                    ' group, and then the range cells stay empty.
                    Dim plantanalytegroupID As Nullable(Of Integer) = (From x In dbLinq.AnalyteGroupAnalytes _
                        Where x.AnalyteID = EvalAnalytes.AnalyteID _
                        Select x.Ref_AnalyteGroup.AnalyteID).FirstOrDefault

                    If plantanalytegroupID IsNot Nothing Then

                        Dim results4 = From ear In dbLinq.EvaluationAnalyteRanges _
                        Where ear.EvaluationID = evaluationID And ear.AnalyteID = plantanalytegroupID And ear.Ref_AnalyteStatus.Rating = 0 _
                        Order By ear.UpdateVer Descending _
                        Select ear.LowerLevel, ear.UpperLevel

                        If results4.Count > 0 Then
                            c1xlSheet(RowCount, colIndex + 1).Value = results4.First.LowerLevel
                            c1xlSheet(RowCount, colIndex + 2).Value = results4.First.UpperLevel
                        End If
                    End If
                End If
            End If
        Next

        ' evalRowCount is really the number of columns per analyte (3 with evaluation, 1 without).
        ' It sizes the rectangle width below, while xRowBase is unused.
        Dim xRowBase As Integer = 0
        Dim evalRowCount As Integer = 1
        If (m_evaluationID <> -1) Or (m_htEvaluationPlant.Count > 0) Then
            xRowBase = 2
            evalRowCount = 3
        End If

        ' The rectangle covers the analyte columns from header row 2 down to the last data row:
        ' top 2, height RowCount - 1, so Bottom equals RowCount + 1 and the loops stop at
        ' RowCount.
        Dim rect As New System.Drawing.Rectangle(OutputColsC1.Analyte - OutputMode, 2, m_analyteCollection.Count * evalRowCount, RowCount - 3 + 2)

        Dim xlsColumnStyleHeading As C1.C1Excel.XLStyle = New XLStyle(c1xlApp)
        xlsColumnStyleHeading.BackColor = Color.SkyBlue

        ' Column Heading
        If (m_evaluationID <> -1) Or (m_htEvaluationPlant.Count > 0) Then
            ' Stepping 6 and shading three columns colours every other three-column analyte block,
            ' giving alternating bands down all rows.
            For rX As Integer = rect.Top To rect.Bottom - 1
                For cX As Integer = rect.Left To rect.Right - 1 Step 6
                    c1xlSheet(rX, cX).Style = xlsColumnStyleHeading
                    c1xlSheet(rX, cX + 1).Style = xlsColumnStyleHeading
                    c1xlSheet(rX, cX + 2).Style = xlsColumnStyleHeading
                Next
            Next
        Else
            For rX As Integer = rect.Top To rect.Bottom - 1
                ' Without an evaluation, every second analyte column is shaded to give the same
                ' banding one column at a time.
                For cX As Integer = rect.Left To rect.Right - 1 Step 2
                    c1xlSheet(rX, cX).Style = xlsColumnStyleHeading
                Next
            Next
        End If

        xlsColumnStyleHeading.AlignHorz = XLAlignHorzEnum.Center

        ' Merge Column Headings
        If (m_evaluationID <> -1) Or (m_htEvaluationPlant.Count > 0) Then
            ' Each analyte's description on row 2 is merged across its Result, Lower and Upper
            ' columns.
            For cX As Integer = rect.Left To rect.Right - 1 Step 3
                Dim xCellRange As New C1.C1Excel.XLCellRange(rect.Top, rect.Top, cX, cX + 2)
                c1xlSheet.MergedCells.Add(xCellRange)
            Next
        Else
            For cX As Integer = rect.Left To rect.Right - 1
                Dim xCellRange As New C1.C1Excel.XLCellRange(rect.Top, rect.Top, cX, cX)
                c1xlSheet.MergedCells.Add(xCellRange)
            Next
        End If

        Dim dialogSave As New SaveFileDialog
        With dialogSave
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xls"
            .Filter = "Microsoft Excel|*.xls"
            .FilterIndex = 1
            ' The last directory used is read from the saved ReportPath setting, falling back to
            ' My Documents.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "ReportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Export To Excel file selection"

            Dim result As System.Windows.Forms.DialogResult = .ShowDialog()
            Dim strFileName As String = .FileName
            ' The file name and dialog result are captured before Dispose, so the dialog is no
            ' longer needed after this.
            .Dispose()
            If result = Windows.Forms.DialogResult.OK Then
                ' The chosen directory is remembered before the save is attempted, so it is kept
                ' even if saving fails.
                SaveSetting(ApplicationTitle, "System", "ReportPath", Path.GetDirectoryName(strFileName))
                Try
                    c1xlApp.Save(strFileName)
                    MessageBox.Show("Export To Excel Successful", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    blnCompleted = True
                Catch ex As Exception
                    MessageBox.Show("Error exporting to Excel file - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                ' Cancelling the dialog is treated as completed, so the caller does not see it as
                ' a failure.
                blnCompleted = True
            End If

        End With

        Return blnCompleted

    End Function

#End Region


End Class
