' A modal dialog edits the sample details of one pre-logged lab test (barcode, sampling date,
' product, paddock, growing season and year, depth, GPS position and evaluation) and writes them
' into the LabTestPreloggedUtil passed to the constructor. The constructor fixes the mode and the
' farm context, and the caller may preset fields through the property setters. The Load event then
' runs displayDetails, which fills the combos from the LINQ data context and then restores either
' those preset fields (edit) or the entries remembered in user settings at the last save (new).
' Farm and paddock can be changed through the tree selector, which loads the organisation, farm
' and paddock objects and rebuilds the paddock list. Saving validates the controls in a fixed
' order, copies them into the fields, remembers them for the next new sample and writes them into
' the pre-logged record before closing with OK.
Imports SoilMate.Data
Imports SoilMate.Linq
Imports System.Linq
Imports SoilMate.LabTest
Imports SoilMate.Recommendation

Public Class frmDetailSample

#Region "Paddock History Data - Pubic Properties Declarations "

    ''' <summary>
    ''' The read-only names are filled by the constructor, loadLastEntries or populateFarmPaddock,
    ''' and are never refreshed from the controls.
    ''' </summary>
    Public ReadOnly Property OrganisationName() As String
        Get
            Return m_organisationName
        End Get
    End Property

    Public ReadOnly Property FarmName() As String
        Get
            Return m_farmName
        End Get
    End Property

    Public Property OrganisationID() As Integer?
        Get
            Return m_organisationID
        End Get
        Set(ByVal value As Integer?)
            m_organisationID = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads m_labID.Value, so a lab ID must come from the constructor or the setter
    ''' first; in new mode without one it throws InvalidOperationException.
    ''' </summary>
    Public Property LabID() As Integer
        Get
            Return m_labID.Value
        End Get
        Set(ByVal value As Integer)
            m_labID = value
        End Set
    End Property

    Public Property TradingNameID() As Integer
        Get
            Return (m_tradingNameID)
        End Get
        Set(ByVal value As Integer)
            m_tradingNameID = value
        End Set
    End Property

    Public Property FarmID() As Integer
        Get
            Return m_farmID
        End Get
        Set(ByVal value As Integer)
            m_farmID = value
        End Set
    End Property

    Public Property PaddockID() As Integer
        Get
            Return m_paddockID
        End Get
        Set(ByVal value As Integer)
            m_paddockID = value
        End Set
    End Property

    ''' <summary>
    ''' From here on most getters read the live controls, while the setters only store fields.
    ''' displayDetails copies those fields into the controls in edit mode, so a caller sets them
    ''' before the form loads and reads the getters after it closes with OK. This getter reads the
    ''' late-bound paddockname of the selected anonymous item and fails when no paddock is selected.
    ''' </summary>
    Public Property PaddockName() As String
        Get
            Return combo_Paddock.SelectedItem.paddockname
        End Get
        Set(ByVal value As String)
            m_paddockName = value
        End Set
    End Property

    Public Property SeasonID() As Integer
        Get
            Return m_SeasonID
        End Get
        Set(ByVal value As Integer)
            m_SeasonID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns column 1 of the selected season row, the same column displayDetails matches against
    ''' m_growingSeason.
    ''' </summary>
    Public Property GrowingSeason() As String
        Get
            Return combo_growingSeason.SelectedItem(1)
        End Get
        Set(ByVal value As String)
            m_growingSeason = value
        End Set
    End Property

    ''' <summary>
    ''' The year combo holds the Integer items added in populateCombos, so the selected item
    ''' converts straight back.
    ''' </summary>
    Public Property GrowingYear() As Integer
        Get
            Return combo_growingYear.SelectedItem
        End Get
        Set(ByVal value As Integer)
            m_growingYear = value
        End Set
    End Property


    Public Property Barcode() As String
        Get
            Return text_Barcode.Text
        End Get
        Set(ByVal value As String)
            m_barcode = value
        End Set
    End Property

    ''' <summary>
    ''' SelectedValue is the TestTypeID member of the anonymous item bound in populateProducts.
    ''' </summary>
    Public Property TestTypeID() As Integer
        Get
            Return combo_Product.SelectedValue
        End Get
        Set(ByVal value As Integer)
            m_testTypeID = value
        End Set
    End Property

    Public Property EvaluationID() As Integer?
        Get
            Return m_evaluationID
        End Get
        Set(ByVal value As Integer?)
            m_evaluationID = value
        End Set
    End Property

    ''' <summary>
    ''' An empty box gives Nothing. Any other text goes through CDbl, so non-numeric text raises
    ''' InvalidCastException here.
    ''' </summary>
    Public Property LatitudeGPS() As Double?
        Get
            If text_Latitude.Text <> "" Then
                Return CDbl(text_Latitude.Text)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double?)
            m_latitude = value
        End Set
    End Property

    Public Property LongitudeGPS() As Double?
        Get
            If text_Longitude.Text <> "" Then
                Return CDbl(text_Longitude.Text)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double?)
            m_longitude = value
        End Set
    End Property

    ''' <summary>
    ''' An empty box gives Nothing; otherwise CInt converts the text and rounds a decimal, so "12.6"
    ''' becomes 13.
    ''' </summary>
    Public Property SampleDepthFrom() As Integer?
        Get
            If text_DepthFrom.Text <> "" Then
                Return CInt(text_DepthFrom.Text)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Integer?)
            m_depthFrom = value
        End Set
    End Property

    Public Property SampleDepthTo() As Integer?
        Get

            If text_DepthTo.Text <> "" Then
                Return CInt(text_DepthTo.Text)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Integer?)
            m_depthTo = value
        End Set
    End Property

    ''' <summary>
    ''' The picker is read directly; m_samplingDate is only used to preset the picker in edit mode.
    ''' </summary>
    Public Property SamplingDate() As Date
        Get
            Return date_SamplingDate.Value
        End Get
        Set(ByVal value As Date)
            m_samplingDate = value
        End Set
    End Property

#End Region

#Region "GrainAnalysis Form - property Declarations"

    ''' <summary>
    ''' One data context, built from the global connection string, serves every query and insert for
    ''' the form's lifetime. Entities that one method loads are therefore tracked when another
    ''' method submits changes.
    ''' </summary>
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)

    Private m_evalModelID As Integer? = Nothing

    ''' <summary>
    ''' Wrapper shared with the caller. Its ManagementZone decides the season preset, its LabTestID
    ''' decides which controls lock, and the save writes the results into its LabTestPrelogged.
    ''' </summary>
    Private m_labTestPreloggedUtil As LabTestPreloggedUtil

    Private m_dataUtil As New SoilMate.Data.DataUtil


    Private m_location As SoilMate.Data.Location

    Private m_evaluationID As Integer?
    Private m_tradingNameID As Integer
    Private m_farmID As Integer
    Private m_paddockID As Integer
    Private m_paddockName As String
    ''' <summary>
    ''' Chooses between showing the preset field values (False) and restoring the last remembered
    ''' entries (True) in displayDetails.
    ''' </summary>
    Private m_isNew As Boolean = False
    ''' <summary>
    ''' Nullable because a new sample may be opened without a lab; populateProducts filters the test
    ''' types by it.
    ''' </summary>
    Private m_labID As Integer?
    Private m_testTypeID As Integer
    Private m_SeasonID As Integer
    Private m_growingSeason As String
    Private m_growingYear As Integer
    Private m_farm As SoilMate.Data.Farm
    Private m_barcode As String


    Private m_depthFrom As Integer?
    Private m_depthTo As Integer?
    Private m_samplingDate As Date
    Private m_latitude As Double?
    Private m_longitude As Double?
    Private m_organisation As Data.Organisation
    ''' <summary>
    ''' Set only by populateFarmPaddock, from a paddock node or the single-paddock fallback.
    ''' validateFarmPaddock and the sugarcane parameter form read it.
    ''' </summary>
    Private m_paddock As SoilMate.Data.Paddock
    Private m_managementZone As SoilMate.Data.ManagementZone
    Private m_paddockSection As SoilMate.Data.PaddockSection
    Private m_organisationID As Integer?
    Private m_farmName As String

    Private m_organisationName As String
#End Region


    ''' <summary>
    ''' In edit mode (isNew False) the lab comes from myLabID or else from the record. The record
    ''' must carry a test type, and myFarm must be given because its organisation and farm are
    ''' loaded here. New mode takes only the lab ID. isSameFarm pins the farm to myFarm and disables
    ''' the farm/paddock selector in either mode.
    ''' </summary>
    Public Sub New(ByVal myLabTestPreloggedUtil As LabTestPreloggedUtil, ByVal isNew As Boolean, _
                    ByVal isSameFarm As Boolean, myFarm As SoilMate.Data.Farm, Optional ByVal myLabID As Integer? = Nothing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_labTestPreloggedUtil = myLabTestPreloggedUtil

        Me.m_isNew = isNew
        If m_isNew = False Then
            If myLabID.HasValue Then
                Me.m_labID = myLabID
            Else
                Me.m_labID = m_labTestPreloggedUtil.LabTestPrelogged.LabID
            End If
            ' TestTypeID.Value throws when the record has no test type, so edit mode requires one.
            Me.m_testTypeID = m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID.Value

            Me.m_organisation = New Data.Organisation

            Me.m_organisation.loadDetail(EditModes.Edit, CLng(myFarm.OrganisationID))
            Me.m_organisationID = myFarm.OrganisationID
            Me.m_farm = myFarm
            Me.m_farmID = m_farm.ID
            Me.m_organisationName = m_organisation.OrganisationName
            Me.m_farmName = m_farm.FarmName

        Else
            Me.m_labID = myLabID
        End If

        ' Runs after the mode branch, so with isSameFarm the farm fields are taken from myFarm in
        ' both modes.
        If isSameFarm Then
            button_FarmPaddockSelect.Enabled = False
            Me.m_farm = myFarm
            Me.m_farmID = myFarm.ID
        Else
            button_FarmPaddockSelect.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' An unknown ID yields an empty string rather than Nothing, so the organisation box is blanked
    ''' instead of failing.
    ''' </summary>
    Private Function getOrganisationName(ByVal OrgID As Integer) As String
        Dim myOrg = (From x In _smDB.Organisations
               Where x.OrganisationID = OrgID Select x).FirstOrDefault

        If myOrg IsNot Nothing Then
            Return myOrg.OrganisationName
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Called only from Load. The combos are filled first because the edit branch selects values in
    ''' them. Edit mode then copies the fields into the controls, and new mode clears the entry
    ''' boxes and restores the last saved entries.
    ''' </summary>
    Private Sub displayDetails()

        If m_farm IsNot Nothing Then
            text_Organisation.Text = getOrganisationName(m_farm.OrganisationID)
            text_Farm.Text = m_farm.FarmName
        End If

        populateCombos()
        If m_isNew = False Then
            ' Once the record carries a LabTestID, paddock, farm selection, paddock adding and
            ' barcode are locked, while date, product, depth, position, evaluation and season stay
            ' editable.
            If m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue Then
                button_FarmPaddockSelect.Enabled = False
                combo_Paddock.Enabled = False
                button_FarmPaddockAdd.Enabled = False
                text_Barcode.Enabled = False
            End If
            text_Barcode.Text = m_barcode
            date_SamplingDate.Value = m_samplingDate


            '--- Product ----
            combo_Product.SelectedValue = m_testTypeID

            '--- Latitude ---

            If m_latitude.HasValue Then
                text_Latitude.Text = CStr(m_latitude.Value)
            End If

            '--- Longitude ---
            If m_longitude.HasValue Then
                text_Longitude.Text = CStr(m_longitude.Value)
            End If

            '--- Depth From ---
            If m_depthFrom.HasValue Then
                text_DepthFrom.Text = CStr(m_depthFrom.Value)
            End If


            '--- Depth To ---
            If m_depthTo.HasValue Then
                text_DepthTo.Text = CStr(m_depthTo.Value)
            End If

            '--- Evaluation ---
            If m_evaluationID.HasValue Then
                text_Evaluation.Text = getEvaluation(m_evaluationID)
            End If


            '--- Growing Year ---
            combo_growingYear.SelectedItem = m_growingYear


            '--- Growing Season ---
            Dim _index As Integer = 0
            ' Each item is indexed by column, and column 1 is compared case-insensitively, so
            ' m_growingSeason "winter" selects an item showing "Winter". The loop counts indexes
            ' itself because it sets SelectedIndex. When nothing matches, the selection LoadCombo
            ' made is kept.
            For Each _item In combo_growingSeason.Items
                If (_item(1).ToString.ToLower = m_growingSeason.ToLower) Then
                    combo_growingSeason.SelectedIndex = _index
                    Exit For
                End If
                _index = _index + 1
            Next

        Else
            text_Barcode.Text = ""
            ' Now() includes the time of day, and validateDetailSample rejects any picker value
            ' later than Now.
            date_SamplingDate.Value = Now()
            text_Latitude.Text = ""
            text_Longitude.Text = ""
            text_DepthFrom.Text = ""
            text_DepthTo.Text = ""
            ' Runs after populateCombos, so the remembered product, paddock, year and season are
            ' selected in combos that already hold their items.
            Me.loadLastEntries()


        End If

    End Sub
    ''' <summary>
    ''' Lists the lab's active test types sorted by code. The query is materialised with ToList
    ''' before projecting to anonymous TestTypeID/Code items, and then m_testTypeID is preselected.
    ''' </summary>
    Private Sub populateProducts()
        Dim products = (From x In _smDB.TestTypes
                Where (x.LabID = m_labID) And (x.Active = True) Order By x.Code).ToList.Select(Function(x) New With {x.TestTypeID, x.Code}).ToList

        combo_Product.DataSource = products
        combo_Product.ValueMember = "TestTypeID"
        combo_Product.DisplayMember = "Code"
        combo_Product.SelectedValue = m_testTypeID
    End Sub

    Private Sub populateCombos()
        populateProducts()

        ' When the record has a management zone, its SeasonYearID drives the season preset:
        ' getGrowingSeason looks up the SeasonID, which LoadCombo receives as the selected ID.
        ' Otherwise the season list loads with no preset.
        Dim _seasonYearID As Integer? = Nothing
        Dim _growingYear As Integer = 0
        If m_labTestPreloggedUtil.ManagementZone IsNot Nothing Then
            _seasonYearID = m_labTestPreloggedUtil.ManagementZone.SeasonYearID
            _growingYear = getGrowingSeason(_seasonYearID.Value, "seasonyear")
            LoadCombo(combo_growingSeason, "Ref_Season", getGrowingSeason(_seasonYearID.Value, "seasonid"))
        Else
            LoadCombo(combo_growingSeason, "Ref_Season", Nothing)
            _growingYear = Year(Now)
        End If

        ' Growing Year combo selection
        combo_growingYear.Items.Clear()
        ' The year list runs newest first, from five years past the current year down to 1970.
        ' With current year Y, the first item is Y+5 and there are Y-1964 items. Only new mode
        ' preselects the current year here; edit mode selects m_growingYear later in
        ' displayDetails.
        Dim _maxYear As Integer = Year(Now) + 5
        For _year As Integer = _maxYear To 1970 Step -1
            combo_growingYear.Items.Add(_year)
            If _year = Year(Now) And m_isNew Then
                combo_growingYear.SelectedItem = _year
            End If
        Next

        ' Paddocks come last; they depend only on m_farmID and m_paddockName.
        Me.populatePaddocks()


    End Sub

    ''' <summary>
    ''' Lists the paddocks of m_farmID by name. ValueMember and DisplayMember are set before
    ''' DataSource, so the binding uses them from the start.
    ''' </summary>
    Private Sub populatePaddocks()
        Dim paddocks = (From x In _smDB.Paddocks
              Where x.FarmID = m_farmID Order By x.PaddockName).ToList.Select(Function(x) New With {x.PaddockID, x.PaddockName}).ToList
        combo_Paddock.ValueMember = "PaddockID"
        combo_Paddock.DisplayMember = "PaddockName"
        combo_Paddock.DataSource = paddocks

        ' In VB string comparison Nothing equals "", so an unset name skips the search. Otherwise
        ' the first item whose name matches exactly, case included, is selected.
        If Me.m_paddockName <> "" Then
            For Each _item In combo_Paddock.Items
                If _item.paddockName = m_paddockName Then
                    combo_Paddock.SelectedItem = _item
                    Exit For
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns one attribute of a SeasonYear as text, chosen by returnWhat: "season" gives the
    ''' season description, "seasonyear" the growing year and "seasonid" the SeasonID. An unknown
    ''' SeasonYearID, or any other returnWhat, gives "". Callers that need a number rely on VB
    ''' converting the returned string.
    ''' </summary>
    Private Function getGrowingSeason(ByVal mySeasonYearID As Integer, ByVal returnWhat As String) As String
        Dim seasonYear = (From x In _smDB.SeasonYears
             Where x.SeasonYearID = mySeasonYearID).FirstOrDefault
        If seasonYear IsNot Nothing Then
            Select Case returnWhat
                Case "season"
                    Return seasonYear.Ref_Season.Description
                Case "seasonyear"
                    Return seasonYear.GrowingYear.ToString
                Case "seasonid"
                    Return seasonYear.SeasonID
            End Select
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The display text is column 2 of the first looked-up row, followed by column 0 in brackets.
    ''' An ID of 0 counts as False in the If test and shows "&lt;No Evaluation&gt;", and Nothing
    ''' gives "".
    ''' </summary>
    Private Function getEvaluation(ByVal EvaluationID As Integer?) As String
        Dim s As String = ""

        If EvaluationID.HasValue Then
            If EvaluationID Then
                Dim _dtb As DataTable = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID.Value)
                If _dtb IsNot Nothing Then
                    s = _dtb.Rows(0)(2).ToString + " [" + _dtb.Rows(0)(0).ToString + "]"
                End If
            Else
                s = "<No Evaluation>"
            End If
        End If

        Return s
    End Function

    ''' <summary>
    ''' The LoadCombo overloads and LoadComboPlus all delegate to DataUtil.populateCombo, and on
    ''' failure they only show a warning with DataUtil's lastError. This overload sorts by
    ''' Description, the next by a given column, and LoadComboPlus filters rows where WhereCol
    ''' equals WhereID and binds ColID and ColDisp.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" + Combo.Name + "' for Table '" + _
               Table + "'" + ControlChars.NewLine + m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal OrderByCol As String)
        If Not m_dataUtil.populateCombo(Combo, Table, OrderByCol, SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" + Combo.Name + "' for Table '" + _
               Table + "'" + ControlChars.NewLine + m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub LoadComboPlus(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal WhereCol As String, ByVal WhereID As Long, ByVal ColID As String, ByVal ColDisp As String)
        If Not m_dataUtil.populateCombo(Combo, Table, WhereCol, WhereID, ColID, ColDisp, "", SortSequences.Ascending, SelectedID, False) Then
            MessageBox.Show("Error: loading combo '" + Combo.Name + "' for Table '" + _
                    Table + "'" + ControlChars.NewLine + m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


    ''' <summary>
    ''' Nothing reaches the pre-logged record except through btnItemSave_Click, so confirming here
    ''' discards the edits; answering No keeps the form open.
    ''' </summary>
    Private Sub btnItemClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemClose.Click
        Dim result As MsgBoxResult
        result = MsgBox("Close and ignore any updates made to the Lab Test data?", _
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Lab Test Data")
        If result = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub button_EvaluationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_EvaluationSelect.Click
        ' The list is given the current m_evaluationID and an AdviserEvaluation for the current
        ' adviser. On OK the text is refreshed through getEvaluation, the ID is stored, and then
        ' the parameter form is offered.
        Dim frmSelect As frmListSelection = New frmListSelection(New Data.Evaluation(), Me.m_evaluationID, New Data.AdviserEvaluation(Data.AdviserEvaluation.KeyCols.AdviserID, g_currentUserAdviserID), False)
        If frmSelect.ShowDialog() = DialogResult.OK Then
            text_Evaluation.Text = getEvaluation(CInt(frmSelect.ID))
            m_evaluationID = CInt(frmSelect.ID)
            showParameterForm(m_evaluationID)
        End If
    End Sub

    ''' <summary>
    ''' Opens the parameter form for the first eval model the evaluation contains, checked in the
    ''' order SoilMate_NPlanNGrain, SoilMate_NPlanNCotton, SoilMate_Sugarcane. Each form is disposed
    ''' once its dialog closes, and its result is not acted on. No ID, or none of these models,
    ''' shows nothing. Only the sugarcane form gets m_paddock, which stays Nothing unless a paddock
    ''' came through populateFarmPaddock.
    ''' </summary>
    Private Sub showParameterForm(ByVal m_EvaluationID As Integer?)
        If m_EvaluationID.HasValue Then
            Dim evalTypeText As String = (From x In _smDB.Evaluations _
                                          Where x.EvaluationID = m_EvaluationID).FirstOrDefault.TypicalYield

            ' get the evalModel for the given ID
            Dim myEvalModel As New Recommendation.Evaluation(m_EvaluationID)
            Dim result As DialogResult = DialogResult.None

            If myEvalModel.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
                Dim frm As New frmEvaluationParameter(17, m_EvaluationID, m_labTestPreloggedUtil)
                result = frm.ShowDialog()
                frm.Dispose()
            ElseIf myEvalModel.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
                Dim frm As New frmEvaluationParameter(18, m_EvaluationID, m_labTestPreloggedUtil)
                result = frm.ShowDialog()
                frm.Dispose()
            ElseIf myEvalModel.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then
                Dim frm As New frmEvaluationParameter(20, m_EvaluationID, m_labTestPreloggedUtil, m_paddock)
                result = frm.ShowDialog()
                frm.Dispose()
            Else
            End If
        Else


        End If
    End Sub


    ''' <summary>
    ''' Display runs on Load rather than in the constructor, so values the caller sets through the
    ''' property setters after construction are in place.
    ''' </summary>
    Private Sub frmDetailSample_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        displayDetails()
    End Sub



    ''' <summary>
    ''' Find-or-create chain. The season name maps to an ID (summer 1, autumn 2, winter 3, spring 4,
    ''' so "Autumn" gives 2 and an unknown name leaves 0), which also goes into m_SeasonID. Then a
    ''' SeasonYear for year and season, a ManagementZone for paddock and season year, and a
    ''' PaddockSection for the zone are each found or created. Returns Nothing when the paddock is
    ''' not on the given farm, although the season year is created before that check.
    ''' </summary>
    Private Function getPaddockSectionID(ByVal paddockID As Integer, ByVal farmID As Integer, ByVal season As String, _
                                        ByVal seasonYear As String) As Integer?
        Dim seasonID As Integer = 0
        Dim seasonYearID As Integer = 0
        Dim managementZoneID As Integer = 0
        Dim return_value As Integer? = Nothing
        Dim paddock As Linq.Paddock
        Dim seasonYear1 As Linq.SeasonYear

        Select Case season.ToLower
            Case "summer"
                seasonID = 1
            Case "autumn"
                seasonID = 2
            Case "winter"
                seasonID = 3
            Case "spring"
                seasonID = 4
        End Select


        m_SeasonID = seasonID
        paddock = (From x In _smDB.Paddocks _
                Where x.FarmID = farmID And x.PaddockID = paddockID _
                Select x).FirstOrDefault

        seasonYear1 = (From x In _smDB.SeasonYears _
                       Where x.GrowingYear = seasonYear And x.SeasonID = seasonID _
                       Select x).FirstOrDefault
        'find or create season year
        If seasonYear1 Is Nothing Then
            Dim newSeasonYear As New Linq.SeasonYear
            With newSeasonYear
                ' CInt requires the year text to be numeric.
                .GrowingYear = CInt(seasonYear)
                .SeasonID = seasonID
            End With
            _smDB.SeasonYears.InsertOnSubmit(newSeasonYear)
            ' Each insert is submitted at once so the database-generated key is filled in before
            ' the next step uses it.
            _smDB.SubmitChanges()
            seasonYearID = newSeasonYear.SeasonYearID
        Else
            seasonYearID = seasonYear1.SeasonYearID
        End If

        'find or create management zone
        Dim _managementZone = (From x In _smDB.ManagementZones _
               Where x.PaddockID = paddockID And x.SeasonYearID = seasonYearID _
               Select x).FirstOrDefault
        If paddock IsNot Nothing Then
            If _managementZone Is Nothing Then
                Dim newManagementZone As New Linq.ManagementZone
                With newManagementZone
                    .PaddockID = paddockID
                    .SeasonYearID = seasonYearID
                    ' New zones and sections are both named "All of " plus the paddock name.
                    .ManagementZoneName = "All of " + paddock.PaddockName
                    .DateCreated = Now
                    .DateModified = Now
                End With
                _smDB.ManagementZones.InsertOnSubmit(newManagementZone)
                _smDB.SubmitChanges()
                managementZoneID = newManagementZone.ManagementZoneID
            Else
                managementZoneID = _managementZone.ManagementZoneID
            End If

            'find or create paddockSection
            Dim pdkSect As Linq.PaddockSection = (From x In _smDB.PaddockSections _
                   Where x.ManagementZoneID = managementZoneID _
                   Select x).FirstOrDefault
            If pdkSect Is Nothing Then
                Dim newPaddockSection As New Linq.PaddockSection
                With newPaddockSection
                    .ManagementZoneID = managementZoneID
                    .PaddockSectionName = "All of " + paddock.PaddockName
                    .CropID = 1
                    .DateCreated = Now
                    .DateModified = Now
                End With
                _smDB.PaddockSections.InsertOnSubmit(newPaddockSection)
                _smDB.SubmitChanges()

                return_value = newPaddockSection.PaddockSectionID
            Else
                return_value = pdkSect.PaddockSectionID
            End If
        End If
        Return return_value

    End Function





    ''' <summary>
    ''' When validation fails nothing is copied, and the error provider marks the first failing
    ''' control. On success the controls are copied into the fields, DialogResult is set to OK, the
    ''' entries are remembered, and the fields are written into the pre-logged record.
    ''' </summary>
    Private Sub btnItemSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemSave.Click

        Try
            If validateDetailSample() Then
                '--- BARCODE ---
                m_barcode = text_Barcode.Text

                '--- SAMPLING DATE ---
                m_samplingDate = date_SamplingDate.Value

                '--- PRODUCT ---
                m_testTypeID = combo_Product.SelectedValue

                ' --- PADDOCK ---
                m_paddockID = combo_Paddock.SelectedValue

                '--- DEPTH FROM ---
                If text_DepthFrom.Text <> "" Then
                    ' An empty depth or position box keeps the field's previous value, which in
                    ' edit mode is the value the caller preset, so the record receives that value
                    ' rather than Nothing.
                    m_depthFrom = CInt(text_DepthFrom.Text)
                End If

                '--- DEPTH TO ---
                If text_DepthTo.Text <> "" Then
                    m_depthTo = CInt(text_DepthTo.Text)
                End If


                '--- LATITUDE ---
                If text_Latitude.Text <> "" Then
                    m_latitude = CDbl(text_Latitude.Text)
                End If


                '--- LONGITUDE ---
                If text_Longitude.Text <> "" Then
                    m_longitude = CDbl(text_Longitude.Text)
                End If

                ' Setting DialogResult on a modal form ends its dialog once this handler returns.
                ' The Catch also uses this value to decide whether to close.
                Me.DialogResult = Windows.Forms.DialogResult.OK

                'lets save to the settings if they dont exist
                Call rememberEntries()

                'return the necessary feedback so the LabTestSelect can get back
                m_labTestPreloggedUtil.LabTestPrelogged.Barcode = m_barcode
                ' Read from the picker again, giving the same value as m_samplingDate above.
                m_labTestPreloggedUtil.LabTestPrelogged.SampleDate = date_SamplingDate.Value

                'necessary feedback for a new LabTest
                m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID = m_testTypeID
                m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom = m_depthFrom
                m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo = m_depthTo
                m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID = m_evaluationID


                m_labTestPreloggedUtil.LabTestPrelogged.LatitudeGPS = m_latitude
                m_labTestPreloggedUtil.LabTestPrelogged.LongitudeGPS = m_longitude

                Me.Close()
            End If
        Catch ex As Exception
            ' A failure before DialogResult is set keeps the form open with its entries; a failure after it
            ' closes with OK still set.
            MsgBox("Error encountered saving pre-logging data." & vbCrLf & ex.Message, MsgBoxStyle.Critical, Title:="Lab Test")
            If Me.DialogResult = Windows.Forms.DialogResult.OK Then Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Stores the current choices under "newSampleDetail" in the application's settings, where
    ''' loadLastEntries reads them back for the next new sample. The TradingNameID key holds the
    ''' farm's OrganisationID. Optional values are written only when set, so an earlier saved value
    ''' stays. A null m_farm or a failed conversion raises an exception that the empty Catch
    ''' absorbs, skipping every later key.
    ''' </summary>
    Private Sub rememberEntries()
        Try
            SaveSetting(ApplicationTitle, "newSampleDetail", "TradingNameID", m_farm.OrganisationID)
            SaveSetting(ApplicationTitle, "newSampleDetail", "FarmID", m_farmID)
            SaveSetting(ApplicationTitle, "newSampleDetail", "PaddockID", m_paddockID)
            SaveSetting(ApplicationTitle, "newSampleDetail", "TestTypeID", m_testTypeID)
            If m_depthFrom.HasValue Then SaveSetting(ApplicationTitle, "newSampleDetail", "DepthFrom", m_depthFrom.Value)
            If m_depthTo.HasValue Then SaveSetting(ApplicationTitle, "newSampleDetail", "DepthTo", m_depthTo.Value)
            If m_latitude.HasValue Then SaveSetting(ApplicationTitle, "newSampleDetail", "Latitude", m_latitude.Value)
            If m_longitude.HasValue Then SaveSetting(ApplicationTitle, "newSampleDetail", "Longitude", m_longitude.Value)
            Call SaveSetting(ApplicationTitle, "newSampleDetail", "SeasonYear", CInt(combo_growingYear.SelectedItem))
            ' The season is stored as the combo's SelectedValue; loadLastEntries compares it with
            ' column 0 of each season row.
            Call SaveSetting(ApplicationTitle, "newSampleDetail", "Season", CInt(combo_growingSeason.SelectedValue))
            If m_evaluationID.HasValue Then SaveSetting(ApplicationTitle, "newSampleDetail", "Evaluation", m_evaluationID.Value)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Called only in new mode. Organisation and farm are restored only when no farm was supplied,
    ''' for example through isSameFarm. Each combo is restored by walking its items and comparing a
    ''' late-bound property or column, and the match is selected by item rather than by index. Any
    ''' exception stops the restore at that point, leaving the controls set so far.
    ''' </summary>
    Private Sub loadLastEntries()
        Try


            If m_farm Is Nothing Then
                If GetSetting(ApplicationTitle, "newSampleDetail", "TradingNameID", "") <> "" Then
                    m_tradingNameID = GetSettingInteger(ApplicationTitle, "newSampleDetail", "TradingNameID", 0)
                    text_Organisation.Text = (From x In _smDB.Organisations _
                                              Where x.OrganisationID = m_tradingNameID _
                                              Select x.OrganisationName).FirstOrDefault
                    m_organisation = New SoilMate.Data.Organisation
                    m_organisation.loadDetail(Data.EditModes.Edit, CLng(m_tradingNameID))
                    m_organisationID = m_tradingNameID
                    m_organisationName = m_organisation.OrganisationName
                End If

                If GetSetting(ApplicationTitle, "newSampleDetail", "FarmID", "") <> "" Then
                    m_farmID = GetSettingInteger(ApplicationTitle, "newSampleDetail", "FarmID", 0)
                    text_Farm.Text = (From x In _smDB.Farms _
                                              Where x.FarmID = m_farmID _
                                              Select x.FarmName).FirstOrDefault
                    m_farm = New SoilMate.Data.Farm
                    m_farm.loadDetail(Data.EditModes.Edit, CLng(m_farmID))
                    m_farmName = m_farm.FarmName
                End If
            End If
            Dim paddock As IEnumerator
            Dim item As Object

            ' The paddock list is rebuilt first because the farm may just have been restored from
            ' settings. The stored PaddockID is then matched against each anonymous item's
            ' PaddockID.
            If CStr(GetSettingInteger(ApplicationTitle, "newSampleDetail", "PaddockID", 0)) <> "" Then
                populatePaddocks()
                m_paddockID = GetSettingInteger(ApplicationTitle, "newSampleDetail", "PaddockID", 0)

                paddock = combo_Paddock.Items.GetEnumerator

                While paddock.MoveNext
                    item = paddock.Current
                    If item.paddockID = m_paddockID Then
                        'Watch out !!!! be very careful with coding to a simple Index of the combo control
                        combo_Paddock.SelectedItem = item
                        Exit While
                    End If
                End While

            End If

            Dim product As IEnumerator = combo_Product.Items.GetEnumerator
            Dim _item As Object
            If CStr(GetSettingInteger(ApplicationTitle, "newSampleDetail", "TestTypeID", 0)) <> "" Then
                m_testTypeID = GetSettingInteger(ApplicationTitle, "newSampleDetail", "TestTypeID", 0)
                While product.MoveNext
                    _item = product.Current
                    If _item IsNot DBNull.Value Then
                        If _item.TestTypeID.ToString = m_testTypeID.ToString Then
                            'Watch out !!!! be very careful with coding to a simple Index of the combo control
                            combo_Product.SelectedItem = _item
                            Exit While
                        End If
                    End If
                End While

            End If

            If CStr(GetSettingInteger(ApplicationTitle, "newSampleDetail", "SeasonYear", 0)) <> "" Then

                Dim growing_Year As IEnumerator = combo_growingYear.Items.GetEnumerator
                Dim i_tem As Object
                While growing_Year.MoveNext
                    i_tem = growing_Year.Current
                    ' The year items are Integers, so the stored year compares directly.
                    If i_tem = GetSettingInteger(ApplicationTitle, "newSampleDetail", "SeasonYear", 0) Then
                        'Watch out !!!! be very careful with coding to a simple Index of the combo control
                        combo_growingYear.SelectedItem = i_tem
                        Exit While
                    End If
                End While
            End If

            If CStr(GetSettingInteger(ApplicationTitle, "newSampleDetail", "Season", 0)) <> "" Then

                Dim grow_season As IEnumerator = combo_growingSeason.Items.GetEnumerator
                Dim _sum As Object
                While grow_season.MoveNext
                    _sum = grow_season.Current
                    If _sum(0) IsNot DBNull.Value Then
                        If _sum(0) = GetSettingInteger(ApplicationTitle, "newSampleDetail", "Season", 0) Then
                            'Watch out !!!! be very careful with coding to a simple Index of the combo control
                            combo_growingSeason.SelectedItem = _sum
                            Exit While
                        End If
                    End If
                End While
            End If

            If GetSetting(ApplicationTitle, "newSampleDetail", "Evaluation", "") <> "" Then
                m_evaluationID = GetSettingInteger(ApplicationTitle, "newSampleDetail", "Evaluation", 0)
                ' Shows EvaluationName alone, without the bracketed part getEvaluation adds.
                text_Evaluation.Text = (From x In _smDB.Evaluations _
                       Where x.EvaluationID = m_evaluationID _
                       Select x.EvaluationName).FirstOrDefault
            End If

            ' GetSetting returns the "" default for a missing key, so a box stays empty when
            ' nothing was saved.
            text_DepthFrom.Text = GetSetting(ApplicationTitle, "newSampleDetail", "DepthFrom", "")
            text_DepthTo.Text = GetSetting(ApplicationTitle, "newSampleDetail", "DepthTo", "")
            text_Latitude.Text = GetSetting(ApplicationTitle, "newSampleDetail", "Latitude", "")
            text_Longitude.Text = GetSetting(ApplicationTitle, "newSampleDetail", "Longitude", "")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, which alone gets error text.
    ''' Controls checked before it are cleared, while those after it keep any text an earlier
    ''' attempt left. Each message appends DataUtil's lastError.
    ''' </summary>
    Private Function validateDetailSample() As Boolean
        Dim _valid As Boolean = True

        '--- Paddock ----
        If combo_Paddock.SelectedIndex < 0 Then
            error_detail.SetError(combo_Paddock, "Paddock is required." + ControlChars.NewLine + m_dataUtil.lastError)
            Return False
        End If
        error_detail.SetError(combo_Paddock, "")

        '--- BARCODE ---
        If text_Barcode.Text = "" Then
            error_detail.SetError(text_Barcode, "Barcode is required." + ControlChars.NewLine + m_dataUtil.lastError)
            Return False
        End If
        error_detail.SetError(text_Barcode, "")

        '--- SAMPLING DATE ---
        If date_SamplingDate.ValueObject Is Nothing Then
            error_detail.SetError(date_SamplingDate, "Sampling date is required." + ControlChars.NewLine + m_dataUtil.lastError)
            Return False
        End If
        error_detail.SetError(date_SamplingDate, "")

        '--- PRODUCT ---
        If combo_Product.SelectedValue = 0 Then
            error_detail.SetError(combo_Product, "Product is required." + ControlChars.NewLine + m_dataUtil.lastError)
            Return False
        End If
        error_detail.SetError(combo_Product, "")

        '--- Growing season ---
        If combo_growingSeason.SelectedIndex <= 0 Then
            error_detail.SetError(combo_growingSeason, "Growing season is required." + ControlChars.NewLine + m_dataUtil.lastError)
            Return False
        End If
        error_detail.SetError(combo_growingSeason, "")


        '--- Growing year---
        If combo_growingYear.SelectedIndex < 0 Then
            error_detail.SetError(combo_growingYear, "Growing year is required." + ControlChars.NewLine + m_dataUtil.lastError)
            Return False
        End If
        error_detail.SetError(combo_growingYear, "")

        ' Compared with Now() including the time of day.
        If date_SamplingDate.Value > Now() Then
            error_detail.SetError(date_SamplingDate, "Invalid Sampling Date." + ControlChars.NewLine + m_dataUtil.lastError)
            Return False
        End If
        error_detail.SetError(date_SamplingDate, "")

        '--- Depth From and Depth To are mandatory for sampleType = "soil" ONLY----
        If combo_Product.SelectedIndex >= 0 Then
            Dim testType As Linq.TestType
            testType = (From x In _smDB.TestTypes
                   Where x.TestTypeID = CInt(combo_Product.SelectedValue)).FirstOrDefault
            If testType IsNot Nothing Then
                If testType.Ref_SampleType.SampleTypeID = 1 Then
                    If text_DepthFrom.Text = "" Then
                        error_detail.SetError(text_DepthFrom, "Depth from is required." + ControlChars.NewLine + m_dataUtil.lastError)
                        Return False
                    End If
                    error_detail.SetError(text_DepthFrom, "")

                    If text_DepthTo.Text = "" Then
                        error_detail.SetError(text_DepthTo, "Depth to is required." + ControlChars.NewLine + m_dataUtil.lastError)
                        Return False
                    End If
                    error_detail.SetError(text_DepthTo, "")
                End If
            End If
        End If

        Return _valid


    End Function

    ''' <summary>
    ''' On OK with an explorer, the selected node's type decides what populateFarmPaddock loads.
    ''' DoEvents lets pending window messages run after the selector is disposed.
    ''' validateFarmPaddock runs even after Cancel, refreshing the error on the farm box, and its
    ''' result is not used here.
    ''' </summary>
    Private Sub button_FarmPaddockSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmPaddockSelect.Click
        Dim explorer As Data.Explorer = Nothing
        Dim ID As Long
        Dim result As DialogResult
        Dim frmTreeSel As New frmTreeSelection()

        result = frmTreeSel.ShowDialog()
        If result = DialogResult.OK Then
            explorer = frmTreeSel.SelectedExplorer()
            ID = frmTreeSel.SelectedID()
        End If
        frmTreeSel.Dispose()
        Application.DoEvents()

        ' if we have a Paddock or Farm or Organisation try again
        If (result = DialogResult.OK And explorer IsNot Nothing) Then
            Call Me.populateFarmPaddock(explorer, ID)
        End If

        validateFarmPaddock()

    End Sub


    ''' <summary>
    ''' Fails only when the record has no attached lab result, the paddock combo does not validate
    ''' and no paddock object is held. Any one of these lets it pass, and AndAlso stops at the first
    ''' that does.
    ''' </summary>
    Private Function validateFarmPaddock() As Boolean

        ' check that we actually are logging Mesos to some Farm or Paddock
        ' that is if the combos have any data displayed on them
        If Not m_labTestPreloggedUtil.AttachedLabResult AndAlso Not DataUtil.validateCombo(combo_Paddock, False) AndAlso m_paddock Is Nothing Then
            error_detail.SetError(text_Farm, "A Farm/Paddock must be selected.")
            Return False
        End If
        error_detail.SetError(text_Farm, "")

        Return True
    End Function

    ''' <summary>
    ''' Loads objects by node type. An organisation clears farm and paddock; a farm loads its
    ''' organisation; a paddock loads its farm and organisation and stores its name so that
    ''' populatePaddocks selects it. Nothing or any other type clears all three. Gaps are then
    ''' filled downward only when exactly one candidate exists: an organisation with a single farm
    ''' gets that farm, and that farm's single paddock becomes m_paddock. Two or more candidates
    ''' leave the level empty.
    ''' </summary>
    Private Sub populateFarmPaddock(ByVal explorer As Data.Explorer, ByVal ID As Long)

        If explorer Is Nothing Then
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = Nothing

        ElseIf TypeOf (explorer) Is Data.Organisation Then
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, ID)
            m_organisationID = ID
            m_organisationName = m_organisation.OrganisationName

        ElseIf TypeOf (explorer) Is Data.Farm Then
            m_paddock = Nothing
            m_farm = New Data.Farm
            m_farm.loadDetail(EditModes.Edit, ID)
            m_farmID = ID

            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, CLng(m_farm.OrganisationID))
            m_organisationID = m_farm.OrganisationID
            m_organisationName = m_organisation.OrganisationName
            m_farmName = m_farm.FarmName

        ElseIf TypeOf (explorer) Is Data.Paddock Then
            m_paddock = New Data.Paddock
            m_paddock.loadDetail(EditModes.Edit, ID)
            m_farm = New Data.Farm
            m_farm.loadDetail(EditModes.Edit, m_paddock.FarmID)
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, CLng(m_farm.OrganisationID))
            m_farmID = m_paddock.FarmID
            m_organisationID = m_farm.OrganisationID
            m_farmName = m_farm.FarmName
            m_organisationName = m_organisation.OrganisationName
            m_paddockName = m_paddock.PaddockName
        Else
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = Nothing

        End If

        ' hook up the Organisation, Farm, Paddock and Season Year
        If m_organisation Is Nothing Then
            Dim dtb As DataTable = m_dataUtil.getData("Organisation", "")
            ' Only a single-row result is adopted as the organisation.
            If dtb.Rows.Count = 1 Then
                m_organisation = New Data.Organisation
                m_organisation.loadDetail(EditModes.Edit, CLng(dtb.Rows(0).Item("OrganisationID")))
                m_organisationID = CInt(dtb.Rows(0).Item("OrganisationID"))
            End If
        End If

        If Not m_organisation Is Nothing And m_farm Is Nothing Then
            Dim dtb As DataTable = m_dataUtil.getData("Farm", "OrganisationID", m_organisation.ID)
            If dtb.Rows.Count = 1 Then
                m_farm = New Data.Farm
                m_farm.loadDetail(EditModes.Edit, CLng(dtb.Rows(0).Item("FarmID")))
                m_farmID = CInt(dtb.Rows(0).Item("FarmID"))
                m_farmName = m_farm.FarmName
            End If
        End If

        ' The single-paddock fallback sets m_paddock but not m_paddockName, so the combo selection
        ' still follows the last stored name.
        If Not m_farm Is Nothing And m_paddock Is Nothing Then
            Dim dtb As DataTable = m_dataUtil.getData("Paddock", "FarmID", m_farm.ID)
            If dtb.Rows.Count = 1 Then
                m_paddock = New Data.Paddock
                m_paddock.loadDetail(EditModes.Edit, CLng(dtb.Rows(0).Item("PaddockID")))
            End If
        End If

        Call Me.displayDetailFarmPaddock()

    End Sub

    ''' <summary>
    ''' Shows the held organisation and farm names, or blanks when they are missing, and rebuilds
    ''' the paddock list for m_farmID. m_farmID keeps its earlier value when the farm object is
    ''' cleared.
    ''' </summary>
    Private Sub displayDetailFarmPaddock()

        If m_organisation Is Nothing Then
            text_Organisation.Text = ""
        Else
            text_Organisation.Text = m_organisation.OrganisationName
        End If

        If m_farm Is Nothing Then
            text_Farm.Text = ""
        Else
            text_Farm.Text = m_farm.FarmName
        End If

        Call Me.populatePaddocks()

    End Sub

    Private Sub button_FarmPaddockAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmPaddockAdd.Click
        ' Opens the paddock detail form in Add mode for the current farm through the explorer. The
        ' list is reloaded afterwards so the new paddock appears; selection still goes by
        ' m_paddockName, so the new paddock is selected only if it has that name.
        Dim explorer As Data.Explorer = New Data.Paddock(Data.Paddock.KeyCols.FarmID, m_farmID)
        Dim form As Form
        form = explorer.formDetail(EditModes.Add, m_farmID)
        ' have to do a 'ShowDialog' because the root 'getFormDetail' call mechanism is so cobbled up
        If form IsNot Nothing Then
            form.ShowDialog()

            ' changes will have taken place at a lower level
            Call form.Close()
            Call form.Dispose()
        End If
        Call populatePaddocks()

    End Sub

End Class
