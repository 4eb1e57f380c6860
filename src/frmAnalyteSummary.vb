' Gathers a farm, a growing season, a test type and several include options, then turns them into
' an analyte summary that is shown as a report (previewed or printed) or written to an Excel
' workbook. The farm and season are held as loaded records in m_farm and m_seasonYear. They start
' from the IDs given to the constructor, are looked up in the Load handler, and can be replaced
' through the two selection dialogs. Every output path first calls validateDetail, which checks
' both selections and builds m_analyteSummary. The report and ExcelExport both read that object,
' so each output works on a summary built from the form's current settings.
Option Explicit On

Public Class frmAnalyteSummary
    ''' <summary>
    ''' IDs passed to the constructor; they are only read in the Load handler, to fetch the matching
    ''' records.
    ''' </summary>
    Private m_farmID As System.Nullable(Of Integer)
    Private m_seasonYearID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Current farm selection; Nothing means no farm is chosen, which validateFarm reports as an
    ''' error and displayDetail shows as blank organisation and farm text.
    ''' </summary>
    Private m_farm As Linq.Farm = Nothing
    Private m_seasonYear As Linq.SeasonYear = Nothing

    ''' <summary>
    ''' Built by validateDetail from the current selections and options, and read by doPrint and
    ''' ExcelExport.
    ''' </summary>
    Private m_analyteSummary As AnalyteSummary

    ''' <summary>
    ''' One data context serves every lookup on this form, so the records held here and their
    ''' Organisation, Farms and Ref_Season navigation properties come from the same context.
    ''' </summary>
    Private m_soilMateDataContext As New Linq.SoilMate_LinqDataContext(SoilMate.g_connectionString)

    ''' <summary>
    ''' Only stores the IDs; the database lookups wait until the form loads.
    ''' </summary>
    Public Sub New(ByVal FarmID As System.Nullable(Of Integer), _
                   ByVal SeasonYearID As System.Nullable(Of Integer))
        MyBase.New()

        InitializeComponent()
        Me.Icon = My.Resources.SoilMate

        ' Anchoring barReports to the bottom, left and right keeps it along the bottom edge and
        ' stretched to the form's width as the form is resized.
        Me.barReports.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        Me.m_farmID = FarmID
        Me.m_seasonYearID = SeasonYearID

    End Sub

    ''' <summary>
    ''' Returns the ID of the loaded farm record rather than the ID passed in, so it is Nothing
    ''' until Load finds a farm or the user picks one.
    ''' </summary>
    Public ReadOnly Property FarmID() As System.Nullable(Of Integer)
        Get
            If m_farm Is Nothing Then
                Return Nothing
            Else
                Return m_farm.FarmID
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as FarmID: the ID of the loaded season record, or Nothing when none is held.
    ''' </summary>
    Public ReadOnly Property SeasonYearID() As System.Nullable(Of Integer)
        Get
            If m_seasonYear Is Nothing Then
                Return Nothing
            Else
                Return m_seasonYear.SeasonYearID
            End If
        End Get
    End Property

    ''' <summary>
    ''' Fills the orientation choices, defaults to landscape, and turns the constructor IDs into
    ''' records before showing them.
    ''' </summary>
    Private Sub frmAnalyteSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        Me.combo_Orientation.Items.Add(DataDynamics.ActiveReports.Document.PageOrientation.Landscape)
        Me.combo_Orientation.Items.Add(DataDynamics.ActiveReports.Document.PageOrientation.Portrait)
        Me.combo_Orientation.SelectedItem = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        If Me.m_farmID Then
            ' FirstOrDefault leaves m_farm as Nothing when no farm has this ID, and the later
            ' validation then reports the missing farm.
            Me.m_farm = (From Farm In m_soilMateDataContext.Farms Where Farm.FarmID = Me.m_farmID.Value).FirstOrDefault
        End If
        If Me.m_seasonYearID Then
            Me.m_seasonYear = (From SeasonYear In m_soilMateDataContext.SeasonYears Where SeasonYear.SeasonYearID = Me.m_seasonYearID).FirstOrDefault
        End If
        ' Filling the text boxes here means a form opened with valid IDs shows its farm and season
        ' straight away.
        displayDetail()

    End Sub

    ''' <summary>
    ''' The tree dialog can return an organisation, a farm or a paddock; populateFarm reduces any of
    ''' these to a single farm.
    ''' </summary>
    Private Sub button_FarmSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles button_FarmSelect.Click

        Dim selection As SoilMate.Data.Explorer = Nothing
        Dim ID As Integer

        Dim selectdialog As New frmTreeSelection
        Dim result As DialogResult = selectdialog.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            selection = selectdialog.SelectedExplorer
            ID = selectdialog.SelectedID
        End If
        ' The dialog is disposed before the farm is resolved; DoEvents lets the form repaint once
        ' the dialog has closed.
        selectdialog.Dispose()
        System.Windows.Forms.Application.DoEvents()

        ' A cancelled dialog or an empty selection leaves the current farm unchanged.
        If result = DialogResult.OK And Not selection Is Nothing Then Call Me.populateFarm(selection, ID)

    End Sub

    ''' <summary>
    ''' Resolves a tree selection to one farm. A farm is taken directly and a paddock gives its own
    ''' farm. An organisation gives a farm only when it owns exactly one, so an organisation with
    ''' two or more farms leaves no farm selected.
    ''' </summary>
    Private Sub populateFarm(ByVal explorer As SoilMate.Data.Explorer, ByVal ID As Integer)

        If explorer Is Nothing Then
            Me.m_farm = Nothing
        ElseIf TypeOf explorer Is SoilMate.Data.Organisation Then
            Me.m_farm = Nothing
            Dim org As Linq.Organisation = (From Organisation In Me.m_soilMateDataContext.Organisations _
                                            Where Organisation.OrganisationID = ID).FirstOrDefault
            ' For example, an organisation with one farm selects that farm, while one with three
            ' farms leaves m_farm as Nothing and the form shows the farm error.
            If org.Farms.Count = 1 Then
                Me.m_farm = org.Farms(0)
            End If
        ElseIf TypeOf explorer Is SoilMate.Data.Farm Then
            Me.m_farm = (From Farm In Me.m_soilMateDataContext.Farms _
                         Where Farm.FarmID = ID).FirstOrDefault
        ElseIf TypeOf explorer Is SoilMate.Data.Paddock Then
            Dim selectedPaddock As SoilMate.Linq.Paddock = (From paddock In Me.m_soilMateDataContext.Paddocks Where paddock.PaddockID = ID).FirstOrDefault
            Me.m_farm = selectedPaddock.Farm
        Else
            Me.m_farm = Nothing
        End If

        ' Fallback for any case that produced no farm: the ID is looked up again as an
        ' organisation ID, and that organisation's farm is taken when the organisation exists and
        ' has exactly one farm.
        If Me.m_farm Is Nothing Then
            Dim organisationList As List(Of Linq.Organisation) = _
                        (From Organisation In Me.m_soilMateDataContext.Organisations _
                         Where Organisation.OrganisationID = ID).ToList
            If organisationList.Count = 1 Then
                If organisationList(0).Farms.Count = 1 Then
                    Me.m_farm = organisationList(0).Farms(0)
                End If
            End If
        End If

        ' After the text is refreshed, validateFarm sets or clears the error icon beside the farm
        ' box to match the new selection.
        displayDetail()
        validateFarm()

    End Sub

    ''' <summary>
    ''' A cancelled list dialog keeps the previous season; the display and the error icon are
    ''' refreshed either way.
    ''' </summary>
    Private Sub button_SeasonYearSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles button_SeasonYearSelection.Click

        Dim selectdialog As New frmListSelection(New SoilMate.Data.SeasonYear, Nothing, Nothing, False)
        If selectdialog.ShowDialog = DialogResult.OK Then
            Dim SeasonYearID As Integer = selectdialog.ID
            Me.m_seasonYear = (From SeasonYear In m_soilMateDataContext.SeasonYears Where SeasonYear.SeasonYearID = SeasonYearID).FirstOrDefault
        End If
        selectdialog.Dispose()

        displayDetail()
        validateGrowingSeason()

    End Sub

    ''' <summary>
    ''' Copies the held records into the text boxes; ExcelExport later reads these same boxes for
    ''' its heading rows.
    ''' </summary>
    Private Sub displayDetail()
        If m_farm Is Nothing Then
            Me.text_Organisation.Text = ""
            Me.text_Farm.Text = ""
        Else
            Me.text_Organisation.Text = m_farm.Organisation.OrganisationName
            Me.text_Farm.Text = m_farm.FarmName
        End If
        If m_seasonYear Is Nothing Then
            text_GrowingSeason.Text = ""
        Else
            ' The season text is the growing year, a space, then the season's description.
            text_GrowingSeason.Text = m_seasonYear.GrowingYear & " " & m_seasonYear.Ref_Season.Description
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a farm and a season are held and the resulting summary has at least
    ''' one paddock; along the way it rebuilds m_analyteSummary.
    ''' </summary>
    Private Function validateDetail() As Boolean
        Dim formControlError As Boolean = False
        ' Both checks run as separate statements, so both error icons are updated in one pass even
        ' when the farm check has already failed.
        formControlError = formControlError Or Not (Me.validateFarm)
        formControlError = formControlError Or Not (Me.validateGrowingSeason)
        If formControlError Then Return False

        Dim testTypes As AnalyteSummary.ReportTestTypes
        ' The soil and plant radio buttons each choose a single test type; when neither is
        ' checked, all test types are included.
        If Me.radio_SoilTests.Checked Then
            testTypes = AnalyteSummary.ReportTestTypes.Soil
        ElseIf Me.radio_PlantTests.Checked Then
            testTypes = AnalyteSummary.ReportTestTypes.Plant
        Else
            testTypes = AnalyteSummary.ReportTestTypes.All
        End If
        Me.m_analyteSummary = New AnalyteSummary(Me.m_farm, Me.m_seasonYear, testTypes, _
                                                Me.check_includeGPS.Checked, _
                                                Me.check_includeNutrientRequirements.Checked, _
                                                Me.check_includeNutrientRates.Checked)
        ' An empty paddock collection means there is nothing to report, so the caller gets False
        ' after this message.
        If Me.m_analyteSummary.PaddockCollection.Count = 0 Then
            MessageBox.Show("No current Recommendations for Selection", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Sets or clears the error-provider message on the farm box and returns whether a farm is
    ''' held.
    ''' </summary>
    Private Function validateFarm() As Boolean
        If Me.m_farm Is Nothing Then
            error_Detail.SetError(Me.text_Farm, "A Farm must be selected")
            Return False
        Else
            error_Detail.SetError(Me.text_Farm, "")
            Return True
        End If
    End Function

    Private Function validateGrowingSeason() As Boolean
        If Me.m_seasonYear Is Nothing Then
            error_Detail.SetError(Me.text_GrowingSeason, "A Growing Season must be selected")
            Return False
        Else
            error_Detail.SetError(Me.text_GrowingSeason, "")
            Return True
        End If

    End Function

    ''' <summary>
    ''' Writes the summary as a grid. Each paddock section gets one column starting at column 1,
    ''' column 0 holds the row labels, and blocks of misc results, analyte results and nutrient
    ''' figures follow downwards. A sheet holds at most 255 data columns here, so further sections
    ''' continue on extra sheets that share the same row layout. Returns True only when the file was
    ''' saved.
    ''' </summary>
    Private Function ExcelExport() As Boolean

        Dim xlsBook As New C1.C1Excel.C1XLBook
        Dim xlsSheet As C1.C1Excel.XLSheet
        Dim xlsStyleTitle As C1.C1Excel.XLStyle = New C1.C1Excel.XLStyle(xlsBook)
        Dim xlsStyleHeader As C1.C1Excel.XLStyle = New C1.C1Excel.XLStyle(xlsBook)
        Dim xlsStyleCell As C1.C1Excel.XLStyle = New C1.C1Excel.XLStyle(xlsBook)
        Dim xlsStyleDate As C1.C1Excel.XLStyle = New C1.C1Excel.XLStyle(xlsBook)
        xlsStyleTitle.Font = New Font(xlsBook.DefaultFont.Name, xlsBook.DefaultFont.Size + 2, FontStyle.Bold)
        xlsStyleTitle.WordWrap = False
        xlsStyleTitle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
        xlsStyleTitle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left

        xlsStyleHeader.Font = New Font(xlsBook.DefaultFont, FontStyle.Bold)
        xlsStyleHeader.WordWrap = False
        xlsStyleHeader.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
        xlsStyleHeader.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
        xlsStyleHeader.BorderTop = C1.C1Excel.XLLineStyleEnum.Thin
        xlsStyleHeader.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
        xlsStyleHeader.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
        xlsStyleHeader.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin
        xlsStyleHeader.BackColor = Color.LightGray

        xlsStyleCell.Font = xlsBook.DefaultFont
        xlsStyleCell.WordWrap = False
        xlsStyleCell.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
        xlsStyleCell.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Left
        xlsStyleCell.BorderTop = C1.C1Excel.XLLineStyleEnum.Thin
        xlsStyleCell.BorderBottom = C1.C1Excel.XLLineStyleEnum.Thin
        xlsStyleCell.BorderLeft = C1.C1Excel.XLLineStyleEnum.Thin
        xlsStyleCell.BorderRight = C1.C1Excel.XLLineStyleEnum.Thin

        xlsStyleDate.Font = xlsBook.DefaultFont
        xlsStyleDate.WordWrap = False
        xlsStyleDate.Format = "d/mm/yyyy"

        ' Uses the book's first sheet when it has one and otherwise adds one, so xlsSheet refers
        ' to a sheet before any cell is written.
        If xlsBook.Sheets.Count = 0 Then
            xlsSheet = xlsBook.Sheets.Add
        Else
            xlsSheet = xlsBook.Sheets(0)
        End If

        ' Records the sections in the same order as their columns; each later block walks this
        ' list so its values line up under the matching section headings.
        Dim sampleList As New List(Of AnalyteSummaryPaddockSection)

        xlsSheet(0, 0).Value = "Analyte Summary Report"
        xlsSheet(1, 0).Value = "Trading Name"
        xlsSheet(1, 1).Value = Me.text_Organisation.Text
        xlsSheet(2, 0).Value = "Farm"
        xlsSheet(2, 1).Value = Me.text_Farm.Text
        xlsSheet(3, 0).Value = "Growing Season"
        xlsSheet(3, 1).Value = Me.text_GrowingSeason.Text
        ' Row 5 holds paddock names and row 6 holds section names; each paddock's name sits above
        ' the column of its first section.
        Dim row As Integer = 5
        Dim col As Integer = 1
        For Each paddock As AnalyteSummaryPaddock In Me.m_analyteSummary.PaddockCollection
            xlsSheet(row, col).Value = paddock.Paddock.PaddockName
            For Each section As AnalyteSummaryPaddockSection In paddock.PaddockSectionCollection
                xlsSheet(row + 1, col).Value = section.PaddockSection.PaddockSectionName
                col = col + 1
                sampleList.Add(section)
                ' Once column 255 is used, a new sheet is added with the same heading rows and
                ' filling restarts at column 1. With 300 sections, sheet 0 holds sections 1 to 255
                ' and the second sheet holds sections 256 to 300 in columns 1 to 45.
                If col > 255 Then
                    xlsBook.Sheets.Add()
                    xlsSheet = xlsBook.Sheets(xlsBook.Sheets.Count - 1)
                    xlsSheet(0, 0).Value = "Analyte Summary Report"
                    xlsSheet(1, 0).Value = "Trading Name"
                    xlsSheet(1, 1).Value = Me.text_Organisation.Text
                    xlsSheet(2, 0).Value = "Farm"
                    xlsSheet(2, 1).Value = Me.text_Farm.Text
                    xlsSheet(3, 0).Value = "Growing Season"
                    xlsSheet(3, 1).Value = Me.text_GrowingSeason.Text
                    col = 1
                    row = 5
                End If
            Next
        Next

        ' row is 5 on every sheet at this point, so the data blocks start at row 7, leaving a
        ' blank row below the section names.
        row = row + 2
        xlsSheet = xlsBook.Sheets(0)
        ' Walks every misc type in enum order, but writes a block only for types the summary
        ' contains.
        For Each miscType As AnalyteSummaryMisc.MiscTypes In System.Enum.GetValues(GetType(AnalyteSummaryMisc.MiscTypes))
            If Me.m_analyteSummary.HasMisc(miscType) Then
                xlsSheet = xlsBook.Sheets(0)
                ' maxRow is the length of the longest result list among the sections for this
                ' type, and at least 1. For sections holding 2, 3 and 0 results, the next block
                ' starts 3 rows lower.
                Dim maxRow As Integer = 1
                xlsSheet(row, 0).Value = AnalyteSummaryMisc.MiscTypeDescription(miscType)
                col = 1
                ' Each section's result strings are stacked down its column; a section without
                ' this type leaves its column empty but still takes its column position.
                For Each summarySection As AnalyteSummaryPaddockSection In sampleList
                    Dim summaryMisc As AnalyteSummaryMisc = summarySection.GetMisc(miscType)
                    If Not summaryMisc Is Nothing Then
                        maxRow = Math.Max(maxRow, summaryMisc.ResultCollection.Count)
                        Dim cellRow As Integer = 0
                        For Each labResult As String In summaryMisc.ResultCollection
                            xlsSheet(row + cellRow, col).Value = labResult
                            cellRow = cellRow + 1
                        Next
                    End If
                    col = col + 1
                    ' Moves to the next sheet once the column passes 255, matching where the
                    ' header loop placed section 256 onwards.
                    If col > 255 Then
                        col = 1
                        xlsSheet = xlsBook.Sheets(xlsBook.Sheets.IndexOf(xlsSheet) + 1)
                    End If
                Next
                row = row + maxRow
            End If
        Next

        ' Analytes are read through a separate data context only to get their display order from
        ' AnalyteOrder.
        Dim dc As New Linq.SoilMate_LinqDataContext(SoilMate.g_connectionString)
        Dim ordered As List(Of Linq.Ref_Analyte) = (From Ref_Analyte In dc.Ref_Analytes Order By Ref_Analyte.AnalyteOrder).ToList

        xlsSheet = xlsBook.Sheets(0)
        xlsSheet(row, 0).Value = "Samples"
        xlsSheet(row, 0).Value = "Analyte"
        row = row + 1

        ' Only analytes present in the summary get a block, in AnalyteOrder order, with the
        ' description in column 0.
        For Each Ref_Analyte As Linq.Ref_Analyte In ordered
            Dim analyteID As Integer = Ref_Analyte.AnalyteID
            If Me.m_analyteSummary.HasAnalyte(analyteID) Then
                Dim maxRow As Integer = 1
                ' Each block restarts on sheet 0 because the previous block may have ended on a
                ' later sheet.
                xlsSheet = xlsBook.Sheets(0)
                xlsSheet(row, 0).Value = Ref_Analyte.Description
                col = 1
                For Each paddockSection As AnalyteSummaryPaddockSection In sampleList
                    Dim summaryAnalyte As AnalyteSummaryAnalyte = paddockSection.GetAnalyte(analyteID)
                    If Not summaryAnalyte Is Nothing Then
                        maxRow = Math.Max(maxRow, summaryAnalyte.ResultCollection.Count)
                        Dim cellRow As Integer = 0
                        For Each labTestAnalyte As Linq.LabTestAnalyte In summaryAnalyte.ResultCollection
                            ' The sheet switch happens just before a write, so empty sections
                            ' never change the sheet. Subtracting 255 per step maps, for example,
                            ' column 300 to column 45 of the next sheet.
                            Do While col > 255
                                xlsSheet = xlsBook.Sheets(xlsBook.Sheets.IndexOf(xlsSheet) + 1)
                                col = col - 255
                            Loop
                            ' Numeric results are written as numbers; results without a value fall
                            ' back to their text form.
                            If labTestAnalyte.ResultValue.HasValue Then
                                xlsSheet(row + cellRow, col).Value = labTestAnalyte.ResultValue.Value
                            Else
                                xlsSheet(row + cellRow, col).Value = labTestAnalyte.ResultText
                            End If
                            cellRow = cellRow + 1
                        Next
                    End If
                    col = col + 1
                Next
                ' row advances by the tallest column in this block, so the next analyte starts
                ' below all of these results.
                row = row + maxRow
            End If
        Next

        ' Nutrient blocks appear only when the summary holds nutrients, and each of the two blocks
        ' also depends on its include option chosen on the form.
        If Me.m_analyteSummary.HasNutrients Then
            xlsSheet = xlsBook.Sheets(0)
            If Me.m_analyteSummary.IncludeNutrientRequirements Then
                xlsSheet(row, 0).Value = "Nutrient Requirements (kg/ha)"
                row = row + 1
                ' One row per nutrient present in the summary, holding each section's ApplyTotal
                ' under its column.
                For Each Ref_Analyte As Linq.Ref_Analyte In Me.m_analyteSummary.Nutrients
                    If Me.m_analyteSummary.HasNutrient(Ref_Analyte.AnalyteID) Then
                        xlsSheet = xlsBook.Sheets(0)
                        xlsSheet(row, 0).Value = Ref_Analyte.Description
                        col = 1
                        For Each paddockSection As AnalyteSummaryPaddockSection In sampleList
                            Dim summaryNutrient As AnalyteSummaryNutrient = paddockSection.GetNutrient(Ref_Analyte.AnalyteID)
                            If Not summaryNutrient Is Nothing Then
                                Do While col > 255
                                    xlsSheet = xlsBook.Sheets(xlsBook.Sheets.IndexOf(xlsSheet) + 1)
                                    col = col - 255
                                Loop
                                xlsSheet(row, col).Value = summaryNutrient.ApplyTotal
                            End If
                            col = col + 1
                        Next
                        row = row + 1
                    End If
                Next
            End If

            xlsSheet = xlsBook.Sheets(0)
            ' Same layout as the requirements block, but each cell holds the section's
            ' ActualTotal.
            If Me.m_analyteSummary.IncludeNutrientRates Then
                xlsSheet(row, 0).Value = "Nutrient Rates in Product Recommendations (kg/ha)"
                row = row + 1
                For Each Ref_Analyte As Linq.Ref_Analyte In Me.m_analyteSummary.Nutrients
                    If Me.m_analyteSummary.HasNutrient(Ref_Analyte.AnalyteID) Then
                        xlsSheet = xlsBook.Sheets(0)
                        xlsSheet(row, 0).Value = Ref_Analyte.Description
                        col = 1
                        For Each paddockSection As AnalyteSummaryPaddockSection In sampleList
                            Dim summaryNutrient As AnalyteSummaryNutrient = paddockSection.GetNutrient(Ref_Analyte.AnalyteID)
                            If Not summaryNutrient Is Nothing Then
                                Do While col > 255
                                    xlsSheet = xlsBook.Sheets(xlsBook.Sheets.IndexOf(xlsSheet) + 1)
                                    col = col - 255
                                Loop
                                xlsSheet(row, col).Value = summaryNutrient.ActualTotal
                            End If
                            col = col + 1
                        Next
                        row = row + 1
                    End If
                Next
            End If
        End If
        ' The save dialog starts in the folder stored under the ReportPath setting, defaults to
        ' the user's documents folder, and asks before overwriting a file.
        Dim saveDialog As New SaveFileDialog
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
            .Title = "SoilMate Analyte Report Excel file selection"
        End With
        Dim result As DialogResult = saveDialog.ShowDialog
        Dim fileName As String = saveDialog.FileName
        saveDialog.Dispose()
        saveDialog = Nothing
        ' The chosen folder is saved back to ReportPath before the file is written, so it is
        ' remembered even if the save then fails.
        If result = DialogResult.OK Then
            SaveSetting(ApplicationTitle, "System", "ReportPath", System.IO.Path.GetDirectoryName(fileName))
            ' A failed save shows the error message and falls through to return False, so the
            ' caller shows no completion message.
            Try
                xlsBook.Save(fileName)
                Return True
            Catch ex As Exception
                MsgBox("Error exporting Excel file - " & ex.Message)
            End Try
        End If

        Return False

    End Function

    ''' <summary>
    ''' Prints without a preview; validation and report building are shared with the preview button
    ''' through doPrint.
    ''' </summary>
    Private Sub btn_Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Print.Click

        doPrint(False)

    End Sub

    Private Sub button_Preview_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles button_Preview.Click

        Call doPrint(True)

    End Sub

    ''' <summary>
    ''' validateDetail must succeed first because it builds m_analyteSummary, and the report is
    ''' constructed from that summary together with the orientation chosen in the combo box.
    ''' </summary>
    Private Sub doPrint(ByVal isPreview As Boolean)

        If validateDetail() Then
            Dim rpt As rptAnalyteSummary
            ' Any failure while building or showing the report appears in a message box and does
            ' not propagate to the caller.
            Try
                ' The combo box holds the PageOrientation values added in Load, so the selected
                ' item casts straight back to that type.
                Dim reportOrientation As DataDynamics.ActiveReports.Document.PageOrientation = CType(Me.combo_Orientation.SelectedItem, DataDynamics.ActiveReports.Document.PageOrientation)
                rpt = New rptAnalyteSummary(m_analyteSummary, reportOrientation)

                If isPreview Then
                    modMain.printPreview(rpt, True, True, True)
                Else
                    'Print here
                    rpt.Run(False)
                    ' For direct printing, the report is run first so its document has pages
                    ' before it is sent to the printer.
                    rpt.Document.Print(True, False)
                End If
            Catch ex As Exception
                MsgBox("Error in launch Report: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
            End Try
            rpt = Nothing
        Else
            MessageBox.Show("Error validating details", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Runs the same validation as printing, then exports; the completion message appears only when
    ''' ExcelExport reports a saved file.
    ''' </summary>
    Private Sub button_Export_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles button_Export.Click

        If Me.validateDetail Then
            If ExcelExport() Then
                MessageBox.Show("Excel Export Completed", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Error validating details", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Opens the options form on its printing settings as a modal dialog and disposes it once it
    ''' closes.
    ''' </summary>
    Private Sub btn_Options_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Options.Click
        Dim printerOptionsForm As New frmOptions(frmOptions.Options.Printing)
        printerOptionsForm.ShowDialog()
        printerOptionsForm.Dispose()
        printerOptionsForm = Nothing
    End Sub

End Class
