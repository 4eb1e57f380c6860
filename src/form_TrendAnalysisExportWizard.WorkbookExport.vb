' Builds an Excel workbook of lab test analyte results for the chosen paddocks and date range
' without needing Excel installed, then asks where to save it. Database rows are queried, joined
' with evaluation apply amounts and sorted by lab test, so that each lab test fills one worksheet
' row. Each selected analyte gets one column, or three (Result, Lower, Upper) when an evaluation
' applies. The counts of chosen organisations and farms pick an output mode whose numeric value is
' subtracted from every fixed column index. Headings, data, shading and merging must all use the
' same column arithmetic to stay aligned.
Imports System.Drawing.Printing
Imports System.IO
Imports C1.Win.C1FlexGrid

Imports C1.C1Excel
Imports SoilMate.Data
Partial Public Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the paddock, organisation, farm, analyte and evaluation selections held on the form.
    ''' Returns True when the file is saved or the user cancels the dialog, and False only when
    ''' saving throws.
    ''' </summary>
    Private Function doExportNoMSExcel() As Boolean
        ' This one data context serves every query below, including the range lookups made for
        ' each analyte inside the loop.
        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)

        ' Selects analyte rows whose lab test belongs to one of the chosen paddocks, through its
        ' paddock section and management zone, and whose analysis date lies between the two date
        ' pickers inclusive.
        Dim qrySelectedAnalytes = From LabTestsAnalytes In db.LabTestAnalytes _
                                  Where (From p In m_paddockIDCollection Select p.PaddockID).Contains(LabTestsAnalytes.LabTest.PaddockSection.ManagementZone.PaddockID) _
                                  And LabTestsAnalytes.LabTest.AnalysisDate >= dateFrom.Value _
                                  And LabTestsAnalytes.LabTest.AnalysisDate <= dateTo.Value

        ' ToList runs the query at this point and gives each matching lab test once with its
        ' barcode. Because the result is an in-memory list, the joins below run as LINQ to
        ' Objects.
        Dim qrysoiltests = (From LabTestsAnalytes In qrySelectedAnalytes _
                                     Select LabTestsAnalytes.LabTestID, _
                                         LabTestsAnalytes.LabTest.Barcode).Distinct.ToList

        ' A left join: every analyte of each lab test is kept. Where no evaluation analyte matches
        ' on both analyte and lab test, the apply amounts are Nothing. An analyte matched by
        ' several evaluation rows appears once per match.
        Dim qrysoiltestsAnalytes = From x In qrysoiltests _
                                   Join LTAnalytes In db.LabTestAnalytes On _
                                        x.LabTestID Equals LTAnalytes.LabTestID _
                                   Group Join EvalAnalytes In db.RecommendationEvaluationAnalytes _
                                        On LTAnalytes.AnalyteID Equals EvalAnalytes.AnalyteID _
                                        And CType(LTAnalytes.LabTestID, Int32?) Equals EvalAnalytes.RecommendationEvaluation.LabTestID _
                                        Into grEval = Group _
                                   From EvalAnalytes In grEval.DefaultIfEmpty() _
                                   Select AnalyteTypeID = LTAnalytes.Ref_Analyte.AnalyteTypeID, _
                                          AnalyteOrder = LTAnalytes.Ref_Analyte.AnalyteOrder, _
                                          AnalyteID = LTAnalytes.AnalyteID, _
                                          Analyte = LTAnalytes.Ref_Analyte.Description, _
                                          AnalyteResult = LTAnalytes.ResultValue, _
                                          ActualApplyAmount = If(EvalAnalytes Is Nothing, Nothing, EvalAnalytes.ActualApplyAmount), _
                                          AdjustedApplyAmount = If(EvalAnalytes Is Nothing, Nothing, EvalAnalytes.AdjustedApplyAmount), _
                                          LabTestID = LTAnalytes.LabTestID, _
                                          LTLabTest = LTAnalytes.LabTest

        ' Sorting by LabTestID first keeps all analytes of one lab test together, which the
        ' row-change test in the loop relies on. Within a test, analytes follow their configured
        ' order, then their description.
        Dim list = qrysoiltestsAnalytes _
                                        .Distinct() _
                                        .OrderBy(Function(a) a.LabTestID) _
                                        .ThenBy(Function(a) a.AnalyteOrder) _
                                        .ThenBy(Function(a) a.Analyte) _
                                        .ToList()

        Dim bk As New C1XLBook
        Dim sheet As XLSheet
        ' The first existing sheet is reused, and a sheet is added only when the new book has
        ' none.
        If bk.Sheets.Count = 0 Then sheet = bk.Sheets.Add Else sheet = bk.Sheets(0)

        Dim sheet2 As XLSheet = bk.Sheets.Add

        Dim org As Linq.Organisation = Nothing
        Dim farm As Linq.Farm = Nothing
        Dim pdk As Linq.Paddock = Nothing
        Dim labTest As Linq.LabTest = Nothing
        Dim outputModes As OutputModes
        Dim heading As String = ""

        ' Exactly one organisation, and within it exactly one farm, narrows the output mode and
        ' names them in the heading. Any other count, including zero, falls back to the
        ' organisation mode with a bare heading.
        If m_organisationIDCollection.Count = 1 Then
            org = (From o In db.Organisations Where o.OrganisationID = m_organisationIDCollection(0)). _
                FirstOrDefault
            If m_farmIDCollection.Count = 1 Then
                outputModes = OutputModes.byPaddock
                farm = (From f In db.Farms Where f.FarmID = m_farmIDCollection(0)). _
                    FirstOrDefault
                heading = "Trend Analysis Data" & _
                    " for Trading Name: " & org.OrganisationName & ", " & _
                    "Farm: " & farm.FarmName
            Else
                outputModes = OutputModes.byFarm
                heading = "Trend Analysis Data" & _
                    " for Trading Name: " & org.OrganisationName
            End If
        Else
            outputModes = OutputModes.byOrganisation
            heading = "Trend Analysis Data"
        End If

        ' The heading goes in the top-left cell. Row 3 holds the column headings, and data starts
        ' at row 4.
        sheet(0, 0).Value = heading

        ' Only the organisation mode gets a trading name heading, at its unshifted column. The
        ' farm mode puts its Farm heading at column 0.
        If outputModes = OutputModes.byOrganisation Then
            sheet(3, OutputColsC1.TradingName).Value = "TradingName"
            sheet(3, OutputColsC1.Farm).Value = "Farm"
        ElseIf outputModes = OutputModes.byFarm Then
            sheet(3, 0).Value = "Farm"
        End If

        ' Each fixed column is offset by the mode's numeric value. The data rows use the same
        ' offset, so headings and values line up.
        sheet(3, OutputColsC1.Paddock - outputModes).Value = "Paddock"
        sheet(3, OutputColsC1.LabTest - outputModes).Value = "LabTest"
        sheet(3, OutputColsC1.SampleBarcode - outputModes).Value = "Barcode"
        sheet(3, OutputColsC1.Year - outputModes).Value = "Year"
        sheet(3, OutputColsC1.Season - outputModes).Value = "Season"
        sheet(3, OutputColsC1.SampleDate - outputModes).Value = "SampleDate"
        sheet(3, OutputColsC1.Depth - outputModes).Value = "Depth"

        ' With any evaluation, each analyte gets three columns: its description in row 2, above
        ' Result, Lower and Upper in row 3. For example, if the first analyte column resolves to
        ' 10, the second analyte takes columns 13 to 15. Without evaluations, each description
        ' sits in row 3 over a single column.
        Dim N As Integer = OutputColsC1.Analyte
        If m_evaluationID <> -1 Or m_htEvaluationPlant.Count > 0 Then
            For Each analyte As Linq.Ref_Analyte In m_analyteCollection
                sheet(2, N - outputModes).Value = analyte.Description
                sheet(3, N - outputModes).Value = "Result"
                N += 1
                sheet(3, N - outputModes).Value = "Lower"
                N += 1
                sheet(3, N - outputModes).Value = "Upper"
                N += 1
            Next
        Else
            For Each analyte As Linq.Ref_Analyte In m_analyteCollection
                sheet(3, N - outputModes).Value = analyte.Description
                N += 1
            Next
        End If


        ' R starts on the heading row and is incremented before the first write, so the first lab
        ' test lands in row 4.
        Dim R As Integer = 3
        For Each element In list
            ' for speed sake
            If m_analyteIDCollection.IndexOf(element.AnalyteID) = -1 Then Continue For

            ' Because the list is sorted by LabTestID, a changed ID marks a new lab test. The row
            ' then advances, and the descriptive columns are filled once, from the first analyte's
            ' related entities.
            If labTest Is Nothing OrElse labTest.LabTestID <> element.LabTestID Then
                R += 1
                labTest = element.LTLabTest
                sheet(R, OutputColsC1.LabTest - outputModes).Value = labTest.SampleBagRef
                sheet(R, OutputColsC1.SampleBarcode - outputModes).Value = labTest.Barcode
                pdk = labTest.PaddockSection.ManagementZone.Paddock
                farm = pdk.Farm

                ' In the paddock mode, neither the farm nor the trading name is written.
                org = farm.Organisation
                If outputModes = OutputModes.byFarm Then
                    sheet(R, OutputColsC1.Farm - outputModes).Value = farm.FarmName
                ElseIf outputModes = OutputModes.byOrganisation Then
                    sheet(R, OutputColsC1.Farm - outputModes).Value = farm.FarmName
                    sheet(R, OutputColsC1.TradingName).Value = org.OrganisationName
                End If
                sheet(R, OutputColsC1.Paddock - outputModes).Value = pdk.PaddockName
                sheet(R, OutputColsC1.Year - outputModes).Value = labTest.PaddockSection.ManagementZone.SeasonYear.GrowingYear
                sheet(R, OutputColsC1.Season - outputModes).Value = labTest.PaddockSection.ManagementZone.SeasonYear.Ref_Season.Description
                sheet(R, OutputColsC1.SampleDate - outputModes).Value = labTest.SampleDate.ToShortDateString
                Dim prelogged As String = ""

                ' Depth comes from the prelogged entry that has no paddock section when the test
                ' has any prelogged entries, and otherwise from its RALTEVIA soil record. Either
                ' bound may be missing: 0 and 10 give "0 - 10", only 10 gives " - 10", and no
                ' bounds leave the cell empty.
                If labTest.LabTestPreloggeds.Count > 0 Then
                    Dim preloggedTest = (From LabTestPrelogged In labTest.LabTestPreloggeds Where LabTestPrelogged.PaddockSectionID.HasValue = False).FirstOrDefault
                    ' CAPP tests
                    If Not (preloggedTest Is Nothing) Then
                        If preloggedTest.SampleDepthFrom.HasValue Or preloggedTest.SampleDepthTo.HasValue Then
                            If preloggedTest.SampleDepthFrom.HasValue Then prelogged &= preloggedTest.SampleDepthFrom.Value
                            prelogged &= " - "
                            If preloggedTest.SampleDepthTo.HasValue Then prelogged &= preloggedTest.SampleDepthTo.Value
                        End If
                    End If
                Else
                    ' RALTEVIA tests
                    If Not (labTest.LabTestRALTEVIASoil Is Nothing) AndAlso (labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Or labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue) Then
                        If labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Then prelogged &= labTest.LabTestRALTEVIASoil.SampleDepthFrom.Value
                        prelogged &= " - "
                        If labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue Then prelogged &= labTest.LabTestRALTEVIASoil.SampleDepthTo.Value
                    End If
                End If
                sheet(R, OutputColsC1.Depth - outputModes).Value = prelogged

            End If

            ' A per-test entry in m_htEvaluationPlant takes precedence over the form-wide
            ' m_evaluationID. A value of -1 means no evaluation, so no range is looked up.
            Dim evaluationID As Integer = -1
            If m_htEvaluationPlant.Contains(element.LabTestID) Then
                evaluationID = CType(m_htEvaluationPlant.Item(element.LabTestID), Integer)
            Else
                evaluationID = m_evaluationID
            End If

            ' The column comes from the analyte's position in m_analyteIDCollection, times three
            ' when evaluation columns exist. For example, index 2 with a base of 10 gives 16, with
            ' Lower at 17 and Upper at 18. This matches the headings only while
            ' m_analyteIDCollection lists analytes in the same order as m_analyteCollection.
            Dim C2 As Integer = 0
            If m_evaluationID <> -1 Or m_htEvaluationPlant.Count > 0 Then
                C2 = (m_analyteIDCollection.IndexOf(element.AnalyteID) * 3) + OutputColsC1.Analyte - outputModes
            Else
                C2 = m_analyteIDCollection.IndexOf(element.AnalyteID) + OutputColsC1.Analyte - outputModes
            End If


            ' Analytes of soil and advisory tests show the lab result. Every other sample type shows the
            ' evaluation's actual apply amount, which is blank when no evaluation row matched.
            Dim analyteType As AnalyteTypes = element.LTLabTest.TestType.SampleTypeID
            Select Case analyteType
                Case AnalyteTypes.Soil, AnalyteTypes.Advisory
                    sheet(R, C2).Value = element.AnalyteResult
                Case Else
                    sheet(R, C2).Value = element.ActualApplyAmount
            End Select


            ' evaluationID differs from -1 only when m_evaluationID is set or the table has an
            ' entry, which is exactly when the three-column layout is active. So C2 + 1 and C2 + 2
            ' stay inside this analyte's block.
            If evaluationID <> -1 Then
                ' try to find a range for the evaluation
                Dim r2 = (From ear In db.EvaluationAnalyteRanges _
                                  Where ear.EvaluationID = evaluationID _
                                  And ear.AnalyteID = element.AnalyteID _
                                  And ear.Ref_AnalyteStatus.Rating = 0 _
                                        Order By ear.UpdateVer Descending Select New With {.LowerLevel = ear.LowerLevel, .UpperLevel = ear.UpperLevel}
                    )
                ' Rows are ordered by UpdateVer descending. Lower and Upper are both taken from
                ' the highest UpdateVer row. Only ranges whose status Rating is 0
                ' are used.
                If r2.Count > 0 Then
                    ' r2 is a deferred query, so the Count test and each First here run it against
                    ' the database again.
                    sheet(R, C2 + 1).Value = r2.First.LowerLevel
                    sheet(R, C2 + 2).Value = r2.First.UpperLevel
                Else
                    ' find a range for an equivalent analyte
                    Dim analyteGroupID As Integer? = (From x In db.AnalyteGroupAnalytes _
                                       Where x.AnalyteID = element.AnalyteID _
                                       Select x.Ref_AnalyteGroup.AnalyteID).FirstOrDefault()

                    ' FirstOrDefault on the nullable projection gives Nothing when the analyte
                    ' belongs to no group. Otherwise the group's own AnalyteID is tried as the
                    ' equivalent analyte, under the same Rating 0 and newest UpdateVer rules. If
                    ' neither lookup finds a range, Lower and Upper stay blank.
                    If analyteGroupID.HasValue Then

                        Dim r3 = (From ear In db.EvaluationAnalyteRanges _
                                                          Where ear.EvaluationID = evaluationID _
                                                          And ear.AnalyteID = analyteGroupID _
                                                          And ear.Ref_AnalyteStatus.Rating = 0 _
                                                                Order By ear.UpdateVer Descending Select New With {.LowerLevel = ear.LowerLevel, .UpperLevel = ear.UpperLevel}
                            )
                        If r3.Count > 0 Then
                            sheet(R, C2 + 1).Value = r3.First.LowerLevel
                            sheet(R, C2 + 2).Value = r3.First.UpperLevel
                        End If
                    End If
                End If
            End If
        Next

        ' style the cells
        Dim firstrow As Integer = 0
        Dim rowspanner As Integer = 1

        ' As for the headings, an evaluation of the form or of any test gives each analyte three columns.
        If m_evaluationID <> -1 Or m_htEvaluationPlant.Count > 0 Then
            firstrow = 2
            rowspanner = 3
        End If
        ' The frame covers the analyte columns from row 2 down to the last data row. A height of R
        ' - 1 makes Bottom equal R + 1, which is exclusive. For example, two lab tests end at R =
        ' 5, giving rows 2 to 5. The width is one or three columns per analyte in
        ' m_analyteCollection.
        Dim framerange As New Rectangle(OutputColsC1.Analyte - outputModes, 2, m_analyteCollection.Count * rowspanner, R - 3 + 2)
        Dim tablestyle As New XLStyle(bk)
        tablestyle.BackColor = Color.SkyBlue
        If m_evaluationID <> -1 Or m_htEvaluationPlant.Count > 0 Then
            For i As Integer = framerange.Top To framerange.Bottom - 1
                ' Stepping by six and shading three cells colours alternate analyte blocks. With a
                ' left column of 10, columns 10 to 12 and 16 to 18 are shaded, while 13 to 15 are
                ' not.
                For j As Integer = framerange.Left To framerange.Right - 1 Step 6
                    sheet(i, j).Style = tablestyle
                    sheet(i, j + 1).Style = tablestyle
                    sheet(i, j + 2).Style = tablestyle
                Next
            Next
        Else
            For i As Integer = framerange.Top To framerange.Bottom - 1
                ' Without evaluations, every other analyte column is shaded, starting with the
                ' first.
                For j As Integer = framerange.Left To framerange.Right - 1 Step 2
                    sheet(i, j).Style = tablestyle
                Next
            Next

        End If

        Dim tablestyleheader As XLStyle = tablestyle
        tablestyleheader.AlignHorz = XLAlignHorzEnum.Center

        If m_evaluationID <> -1 Or m_htEvaluationPlant.Count > 0 Then

            ' Row 2 is merged across each analyte's three columns, so the description written
            ' there spans Result, Lower and Upper. Without evaluations, each merge covers a single
            ' cell.
            For j As Integer = framerange.Left To framerange.Right - 1 Step 3
                Dim cellRange As New XLCellRange(framerange.Top, framerange.Top, j, j + 2)
                sheet.MergedCells.Add(cellRange)
            Next
        Else
            For j As Integer = framerange.Left To framerange.Right - 1
                Dim cellRange As New XLCellRange(framerange.Top, framerange.Top, j, j)
                sheet.MergedCells.Add(cellRange)
            Next

        End If


        Dim dialog = New SaveFileDialog()
        With dialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xls"
            .Filter = "Microsoft Excel|*.xls"
            .FilterIndex = 1
            ' The starting folder is the ReportPath value from the application's saved settings,
            ' falling back to the user's documents folder.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", _
                "ReportPath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))

            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Export To Excel file selection"
        End With

        Dim dr = dialog.ShowDialog
        ' The file name is read before the dialog is disposed.
        Dim filename = dialog.FileName

        dialog.Dispose()
        dialog = Nothing

        If dr = Windows.Forms.DialogResult.OK Then
            ' The chosen folder is stored so that the next export opens there.
            SaveSetting(ApplicationTitle, "System", "ReportPath", IO.Path.GetDirectoryName(filename))

            Try
                bk.Save(filename)
                MessageBox.Show("Export To Excel Successful", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            Catch ex As Exception
                MessageBox.Show("Error exporting to Excel file (1) - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exit Try continues to Return False after the error message.
                Exit Try
            End Try
        Else
            ' Cancelling is treated as success, so a caller sees False only when saving failed.
            Return True
        End If

        Return False
    End Function

End Class
