Imports SoilMate.Common.Enums
Imports SoilMate.ExceptionExtensions
''' <summary>
''' Shows a grid with one column per paddock section that has the BNS soil model, plus a final
''' column; edits made in the grid are written back to each section's model, which is then
''' recalculated and redrawn.
''' </summary>
Public Class frmEvalModelCSBPBNSSoil
    ''' <summary>
    ''' Each ID names one grid row and is how m_evalModelRows finds it. Blank is reused by both
    ''' spacer rows, so a lookup by Blank cannot tell them apart. PadSect starts at 1 and the later
    ''' members count up from it.
    ''' </summary>
    Private Enum EvalModelRowIDs
        Blank = 0
        PadSect = 1
        Area
        Texture
        Gravel
        pH
        EC
        OC
        NO3
        NH4
        P
        PBI
        Fe
        K
        S
        PaddockUse
        Crop
        PU0CropTargetYield
        PU0PastureLegumePercent
        PU0PastureGrazingUseID
        NkgCost
        PkgCost
        KkgCost
        GrainGrade
        Price
        InterestRate
        LoanMonths
        OverheadCosts
        GrossMargin
        SummerRain
        CropLast
        PUm1CropTargetYield
        PUm1PastureLegumePercent
        PUm1LupinHIID
        CropBeforeLast
        PUm2CropTargetYield
        PUm2PastureLegumePercent
        PUm2LupinHIID
        Rates
        RateNITROGEN
        RatePHOSPHORUS
        RatePOTASSIUM
        RateSULFUR
        OpportunityCost
    End Enum
    ''' <summary>
    ''' The full list passed in. Only the form's Load handler reads it, to choose which sections get
    ''' a column.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' Passed to each evaluation's default indexer to pick the scenario whose model this form shows
    ''' and edits.
    ''' </summary>
    Private m_scenario As Integer
    ''' <summary>
    ''' The sections that get a column. The item at position i is drawn in grid column i + 1, and
    ''' every column-to-section lookup in this form depends on that order.
    ''' </summary>
    Private m_recommendationEvaluationCollection As New List(Of Recommendation.localRecommendationEvaluation)
    ''' <summary>
    ''' Ryegrass N/S link objects from the chosen sections. The ryegrass link button is shown only
    ''' when this list is not empty.
    ''' </summary>
    Private m_ryegrassNSLinkCollection As New List(Of RyegrassNSLink)
    ''' <summary>
    ''' Wraps grdModel's rows. Cells are read and written by row ID and column number, not by grid
    ''' row index.
    ''' </summary>
    Private m_evalModelRows As EvalModelRows
    ''' <summary>
    ''' Lookup lists for the combobox rows, keyed by database ID (Long) with the Description as the
    ''' shown text.
    ''' </summary>
    Private m_cropDictionary As Collections.Specialized.ListDictionary
    Private m_grazingDictionary As Collections.Specialized.ListDictionary
    Private m_lupinHIDictionary As Collections.Specialized.ListDictionary
    ''' <summary>
    ''' One shared data helper, used for reference lookups, loading tables and validating typed
    ''' values.
    ''' </summary>
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Running totals of the displayed rates. displayRecommendation only adds to them;
    ''' ShowBlanketRates is the only place that sets them back to zero.
    ''' </summary>
    Private m_totN As Double = 0
    Private m_totP As Double = 0
    Private m_totK As Double = 0
    Private m_totS As Double = 0
    Private m_totArea As Double = 0
    ''' <summary>
    ''' Averages of the rates. Load sets them as plain means per section, and ShowBlanketRates
    ''' replaces them with area-weighted means.
    ''' </summary>
    Private m_avgN As Double = 0
    Private m_avgP As Double = 0
    Private m_avgK As Double = 0
    Private m_avgS As Double = 0
    ''' <summary>
    ''' Only stores the inputs. Nothing is loaded until the form's Load event runs.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)
        InitializeComponent()
        Me.Icon = g_iconRecommendation
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub

    ''' <summary>
    ''' Build order matters here: choose the sections, build the lookup lists, create the rows, fill
    ''' one column per section, work out the averages, then hide unused rows and load the saved
    ''' defaults.
    ''' </summary>
    Private Sub frmEvalModelCSBPBNSSoil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' The window title takes the model's display name from the Ref_EvalModel reference table.
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", EvaluationModelIDs.CSBPBNSSoilModel)
        'init
        button_NBudgetLink.Enabled = False
        button_SensitityAnalysis.Enabled = False
        button_ProfitSummaryLink.Enabled = False
        'get userUsePBI for localRecommendationEvaluation
        Dim usePBI As Boolean = False
        For Each localRecommendationEvaluation In m_localRecommendationEvaluationCollection
            ' Sections with otherNonTested set never get a column.
            If Not localRecommendationEvaluation.otherNonTested Then
                ' A section qualifies if it has either the V1 or the V2 BNS model, but the V2
                ' model is always the one loaded for the chosen scenario.
                If localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.RALTEVIA_BNSModel_V1) Or localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.RALTEVIA_BNSModel_V2) Then
                    localRecommendationEvaluation(m_scenario).loadEvaluationModel(Recommendation.EvalModels.RALTEVIA_BNSModel_V2)
                    m_recommendationEvaluationCollection.Add(localRecommendationEvaluation)
                    If Not localRecommendationEvaluation.Extra.RyegrassNSLink Is Nothing Then m_ryegrassNSLinkCollection.Add(localRecommendationEvaluation.Extra.RyegrassNSLink)
                    If localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.UsePBI Then usePBI = True
                    ' A Wheat, Barley, TriticaleOrOats or Canola crop this year in any section
                    ' turns on both the profit summary and N budget links.
                    Select Case clsBSN.CropTypeConvert(CInt(localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.advPU0BacreCropID))
                        Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Canola
                            button_ProfitSummaryLink.Enabled = True
                            button_NBudgetLink.Enabled = True
                        Case Else
                    End Select
                    ' The sensitivity analysis link is turned on only when some section's crop
                    ' this year converts to Hay.
                    Select Case clsBSN.CropTypeConvert(CInt(localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.advPU0BacreCropID))
                        Case clsBSN.CropTypes.Hay
                            button_SensitityAnalysis.Enabled = True
                        Case Else
                    End Select
                End If
            End If
        Next
        ' The ryegrass link button is hidden, not just disabled, when no section has a ryegrass
        ' link.
        button_RyegrassNSLink.Visible = (m_ryegrassNSLinkCollection.Count > 0)
        ' The lookup lists must exist before the rows below are added, because the combobox rows
        ' are given these dictionaries as their choices.
        m_cropDictionary = populateCropDictionary()
        m_grazingDictionary = populateDictionary("Ref_RALTEVIASoilGrazing")
        m_lupinHIDictionary = populateDictionary("Ref_RALTEVIASoilLupinHI", "RALTEVIASoilLupinHIID")
        'init
        m_evalModelRows = New EvalModelRows(grdModel)
        ' One label column, one column per section, and one trailing column. For example, 3
        ' sections give 5 columns: labels in 0, sections in 1 to 3, and the "All"/blanket column
        ' in 4.
        grdModel.Cols.Count = m_recommendationEvaluationCollection.Count + 2
        'init
        Dim iCol As Integer = 0
        For iCol = 1 To grdModel.Cols.Count - 1
            grdModel.Cols(iCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        'setup dataview's first column heading and width
        grdModel.Rows.Count = 0
        m_evalModelRows.Add(EvalModelRowIDs.PadSect, "PADDOCK SECTION", EvalModelRowEditType.None, Nothing, False, True, True)
        'set fixed rows
        grdModel.Rows.Fixed = 1
        Dim r As C1.Win.C1FlexGrid.CellRange
        ' Bold, centred style for the header cells from column 1 to the last column. Column 0
        ' keeps its own style.
        r = grdModel.GetCellRange(0, 1, 0, grdModel.Cols.Count - 1)
        Dim s As C1.Win.C1FlexGrid.CellStyle = r.StyleNew
        s.Font = New Font(s.Font, FontStyle.Bold)
        s.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        'add data rows
        m_evalModelRows.Add(EvalModelRowIDs.Area, "Area (ha)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.Texture, "Texture", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.Gravel, "Gravel (%)", EvalModelRowEditType.DoublePercentage, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.pH, "pH (CaCl2)", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.EC, "EC (dS/m)", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.OC, "Organic carbon (%)", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.NO3, "NO3 (mg/kg)", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.NH4, "NH4 (mg/kg)", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.P, "P (mg/kg)", EvalModelRowEditType.None, Nothing, False, True)
        ' Only one of Fe or PBI is added, depending on usePBI, so only that row exists in the
        ' grid.
        If Not usePBI Then
            m_evalModelRows.Add(EvalModelRowIDs.Fe, "Reactive iron (mg/kg)", EvalModelRowEditType.None, Nothing, False, True)
        Else
            m_evalModelRows.Add(EvalModelRowIDs.PBI, "PBI", EvalModelRowEditType.None, Nothing, False, True)
        End If
        m_evalModelRows.Add(EvalModelRowIDs.K, "K (mg/kg)", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.S, "S (mg/kg)", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.PaddockUse, "PADDOCK USE", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.Crop, "This Year", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.PU0CropTargetYield, "Yield (t/ha)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.PU0PastureLegumePercent, "Legume in pasture (%)", EvalModelRowEditType.DoublePercentage, Nothing, False, True)
        ' Combobox row. The cell holds a grazing ID, and m_grazingDictionary supplies the text
        ' shown for it.
        m_evalModelRows.Add(EvalModelRowIDs.PU0PastureGrazingUseID, "Purpose of pasture", EvalModelRowEditType.Combobox, m_grazingDictionary, False, True)
        ' Empty spacer row. Both spacers share the Blank ID.
        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.NkgCost, "Cost of nitrogen ($/kg)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.PkgCost, "Cost of phosphorus ($/kg)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.KkgCost, "Cost of potassium ($/kg)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.GrainGrade, "Grain Grade", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.Price, "Commodity price ($/t)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.InterestRate, "Interest rate on borrowings (%)", EvalModelRowEditType.DoublePercentage, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.LoanMonths, "Period of borrowing (months)", EvalModelRowEditType.Integer, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.OverheadCosts, "Other costs ($/ha)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.GrossMargin, "Gross Margin ($/ha)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.SummerRain, "Summer rain", EvalModelRowEditType.CheckBox, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True)
        ' The two previous-year crop rows are comboboxes over m_cropDictionary. That dictionary
        ' only holds IDs that exist in clsBSN.CropTypes.
        m_evalModelRows.Add(EvalModelRowIDs.CropLast, "Last year", EvalModelRowEditType.Combobox, m_cropDictionary, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.PUm1CropTargetYield, "Yield (t/ha)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.PUm1PastureLegumePercent, "Legume in pasture (%)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.PUm1LupinHIID, "Harvest Index", EvalModelRowEditType.Combobox, m_lupinHIDictionary, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.CropBeforeLast, "Two years ago", EvalModelRowEditType.Combobox, m_cropDictionary, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.PUm2CropTargetYield, "Yield (t/ha)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.PUm2PastureLegumePercent, "Legume in pasture (%)", EvalModelRowEditType.Double, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.PUm2LupinHIID, "Harvest Index", EvalModelRowEditType.Combobox, m_lupinHIDictionary, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.Rates, "RATES (kg/ha)", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.RateNITROGEN, "NITROGEN", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.RatePHOSPHORUS, "PHOSPHORUS", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.RatePOTASSIUM, "POTASSIUM", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.RateSULFUR, "SULFUR", EvalModelRowEditType.None, Nothing, False, True)
        m_evalModelRows.Add(EvalModelRowIDs.OpportunityCost, "OPPORTUNITY COST", EvalModelRowEditType.None, Nothing, False, True, True)
        ' The opportunity cost row stays hidden until blanket rates are switched on.
        m_evalModelRows.Visible(EvalModelRowIDs.OpportunityCost) = False
        'resize
        grdModel.AutoSizeCol(0)
        'populate columns
        For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
            displayRecommendation(localRecommendationEvaluation)
        Next
        ' Plain mean per section, with banker's rounding. For example, N rates of 40 and 55 total
        ' 95, and 95 / 2 = 47.5 rounds to 48. With no sections the division is skipped and the
        ' averages stay 0.
        If m_recommendationEvaluationCollection.Count <> 0 Then
            m_avgN = Math.Round(m_totN / m_recommendationEvaluationCollection.Count)
            m_avgP = Math.Round(m_totP / m_recommendationEvaluationCollection.Count)
            m_avgK = Math.Round(m_totK / m_recommendationEvaluationCollection.Count)
            m_avgS = Math.Round(m_totS / m_recommendationEvaluationCollection.Count)
        End If
        ' Labels the trailing column "All". Values typed into it are copied to every section by
        ' grdModel_AfterEdit.
        m_evalModelRows(EvalModelRowIDs.PadSect, grdModel.Cols.Count - 1) = "All"

        'hide not used rows
        hideRows()
        'populate default settings
        showDefaults()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the saved previous-year defaults into the four text boxes. A setting never saved comes
    ''' back as an empty box.
    ''' </summary>
    Private Sub showDefaults()
        Try
            ' GetSetting reads per-user values stored under the application title and this form's
            ' Name. btnSetAsDefault_Click writes the same keys.
            txtLastYrLegume.Text = GetSetting(modMain.ApplicationTitle, Me.Name, "LastYearLegumePct", "")
            txtLastYrYield.Text = GetSetting(modMain.ApplicationTitle, Me.Name, "LastYearYield", "")
            txt2YearsAgoLegume.Text = GetSetting(modMain.ApplicationTitle, Me.Name, "TwoYearsAgoLegumePct", "")
            txt2YearsAgoYield.Text = GetSetting(modMain.ApplicationTitle, Me.Name, "TwoYearsAgoYield", "")
        Catch ex As Exception
            ' If reading any setting fails, all four boxes fall back to "0".
            txtLastYrLegume.Text = "0"
            txtLastYrYield.Text = "0"
            txt2YearsAgoLegume.Text = "0"
            txt2YearsAgoYield.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Builds the crop combobox list from the Ref_RALTEVIABacreCrop table, sorted by Description.
    ''' It keeps only IDs that are also members of clsBSN.CropTypes.
    ''' </summary>
    Private Function populateCropDictionary() As Collections.Specialized.ListDictionary
        Dim dList As New Collections.Specialized.ListDictionary
        Dim validEnums As Array = [Enum].GetValues(GetType(clsBSN.CropTypes))
        Dim RALTEVIABacreCropID As clsBSN.CropTypes
        ' Ascending by Description. ListDictionary keeps insertion order, so the combobox shows
        ' crops alphabetically.
        Dim dt As DataTable = m_dataUtil.getData("Ref_RALTEVIABacreCrop", "", 0, "Description", Data.SortSequences.Ascending)
        ' A missing table gives Nothing instead of an empty list, and that Nothing is then passed
        ' to the two crop rows.
        If dt Is Nothing Then Return Nothing
        For Each row As DataRow In dt.Rows
            Dim code As Long = CLng(row("RALTEVIABacreCropID"))
            ' Linear search over every enum value. For example, table IDs 1, 2 and 99, where 99 is
            ' not an enum member, keep only 1 and 2.
            For Each RALTEVIABacreCropID In validEnums
                If RALTEVIABacreCropID = code Then
                    ' ListDictionary.Add throws if the key already exists, so a duplicate ID in
                    ' the table stops the load.
                    dList.Add(code, row("Description"))
                    Exit For
                End If
            Next
        Next
        Return dList
    End Function

    ''' <summary>
    ''' Generic ID-to-Description list for any reference table. The table's ID column comes from
    ''' getIDColumn, and rows are sorted by orderColumn, which defaults to Description.
    ''' </summary>
    Private Function populateDictionary(ByVal fromSource As String, Optional ByVal orderColumn As String = "Description") As Collections.Specialized.ListDictionary
        Dim idColumn As String = m_dataUtil.getIDColumn(fromSource)
        Dim dList As New Collections.Specialized.ListDictionary
        Dim dt As DataTable
        Dim _key As Long
        dt = m_dataUtil.getData(fromSource, "", 0, orderColumn, Data.SortSequences.Ascending)
        ' Returns Nothing, not an empty list, when no table is returned.
        If dt Is Nothing Then Return Nothing
        For Each row As DataRow In dt.Rows
            _key = CLng(row(idColumn))
            ' Keys are converted to Long so they match the Long values stored in the model and in
            ' the combobox cells. A duplicate ID throws.
            dList.Add(_key, row("Description"))
        Next
        Return dList
    End Function

    ''' <summary>
    ''' Recalculates one section's model and rewrites its whole column. It also adds that section's
    ''' N, P, K and S rates to the form's running totals.
    ''' </summary>
    Private Sub displayRecommendation(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation)
        Cursor.Current = Cursors.WaitCursor
        Dim N_appRec As Double
        Dim P_appRec As Double
        Dim K_appRec As Double
        Dim S_appRec As Nullable(Of Double)
        Dim N_userApp As Nullable(Of Double) = Nothing
        Dim P_userApp As Nullable(Of Double) = Nothing
        Dim K_userApp As Nullable(Of Double) = Nothing
        Dim S_userApp As Nullable(Of Double) = Nothing
        ' Collects the amounts the user adjusted for each nutrient. A DBNull amount leaves the
        ' matching variable Nothing, which means no user override.
        For Each localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte In localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection
            Select Case localRecommendationEvaluationAnalyte.analyteID
                ' The NO3 analyte carries the nitrogen amount.
                Case Data.Analytes.NO3
                    If Not localRecommendationEvaluationAnalyte.adjustedApplyAmount Is DBNull.Value Then N_userApp = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                Case Data.Analytes.P
                    If Not localRecommendationEvaluationAnalyte.adjustedApplyAmount Is DBNull.Value Then P_userApp = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                Case Data.Analytes.K
                    If Not localRecommendationEvaluationAnalyte.adjustedApplyAmount Is DBNull.Value Then K_userApp = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                Case Data.Analytes.S
                    If Not localRecommendationEvaluationAnalyte.adjustedApplyAmount Is DBNull.Value Then
                        S_userApp = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                    End If

            End Select
        Next
        Dim paddockSectionIndex As Integer
        ' Column 1 for the first section in m_recommendationEvaluationCollection. A section not in
        ' that list gives index 0 and would overwrite the label column.
        paddockSectionIndex = m_recommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 1

        Try
            With localRecommendationEvaluation(m_scenario)
                ' Must run before any *_REC value or margin is read below, so they reflect the
                ' current inputs.
                .EvaluationModelCSBPBNSSoil.calculateModel()
                'load data
                m_evalModelRows(EvalModelRowIDs.PadSect, paddockSectionIndex) = localRecommendationEvaluation.ToString
                m_evalModelRows(EvalModelRowIDs.Area, paddockSectionIndex) = localRecommendationEvaluation.PaddockSection.Area
                ' Without a ryegrass link, N and S come from the BNS model and any user override.
                ' With one, both are the link's totals.
                If .RyegrassNSLink Is Nothing Then
                    'get recommended fert rates
                    If N_userApp IsNot Nothing Then
                        If Not N_userApp = .EvaluationModelCSBPBNSSoil.CSBPBNSSoil.N_REC Then
                            N_appRec = N_userApp
                        Else
                            N_appRec = .EvaluationModelCSBPBNSSoil.CSBPBNSSoil.N_REC
                        End If
                    Else
                        N_appRec = .EvaluationModelCSBPBNSSoil.CSBPBNSSoil.N_REC
                    End If
                    ' S is shown only when the Scenario_V0 apply amount exists, is numeric, and
                    ' this year's crop is a cereal, canola or field pea. In every other case the S
                    ' cell is left blank.
                    If localRecommendationEvaluation.getApplyAmount(Data.Analytes.S, clsBSN.Scenarios.Scenario_V0) IsNot Nothing Then
                        If IsNumeric(localRecommendationEvaluation.getApplyAmount(Data.Analytes.S, clsBSN.Scenarios.Scenario_V0)) Then
                            Select Case clsBSN.CropTypeConvert(CInt(localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.advPU0BacreCropID))
                                Case clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Oats, clsBSN.CropTypes.Barley, clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Canola, clsBSN.CropTypes.FieldPea
                                    S_appRec = localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil.CSBPBNSSoil.S_REC
                                Case Else
                                    S_appRec = Nothing
                            End Select
                        Else
                            S_appRec = Nothing
                        End If
                    Else
                        S_appRec = Nothing
                    End If
                Else
                    ' The ryegrass link's N and S totals replace the BNS model's values and any
                    ' user amounts for this column.
                    N_appRec = .RyegrassNSLink.NRecommendationTotal
                    S_appRec = .RyegrassNSLink.SRecommendationTotal
                End If
                With .EvaluationModelCSBPBNSSoil
                    ' P and K follow the same rule as N: a user amount wins when present,
                    ' otherwise the model recommendation is used. This applies whether or not
                    ' there is a ryegrass link.
                    If P_userApp IsNot Nothing Then
                        If Not P_userApp = .CSBPBNSSoil.P_REC Then
                            P_appRec = P_userApp
                        Else
                            P_appRec = .CSBPBNSSoil.P_REC
                        End If
                    Else
                        P_appRec = .CSBPBNSSoil.P_REC
                    End If
                    If K_userApp IsNot Nothing Then
                        If Not K_userApp = .CSBPBNSSoil.K_REC Then
                            K_appRec = K_userApp
                        Else
                            K_appRec = .CSBPBNSSoil.K_REC
                        End If
                    Else
                        K_appRec = .CSBPBNSSoil.K_REC
                    End If
                    m_evalModelRows(EvalModelRowIDs.RateNITROGEN, paddockSectionIndex) = N_appRec
                    m_evalModelRows(EvalModelRowIDs.RatePHOSPHORUS, paddockSectionIndex) = P_appRec
                    ' K and S are written as whole-number strings, while N and P are written as
                    ' unrounded Doubles.
                    m_evalModelRows(EvalModelRowIDs.RatePOTASSIUM, paddockSectionIndex) = Format(K_appRec, "0")
                    If S_appRec IsNot Nothing Then
                        m_evalModelRows(EvalModelRowIDs.RateSULFUR, paddockSectionIndex) = Format(S_appRec, "0")
                    Else
                        m_evalModelRows(EvalModelRowIDs.RateSULFUR, paddockSectionIndex) = Nothing
                    End If
                    ' Adds to totals that are never cleared here. Load divides them by the section
                    ' count; ShowBlanketRates zeroes and rebuilds them from the grid.
                    m_totN += N_appRec
                    m_totP += P_appRec
                    m_totK += K_appRec
                    If S_appRec IsNot Nothing Then
                        m_totS = m_totS + S_appRec
                    End If
                    ' Soil test results, rounded to 2 decimals for display.
                    m_evalModelRows(EvalModelRowIDs.Texture, paddockSectionIndex) = .SoilTextureText()
                    m_evalModelRows(EvalModelRowIDs.Gravel, paddockSectionIndex) = Math.Round(.GravelPercent, 2)
                    m_evalModelRows(EvalModelRowIDs.pH, paddockSectionIndex) = Math.Round(.AnalyteResultpH, 2)
                    m_evalModelRows(EvalModelRowIDs.EC, paddockSectionIndex) = Math.Round(.AnalyteResultEC, 2)
                    m_evalModelRows(EvalModelRowIDs.OC, paddockSectionIndex) = Math.Round(.AnalyteResultOC, 2)
                    m_evalModelRows(EvalModelRowIDs.NO3, paddockSectionIndex) = Math.Round(.AnalyteResultNO3, 2)
                    m_evalModelRows(EvalModelRowIDs.NH4, paddockSectionIndex) = Math.Round(.AnalyteResultNH4, 2)
                    m_evalModelRows(EvalModelRowIDs.P, paddockSectionIndex) = Math.Round(.AnalyteResultP, 2)
                    ' Written by each section's own UsePBI flag. Only the row chosen by the shared
                    ' usePBI flag in Load exists.
                    If Not .UsePBI Then
                        m_evalModelRows(EvalModelRowIDs.Fe, paddockSectionIndex) = Math.Round(.AnalyteResultFe, 2)
                    Else
                        m_evalModelRows(EvalModelRowIDs.PBI, paddockSectionIndex) = Math.Round(.AnalyteResultPBI, 2)
                    End If
                    m_evalModelRows(EvalModelRowIDs.K, paddockSectionIndex) = Math.Round(.AnalyteResultK, 2)
                    m_evalModelRows(EvalModelRowIDs.S, paddockSectionIndex) = Math.Round(.AnalyteResultS, 2)
                End With
                m_evalModelRows(EvalModelRowIDs.Crop, paddockSectionIndex) = .CropText
                m_evalModelRows(EvalModelRowIDs.PU0CropTargetYield, paddockSectionIndex) = .targetYield
                With .EvaluationModelCSBPBNSSoil
                    ' From here on, K_appRec holds the model's K_REC. The gross margin below
                    ' therefore uses the model K rate even when a user K amount was shown above.
                    K_appRec = .CSBPBNSSoil.K_REC
                    ' Legume percent and grazing use are filled only for the crops listed here.
                    ' For every other crop this year, both cells are blanked.
                    Select Case clsBSN.CropTypeConvert(CInt(.advPU0BacreCropID))
                        Case clsBSN.CropTypes.Barley, clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Canola, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Oats, clsBSN.CropTypes.FieldPea
                            m_evalModelRows(EvalModelRowIDs.PU0PastureLegumePercent, paddockSectionIndex) = .advPU0PastureLegumePercent
                            m_evalModelRows(EvalModelRowIDs.PU0PastureGrazingUseID, paddockSectionIndex) = .advPU0PastureGrazingUseID
                        Case Else
                            m_evalModelRows(EvalModelRowIDs.PU0PastureLegumePercent, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PU0PastureGrazingUseID, paddockSectionIndex) = Nothing
                    End Select

                    m_evalModelRows(EvalModelRowIDs.NkgCost, paddockSectionIndex) = .NkgCost
                    m_evalModelRows(EvalModelRowIDs.PkgCost, paddockSectionIndex) = .PkgCost
                    m_evalModelRows(EvalModelRowIDs.KkgCost, paddockSectionIndex) = .KkgCost
                    ' A blank grain grade shows as an empty string. Otherwise the description is
                    ' looked up in RALTEVIA_GrainGrade by its ID.
                    If Data.DataUtil.isBlank(.GrainGradeID) Then
                        m_evalModelRows(EvalModelRowIDs.GrainGrade, paddockSectionIndex) = ""
                    Else
                        m_evalModelRows(EvalModelRowIDs.GrainGrade, paddockSectionIndex) = m_dataUtil.GetDBField("RALTEVIA_GrainGrade", "GrainGradeID", "Description", CInt(.GrainGradeID))
                    End If
                    m_evalModelRows(EvalModelRowIDs.Price, paddockSectionIndex) = .Price
                    m_evalModelRows(EvalModelRowIDs.InterestRate, paddockSectionIndex) = .InterestRate
                    m_evalModelRows(EvalModelRowIDs.LoanMonths, paddockSectionIndex) = .LoanMonths
                    m_evalModelRows(EvalModelRowIDs.OverheadCosts, paddockSectionIndex) = .OverheadCosts
                    ' These crops get a margin that includes the N rate. All other crops get the P
                    ' and K margin only. Both results are rounded to whole dollars.
                    Select Case clsBSN.CropTypeConvert(CInt(.advPU0BacreCropID))
                        Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Canola, clsBSN.CropTypes.Hay
                            m_evalModelRows(EvalModelRowIDs.GrossMargin, paddockSectionIndex) = Math.Round(.CSBPBNSSoil.NPKMargin(N_appRec, P_appRec, K_appRec))
                        Case Else
                            m_evalModelRows(EvalModelRowIDs.GrossMargin, paddockSectionIndex) = Math.Round(.CSBPBNSSoil.PKMargin(P_appRec, K_appRec))
                    End Select
                    m_evalModelRows(EvalModelRowIDs.SummerRain, paddockSectionIndex) = .SummerRain
                    ' Last year's crop decides which of yield, legume percent and harvest index
                    ' cells are filled. Cells that do not apply are set to Nothing so they show
                    ' empty.
                    m_evalModelRows(EvalModelRowIDs.CropLast, paddockSectionIndex) = .advPUm1BacreCropID
                    Select Case clsBSN.CropTypeConvert(CInt(.advPUm1BacreCropID))
                        Case clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Medic, clsBSN.CropTypes.Ryegrass
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = .advPUm1PastureProduction
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = .advPUm1PastureLegumePercent
                            m_evalModelRows(EvalModelRowIDs.PUm1LupinHIID, paddockSectionIndex) = Nothing
                        Case clsBSN.CropTypes.Lupins
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = .advPUm1LupinYield
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm1LupinHIID, paddockSectionIndex) = .advPUm1LupinHIID
                        Case clsBSN.CropTypes.VolunteerPasture
                            ' Volunteer pasture always shows a fixed 2.5 yield and 0 legume,
                            ' whatever the model holds.
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = 2.5
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = 0
                            m_evalModelRows(EvalModelRowIDs.PUm1LupinHIID, paddockSectionIndex) = Nothing
                        Case clsBSN.CropTypes.Fallow
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm1LupinHIID, paddockSectionIndex) = Nothing
                        Case Else
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm1LupinHIID, paddockSectionIndex) = Nothing
                    End Select
                    ' Same rules as last year, applied to the crop two years ago and its PUm2
                    ' properties.
                    m_evalModelRows(EvalModelRowIDs.CropBeforeLast, paddockSectionIndex) = .advPUm2BacreCropID
                    Select Case clsBSN.CropTypeConvert(CInt(.advPUm2BacreCropID))
                        Case clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Medic, clsBSN.CropTypes.Ryegrass
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = .advPUm2PastureProduction
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = .advPUm2PastureLegumePercent
                            m_evalModelRows(EvalModelRowIDs.PUm2LupinHIID, paddockSectionIndex) = Nothing
                        Case clsBSN.CropTypes.Lupins
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = .advPUm2LupinYield
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm2LupinHIID, paddockSectionIndex) = .advPUm2LupinHIID
                        Case clsBSN.CropTypes.VolunteerPasture
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = 2.5
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = 0
                            m_evalModelRows(EvalModelRowIDs.PUm2LupinHIID, paddockSectionIndex) = Nothing
                        Case clsBSN.CropTypes.Fallow
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm2LupinHIID, paddockSectionIndex) = Nothing
                        Case Else
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = Nothing
                            m_evalModelRows(EvalModelRowIDs.PUm2LupinHIID, paddockSectionIndex) = Nothing
                    End Select
                End With
            End With
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox("There was an error displaying the user's recommendation : " & ex.ShowMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Shows each optional row only when at least one section's crop needs it. Despite the hide*
    ''' names, a True flag makes its row visible.
    ''' </summary>
    Private Sub hideRows()
        Cursor.Current = Cursors.WaitCursor
        Dim hideCropPasture0 As Boolean = False
        Dim hideCropLast As Boolean = False
        Dim hideCropLastLupin As Boolean = False
        Dim hideCropBeforeLast As Boolean = False
        Dim hideCropBeforeLastLupin As Boolean = False
        ' The only flag that starts True. Gross margin stays hidden unless some section qualifies,
        ' because it is assigned as Not hideGrossMargin.
        Dim hideGrossMargin As Boolean = True
        For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
            With localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
                ' A cereal, canola or field pea this year in any section shows the legume and
                ' grazing rows and the gross margin.
                Select Case clsBSN.CropTypeConvert(CInt(.advPU0BacreCropID))
                    Case clsBSN.CropTypes.Barley, clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Canola, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Oats, clsBSN.CropTypes.FieldPea
                        hideCropPasture0 = True
                        hideGrossMargin = False
                End Select
                ' Hay counts for last year but is not in the matching list for two years ago.
                Select Case clsBSN.CropTypeConvert(CInt(.advPUm1BacreCropID))
                    Case clsBSN.CropTypes.Lupins
                        hideCropLastLupin = True
                    Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Canola, clsBSN.CropTypes.Hay
                        hideCropLast = True
                        hideGrossMargin = False
                End Select
                Select Case clsBSN.CropTypeConvert(CInt(.advPUm2BacreCropID))
                    Case clsBSN.CropTypes.Lupins
                        hideCropBeforeLastLupin = True
                    Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Canola
                        hideCropBeforeLast = True
                        hideGrossMargin = False
                End Select
            End With
        Next
        ' Rows not listed here keep whatever visibility Load or ShowBlanketRates gave them.
        m_evalModelRows.Visible(EvalModelRowIDs.PU0PastureLegumePercent) = hideCropPasture0
        m_evalModelRows.Visible(EvalModelRowIDs.PU0PastureGrazingUseID) = hideCropPasture0
        m_evalModelRows.Visible(EvalModelRowIDs.PUm1PastureLegumePercent) = hideCropLast
        m_evalModelRows.Visible(EvalModelRowIDs.PUm1LupinHIID) = hideCropLastLupin
        m_evalModelRows.Visible(EvalModelRowIDs.PUm2PastureLegumePercent) = hideCropBeforeLast
        m_evalModelRows.Visible(EvalModelRowIDs.PUm2LupinHIID) = hideCropBeforeLastLupin
        m_evalModelRows.Visible(EvalModelRowIDs.GrossMargin) = Not hideGrossMargin
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs before the cursor moves to a cell. For number rows it decides which cells of the target
    ''' column can be edited, and what value an edit starts with.
    ''' </summary>
    Private Sub grdModel_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdModel.BeforeRowColChange
        Dim iRow As Integer = e.NewRange.r1
        Dim iCol As Integer = e.NewRange.c1
        ' A negative row index means no cell is being entered.
        If iRow < 0 Then Exit Sub
        Dim EvalModelRow As EvalModelRow
        EvalModelRow = grdModel.Rows(iRow).UserData
        ' Rows added without an EvalModelRow object in UserData are ignored.
        If EvalModelRow Is Nothing Then Exit Sub
        ' Only Double, Integer and DoublePercentage rows go on. Combobox, checkbox and
        ' display-only rows leave editing as it is.
        Select Case EvalModelRow.EditType
            Case EvalModelRowEditType.Double, EvalModelRowEditType.Integer, EvalModelRowEditType.DoublePercentage
            Case Else
                Exit Sub
        End Select
        ' Cells in the trailing "All" column are always editable, for whichever row was entered.
        If iCol = grdModel.Cols.Count - 1 Then
            m_evalModelRows.setEditing(EvalModelRow.RowID, iCol, True)
        Else
            Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
            ' Column iCol belongs to the section at position iCol - 1.
            localRecommendationEvaluation = m_recommendationEvaluationCollection(iCol - 1)
            With localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
                ' Whatever number row was entered, every previous-year and pasture row in this
                ' column has its editability reset from that section's crop types.
                Select Case clsBSN.CropTypeConvert(CInt(.advPU0BacreCropID))
                    Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.Canola, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Oats, clsBSN.CropTypes.FieldPea
                        m_evalModelRows.setEditing(EvalModelRowIDs.PU0PastureLegumePercent, iCol, True, .advPU0PastureLegumePercent)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PU0PastureGrazingUseID, iCol, True, .advPU0PastureGrazingUseID)
                    Case Else
                        m_evalModelRows.setEditing(EvalModelRowIDs.PU0PastureLegumePercent, iCol, False)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PU0PastureGrazingUseID, iCol, False)
                End Select
                Select Case clsBSN.CropTypeConvert(CInt(.advPUm1BacreCropID))
                    Case clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Medic, clsBSN.CropTypes.Ryegrass
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1CropTargetYield, iCol, True, .advPUm1PastureProduction)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1PastureLegumePercent, iCol, True, .advPUm1PastureLegumePercent)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1LupinHIID, iCol, False)
                    Case clsBSN.CropTypes.Lupins
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1CropTargetYield, iCol, True, .advPUm1LupinYield)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1PastureLegumePercent, iCol, False)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1LupinHIID, iCol, True, .advPUm1LupinHIID)
                    ' The fourth argument, where given, is passed as well; for volunteer pasture
                    ' it is the same fixed 2.5 and 0 that displayRecommendation shows.
                    Case clsBSN.CropTypes.VolunteerPasture
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1CropTargetYield, iCol, True, 2.5)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1PastureLegumePercent, iCol, True, 0)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1LupinHIID, iCol, False)
                    ' For fallow, yield and legume cells become editable with no value passed, and
                    ' harvest index is not editable.
                    Case clsBSN.CropTypes.Fallow
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1CropTargetYield, iCol, True)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1PastureLegumePercent, iCol, True)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1LupinHIID, iCol, False)
                    Case Else
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1CropTargetYield, iCol, False)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1PastureLegumePercent, iCol, False)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm1LupinHIID, iCol, False)
                End Select
                Select Case clsBSN.CropTypeConvert(CInt(.advPUm2BacreCropID))
                    Case clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Medic, clsBSN.CropTypes.Ryegrass
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2CropTargetYield, iCol, True, .advPUm2PastureProduction)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2PastureLegumePercent, iCol, True, .advPUm2PastureLegumePercent)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2LupinHIID, iCol, False)
                    Case clsBSN.CropTypes.Lupins
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2CropTargetYield, iCol, True, .advPUm2LupinYield)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2PastureLegumePercent, iCol, False)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2LupinHIID, iCol, True, .advPUm2LupinHIID)
                    ' For two years ago, volunteer pasture and fallow make harvest index editable
                    ' and pass the lupin HI ID. This differs from the last-year block.
                    Case clsBSN.CropTypes.VolunteerPasture
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2CropTargetYield, iCol, True, 2.5)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2PastureLegumePercent, iCol, False, 0)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2LupinHIID, iCol, True, .advPUm2LupinHIID)
                    Case clsBSN.CropTypes.Fallow
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2CropTargetYield, iCol, True)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2PastureLegumePercent, iCol, True)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2LupinHIID, iCol, True, .advPUm2LupinHIID)
                    Case Else
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2CropTargetYield, iCol, False)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2PastureLegumePercent, iCol, False)
                        m_evalModelRows.setEditing(EvalModelRowIDs.PUm2LupinHIID, iCol, False)
                End Select
            End With

        End If
    End Sub

    ''' <summary>
    ''' Checks the editor text before it is committed. Setting e.Cancel to True keeps the editor
    ''' open on the bad value.
    ''' </summary>
    Private Sub grdModel_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdModel.ValidateEdit
        Dim modelRow As EvalModelRow
        modelRow = grdModel.Rows(e.Row).UserData
        Select Case modelRow.EditType
            Case EvalModelRowEditType.Double, EvalModelRowEditType.DoublePercentage, EvalModelRowEditType.Integer, EvalModelRowEditType.String
            Case Else
                Exit Sub
        End Select
        Dim strEditText As String
        ' The raw typed text is checked, not the cell's stored value.
        strEditText = grdModel.Editor.Text
        Select Case modelRow.EditType
            Case EvalModelRowEditType.Double
                If m_dataUtil.validateDouble(strEditText, modelRow.OptionalValue, modelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Case EvalModelRowEditType.DoublePercentage
                If m_dataUtil.validateDouble(strEditText, modelRow.OptionalValue, modelRow.PositiveValue) Then
                    e.Cancel = False
                    ' Runs only after the number check passes. For example, "120" parses as a
                    ' number but is over 100 and is rejected; blank text is left to
                    ' validateDouble's optional check.
                    If Not Data.DataUtil.isBlank(strEditText) AndAlso CDbl(strEditText) > 100 Then
                        e.Cancel = True
                    End If
                Else
                    e.Cancel = True
                End If
            Case EvalModelRowEditType.Integer
                If m_dataUtil.validateLong(strEditText, modelRow.OptionalValue, modelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ' For String rows a failed check leaves e.Cancel as it was.
            Case EvalModelRowEditType.String
                If Data.DataUtil.validateString(strEditText, modelRow.OptionalValue) Then
                    e.Cancel = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Pushes a committed cell value into the model. A value in the trailing column is copied to
    ''' every section and then cleared from that column.
    ''' </summary>
    Private Sub grdModel_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdModel.AfterEdit
        Dim modelRow As EvalModelRow = grdModel.Rows(e.Row).UserData
        ' Display-only rows have nothing to write back.
        If modelRow.EditType = EvalModelRowEditType.None Then Exit Sub
        ' The value is read back from the grid cell, after the edit has been committed into it.
        Dim currentValue As Object = m_evalModelRows(modelRow.RowID, e.Col)       'get saved value
        Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
        ' Trailing column: each section gets the same value in turn, and each one is recalculated
        ' and redrawn.
        If e.Col = grdModel.Cols.Count - 1 Then
            For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
                updateValue(localRecommendationEvaluation, modelRow, currentValue)
            Next
            ' Checkbox cells in the trailing column keep their state. Every other edited "All"
            ' cell is emptied once it has been copied to the sections.
            Select Case modelRow.EditType
                Case EvalModelRowEditType.CheckBox
                Case Else
                    m_evalModelRows(modelRow.RowID, e.Col) = Nothing
            End Select
        Else
            ' Any other column writes only to the section at index e.Col - 1.
            localRecommendationEvaluation = m_recommendationEvaluationCollection(e.Col - 1)
            updateValue(localRecommendationEvaluation, modelRow, currentValue)
        End If
    End Sub

    ''' <summary>
    ''' Writes one value into the section's model, or into its stored paddock or lab test. It then
    ''' recalculates and redraws that column and refreshes the blanket column.
    ''' </summary>
    Private Sub updateValue(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal modelRow As EvalModelRow, ByVal Value As Object)
        Try

            With localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
                Select Case modelRow.RowID
                    ' Area is saved straight to the paddock section record through an edit-mode
                    ' load and updateDetail.
                    Case EvalModelRowIDs.Area
                        Dim section As Data.PaddockSection
                        section = localRecommendationEvaluation.PaddockSection
                        section.loadDetail(Data.EditModes.Edit, section.ID)
                        section.Area = Value
                        If Not section.updateDetail() Then
                            MsgBox("Error updating Paddock Section Area." & vbNewLine &
                                   "Error: " & section.LastError, MsgBoxStyle.Exclamation)
                            ' When the save fails, the redisplay and the blanket refresh below are
                            ' skipped.
                            Exit Sub
                        End If
                    ' The model's gravel value is set before the lab test is saved. A failed save
                    ' then returns with the model already changed but the grid not redrawn.
                    Case EvalModelRowIDs.Gravel
                        .GravelPercent = Data.DataUtil.convDouble(Value, 0)
                        Dim labTest As Data.LabTestRALTEVIASoil
                        labTest = localRecommendationEvaluation.LabTest.labTestRALTEVIASoil
                        labTest.loadDetail(Data.EditModes.Edit, labTest.ID)
                        labTest.GravelPercent = Value
                        If Not labTest.updateDetail() Then
                            MsgBox("Error updating LabTest Gravel (%)." & vbNewLine &
                                   "Error: " & labTest.LastError, MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    ' Most numeric rows go through convDouble with 0 as the fallback passed to it.
                    Case EvalModelRowIDs.PU0CropTargetYield
                        localRecommendationEvaluation(m_scenario).targetYield = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.PU0PastureLegumePercent
                        .advPU0PastureLegumePercent = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.PU0PastureGrazingUseID
                        ' The combobox cell holds the dictionary key, converted to Long here.
                        .advPU0PastureGrazingUseID = CLng(Value)
                    Case EvalModelRowIDs.NkgCost
                        .NkgCost = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.PkgCost
                        .PkgCost = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.KkgCost
                        .KkgCost = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.Price
                        .Price = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.InterestRate
                        .InterestRate = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.LoanMonths
                        .LoanMonths = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.OverheadCosts
                        .OverheadCosts = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.SummerRain
                        .SummerRain = CBool(Value)
                    Case EvalModelRowIDs.CropLast
                        ' A non-numeric value leaves last year's crop unchanged. hideRows still
                        ' runs, because a new crop can change which rows apply.
                        If IsNumeric(Value) Then .advPUm1BacreCropID = CLng(Value)
                        hideRows()
                    Case EvalModelRowIDs.PUm1CropTargetYield
                        ' The same yield cell goes to lupin yield or to pasture production
                        ' depending on last year's crop. For crops not listed, the value is not
                        ' stored.
                        Select Case clsBSN.CropTypeConvert(CInt((.advPUm1BacreCropID)))
                            Case clsBSN.CropTypes.Lupins
                                .advPUm1LupinYield = Data.DataUtil.convDouble(Value, 0)
                            Case clsBSN.CropTypes.Bale_Silage_cut_both_ipb, clsBSN.CropTypes.Ryegrass, clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Medic
                                .advPUm1PastureProduction = Data.DataUtil.convDouble(Value, 0)
                        End Select
                    Case EvalModelRowIDs.PUm1PastureLegumePercent
                        .advPUm1PastureLegumePercent = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.PUm1LupinHIID
                        .advPUm1LupinHIID = CLng(Value)
                    Case EvalModelRowIDs.CropBeforeLast
                        ' Unlike last year's crop, this value is converted without a numeric
                        ' check.
                        .advPUm2BacreCropID = CLng(Value)
                        hideRows()
                    Case EvalModelRowIDs.PUm2CropTargetYield
                        Select Case clsBSN.CropTypeConvert(CInt((.advPUm2BacreCropID)))
                            Case clsBSN.CropTypes.Lupins
                                .advPUm2LupinYield = Data.DataUtil.convDouble(Value, 0)
                            Case clsBSN.CropTypes.Bale_Silage_cut_both_ipb, clsBSN.CropTypes.Ryegrass, clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Medic
                                .advPUm2PastureProduction = Data.DataUtil.convDouble(Value, 0)
                        End Select
                    Case EvalModelRowIDs.PUm2PastureLegumePercent
                        .advPUm2PastureLegumePercent = Data.DataUtil.convDouble(Value, 0)
                    Case EvalModelRowIDs.PUm2LupinHIID
                        .advPUm2LupinHIID = CLng(Value)
                End Select
                ' Recalculating redraws the column and adds this section's rates to the running
                ' totals again.
                displayRecommendation(localRecommendationEvaluation)
                enableBlanketRates()
            End With
        Catch ex As Exception
            ' Any failure in the write or the recalculation is reported here, and the grid is left
            ' as it was at the failure.
            MsgBox("There was an error recalculating the model : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The analysis dialog works on the same section list. After it closes, every column is
    ''' recalculated and row visibility is reapplied.
    ''' </summary>
    Private Sub button_SensitityAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SensitityAnalysis.Click
        Dim frm As New frmEvalModelCSBPBNSSoilAnalysis(m_recommendationEvaluationCollection, m_scenario)
        frm.ShowDialog()
        frm.Dispose()
        For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
            displayRecommendation(localRecommendationEvaluation)
        Next
        hideRows()
    End Sub

    Private Sub button_NBudgetLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_NBudgetLink.Click
        Dim frm As New frmEvalModelCSBPBNSSoilNBudgetLink(m_recommendationEvaluationCollection, m_scenario)
        frm.ShowDialog()
        frm.Dispose()
        For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
            displayRecommendation(localRecommendationEvaluation)
        Next
        hideRows()
    End Sub

    Private Sub button_PLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_PLink.Click
        ' Unlike the other link dialogs, the P link and DSE link dialogs are closed without
        ' redrawing the grid.
        Dim frm As New frmEvalModelCSBPBNSSoilPLink(m_recommendationEvaluationCollection, m_scenario)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub button_DSELink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_DSELink.Click
        Dim frm As New form_EvalModelCSBPBNSDSELink(m_recommendationEvaluationCollection, m_scenario)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' This dialog gets only the ryegrass link objects. The redraw after it picks up their N and S
    ''' totals.
    ''' </summary>
    Private Sub button_RyegrassNSLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_RyegrassNSLink.Click
        Dim frm As New form_EvalModelCSBPBNSRyegrassNSLink(m_ryegrassNSLinkCollection)
        frm.ShowDialog()
        frm.Dispose()
        For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
            displayRecommendation(localRecommendationEvaluation)
        Next
        hideRows()
    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        ' When the form is shown with ShowDialog, setting DialogResult closes it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub button_ProfitSummaryLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ProfitSummaryLink.Click
        Dim frm As New frmEvalModelRALTEVIAProfitSummaryLink(m_recommendationEvaluationCollection, m_scenario)
        frm.ShowDialog()
        frm.Dispose()
        For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
            displayRecommendation(localRecommendationEvaluation)
        Next
        hideRows()
    End Sub

    ''' <summary>
    ''' When showRates is True, fills the trailing column with area-weighted N, P and K rates and
    ''' shows the opportunity cost row. When False, clears those cells and hides the row.
    ''' </summary>
    Private Sub ShowBlanketRates(ByVal showRates As Boolean)
        If showRates Then
            ' Totals and area are rebuilt from scratch from the grid cells, replacing the
            ' per-section sums left by displayRecommendation.
            m_totN = 0
            m_totP = 0
            m_totK = 0
            m_totS = 0
            m_totArea = 0
            Dim paddockCount As Integer = 0
            ' Each section column's rate is multiplied by its area. For example, N of 40 on 10 ha
            ' and N of 60 on 30 ha give 2200 over 40 ha, so the blanket N is 55.
            For i As Integer = 1 To grdModel.Cols.Count - 2
                m_totN += m_evalModelRows(EvalModelRowIDs.RateNITROGEN, i) * m_evalModelRows(EvalModelRowIDs.Area, i)
                m_totP += m_evalModelRows(EvalModelRowIDs.RatePHOSPHORUS, i) * m_evalModelRows(EvalModelRowIDs.Area, i)
                m_totK += m_evalModelRows(EvalModelRowIDs.RatePOTASSIUM, i) * m_evalModelRows(EvalModelRowIDs.Area, i)
                m_totArea += m_evalModelRows(EvalModelRowIDs.Area, i)
                paddockCount += 1
            Next
            ' Double division. A total area of 0 gives NaN instead of raising an error.
            m_avgN = Math.Round(m_totN / m_totArea, 2)
            m_avgP = Math.Round(m_totP / m_totArea, 2)
            m_avgK = Math.Round(m_totK / m_totArea, 2)
            'add average column
            m_evalModelRows(EvalModelRowIDs.Rates, grdModel.Cols.Count - 1) = "Blanket"
            m_evalModelRows(EvalModelRowIDs.RateNITROGEN, grdModel.Cols.Count - 1) = m_avgN
            m_evalModelRows(EvalModelRowIDs.RatePHOSPHORUS, grdModel.Cols.Count - 1) = m_avgP
            m_evalModelRows(EvalModelRowIDs.RatePOTASSIUM, grdModel.Cols.Count - 1) = m_avgK
            ' S is not averaged, so its blanket cell is always empty.
            m_evalModelRows(EvalModelRowIDs.RateSULFUR, grdModel.Cols.Count - 1) = Nothing
            'calculate opportunity cost
            m_evalModelRows.Visible(EvalModelRowIDs.OpportunityCost) = True
            ' Compares the summed area × margin at each section's model recommendation with the
            ' same sum at the blanket rates.
            Dim RecoamendedPaddockTotalP As Double = 0
            Dim averagedPaddockTotalP As Double = 0
            For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
                With localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil
                    ' A section with no stored area is reported and left out of both opportunity
                    ' sums. Its grid column still took part in the averages above.
                    If localRecommendationEvaluation.PaddockSection.Area Is DBNull.Value Then
                        MsgBox("No paddock area for " & localRecommendationEvaluation.PaddockSection.PaddockSectionName & ". Blanket rates could not be calculated.", MsgBoxStyle.Exclamation, "Area")
                    Else
                        Select Case clsBSN.CropTypeConvert(CInt(.advPU0BacreCropID))
                            Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Canola, clsBSN.CropTypes.Hay
                                ' The recommended side always uses the model's N_REC, P_REC and
                                ' K_REC, not the user amounts shown in the grid.
                                RecoamendedPaddockTotalP += localRecommendationEvaluation.PaddockSection.Area * .CSBPBNSSoil.NPKMargin(.CSBPBNSSoil.N_REC, .CSBPBNSSoil.P_REC, .CSBPBNSSoil.K_REC)
                                averagedPaddockTotalP += localRecommendationEvaluation.PaddockSection.Area * .CSBPBNSSoil.NPKMargin(m_avgN, m_avgP, m_avgK)
                            Case Else
                                ' Crops not in the list above use the P and K margin only, so N
                                ' does not affect their part of the cost.
                                RecoamendedPaddockTotalP += Data.DataUtil.convDouble(localRecommendationEvaluation.PaddockSection.Area, 0) * .CSBPBNSSoil.PKMargin(.CSBPBNSSoil.P_REC, .CSBPBNSSoil.K_REC)
                                averagedPaddockTotalP += Data.DataUtil.convDouble(localRecommendationEvaluation.PaddockSection.Area, 0) * .CSBPBNSSoil.PKMargin(m_avgP, m_avgK)
                        End Select
                    End If
                End With
            Next
            ' Rounded to whole dollars. A negative value means the blanket rates give a lower
            ' total margin than the recommended rates.
            m_evalModelRows(EvalModelRowIDs.OpportunityCost, grdModel.Cols.Count - 1) = Math.Round(averagedPaddockTotalP - RecoamendedPaddockTotalP)
        Else
            'clear blanket rates
            m_evalModelRows(EvalModelRowIDs.Rates, grdModel.Cols.Count - 1) = ""
            m_evalModelRows(EvalModelRowIDs.RateNITROGEN, grdModel.Cols.Count - 1) = ""
            m_evalModelRows(EvalModelRowIDs.RatePHOSPHORUS, grdModel.Cols.Count - 1) = ""
            m_evalModelRows(EvalModelRowIDs.RatePOTASSIUM, grdModel.Cols.Count - 1) = ""
            m_evalModelRows(EvalModelRowIDs.RateSULFUR, grdModel.Cols.Count - 1) = ""
            'hide opportunity cost
            m_evalModelRows.Visible(EvalModelRowIDs.OpportunityCost) = False
        End If
    End Sub

    ''' <summary>
    ''' Changing the checkbox recomputes or clears the blanket column right away.
    ''' </summary>
    Private Sub chkBlanketRates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlanketRates.CheckedChanged
        enableBlanketRates()
    End Sub

    ''' <summary>
    ''' Also called after every model update, so the blanket figures follow each edit while the box
    ''' is checked.
    ''' </summary>
    Private Sub enableBlanketRates()
        Cursor.Current = Cursors.WaitCursor
        ShowBlanketRates(chkBlanketRates.Checked)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves the four previous-year text boxes as per-user defaults, read back by showDefaults.
    ''' </summary>
    Private Sub btnSetAsDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetAsDefault.Click
        'check for correct inputs
        If txtLastYrLegume.Text <> "" And Not IsNumeric(txtLastYrLegume.Text) Then
            MsgBox("Invalid Last year's LEGUME IN PASTURE %, please check.", MsgBoxStyle.Exclamation, "Default")
            txtLastYrLegume.Focus()
            Exit Sub
        End If
        If txtLastYrYield.Text <> "" And Not IsNumeric(txtLastYrYield.Text) Then
            MsgBox("Invalid Last year's YIELD, please check.", MsgBoxStyle.Exclamation, "Default")
            txtLastYrYield.Focus()
            Exit Sub
        End If
        If txt2YearsAgoLegume.Text <> "" And Not IsNumeric(txt2YearsAgoLegume.Text) Then
            MsgBox("Invalid Two years ago's LEGUME IN PASTURE %, please check.", MsgBoxStyle.Exclamation, "Default")
            txt2YearsAgoLegume.Focus()
            Exit Sub
        End If
        If txt2YearsAgoYield.Text <> "" And Not IsNumeric(txt2YearsAgoYield.Text) Then
            MsgBox("Invalid Two years ago's YIELD, please check.", MsgBoxStyle.Exclamation, "Default")
            txt2YearsAgoYield.Focus()
            Exit Sub
        End If
        'save
        If MsgBox("Set the above values as default?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Confirm Set Default") = MsgBoxResult.Yes Then
            Try
                ' Empty boxes skip SaveSetting, so any value saved earlier for that key stays.
                If txtLastYrLegume.Text <> "" Then SaveSetting(modMain.ApplicationTitle, Me.Name, "LastYearLegumePct", txtLastYrLegume.Text)
                If txtLastYrYield.Text <> "" Then SaveSetting(modMain.ApplicationTitle, Me.Name, "LastYearYield", txtLastYrYield.Text)
                If txt2YearsAgoLegume.Text <> "" Then SaveSetting(modMain.ApplicationTitle, Me.Name, "TwoYearsAgoLegumePct", txt2YearsAgoLegume.Text)
                If txt2YearsAgoYield.Text <> "" Then SaveSetting(modMain.ApplicationTitle, Me.Name, "TwoYearsAgoYield", txt2YearsAgoYield.Text)
            Catch ex As Exception
                'nothing to do
            End Try
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Copies the previous-year yield and legume defaults into each section's model and grid
    ''' column, depending on that section's previous-year crops.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        If MsgBox("Apply the above setting to the current recommendation?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Apply Defaults") = MsgBoxResult.Yes Then
            Dim ignoreMessage As String = ""
            ' Starts at 1 and goes up once per section, in the same order as the grid columns.
            Dim paddockSectionIndex As Integer = 1
            'apply settings
            Dim lastYearYield As Nullable(Of Double) = Nothing
            Dim lastYearLegumePct As Nullable(Of Double) = Nothing
            Dim lastYear2YearsAgoLegumePct As Nullable(Of Double) = Nothing
            Dim lastYear2YearsAgoYield As Nullable(Of Double) = Nothing
            'init values
            If txtLastYrLegume.Text <> "" And IsNumeric(txtLastYrLegume.Text) Then lastYearLegumePct = CDbl(txtLastYrLegume.Text)
            If txtLastYrYield.Text <> "" And IsNumeric(txtLastYrYield.Text) Then lastYearYield = CDbl(txtLastYrYield.Text)
            If txt2YearsAgoLegume.Text <> "" And IsNumeric(txt2YearsAgoLegume.Text) Then lastYear2YearsAgoLegumePct = CDbl(txt2YearsAgoLegume.Text)
            If txt2YearsAgoYield.Text <> "" And IsNumeric(txt2YearsAgoYield.Text) Then lastYear2YearsAgoYield = CDbl(txt2YearsAgoYield.Text)

            For Each localRecommendationEvaluation In m_recommendationEvaluationCollection
                With localRecommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil

                    ' Only model properties and grid cells change here. The recommendation is not
                    ' recalculated until an edit or a link dialog calls displayRecommendation.
                    Select Case clsBSN.CropTypeConvert(CInt(.advPUm1BacreCropID))
                        ' For cereals and canola last year, the yield default goes into pasture
                        ' production, not a crop yield property.
                        Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Canola
                            If lastYearYield.HasValue Then .advPUm1PastureProduction = lastYearYield.Value
                            If lastYearLegumePct.HasValue Then .advPUm1PastureLegumePercent = lastYearLegumePct.Value
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = lastYearLegumePct
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = lastYearYield
                        Case clsBSN.CropTypes.Lupins
                            If lastYearYield.HasValue Then .advPUm1LupinYield = lastYearYield.Value
                            If lastYearLegumePct.HasValue Then .advPUm1PastureLegumePercent = lastYearLegumePct.Value
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = lastYearLegumePct
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = lastYearYield
                        Case Else
                            ' Any other crop last year is skipped; its cells are blanked and its
                            ' name is added to the message shown at the end.
                            ignoreMessage &= "Ignoring Last year's Yield and Pasture Legume percent for paddock " & localRecommendationEvaluation.ToString() & " due to the crop type." & vbNewLine
                            m_evalModelRows(EvalModelRowIDs.PUm1PastureLegumePercent, paddockSectionIndex) = ""
                            m_evalModelRows(EvalModelRowIDs.PUm1CropTargetYield, paddockSectionIndex) = ""
                    End Select
                    ' Same rules for the crop two years ago, using the two-years-ago defaults.
                    Select Case clsBSN.CropTypeConvert(CInt(.advPUm2BacreCropID))
                        Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Canola
                            If lastYear2YearsAgoYield.HasValue Then .advPUm2PastureProduction = lastYear2YearsAgoYield.Value
                            If lastYear2YearsAgoLegumePct.HasValue Then .advPUm2PastureLegumePercent = lastYear2YearsAgoLegumePct.Value
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = lastYear2YearsAgoLegumePct
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = lastYear2YearsAgoYield
                        Case clsBSN.CropTypes.Lupins
                            If lastYear2YearsAgoYield.HasValue Then .advPUm2LupinYield = lastYear2YearsAgoYield.Value
                            If lastYear2YearsAgoLegumePct.HasValue Then .advPUm2PastureLegumePercent = lastYear2YearsAgoLegumePct.Value
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = lastYear2YearsAgoLegumePct
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = lastYear2YearsAgoYield
                        Case Else
                            ignoreMessage &= "Ignoring 2 years ago's Yield and Pasture Legume percent for paddock " & localRecommendationEvaluation.ToString() & " due to the crop type." & vbNewLine
                            m_evalModelRows(EvalModelRowIDs.PUm2PastureLegumePercent, paddockSectionIndex) = ""
                            m_evalModelRows(EvalModelRowIDs.PUm2CropTargetYield, paddockSectionIndex) = ""
                    End Select
                End With
                paddockSectionIndex += 1
            Next
            ' All skipped sections are reported together in one message after the loop.
            If ignoreMessage <> "" Then
                MsgBox(ignoreMessage, MsgBoxStyle.Information, "Apply Setting")
            End If
        End If
    End Sub
End Class
