' Sets up the evaluation-parameter form for one evaluation and shows only the tabs that fit its
' evaluation model. The constructor stores the model and evaluation IDs and the prelogged lab
' test, and derives location, paddock, farm and organisation IDs from its arguments. On load,
' model-specific combos and past paddock details are filled before displayDetails runs. The cotton
' combos try to restore the user's saved choices and fall back to loading with no saved value.
Imports System.Windows.Forms
Imports SoilMate.LabTest

Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

#Region "class level variables"
    Private m_dataUtil As New Data.DataUtil

#End Region

#Region "public values"
#End Region

#Region "Constructor"
    Public Sub New(ByVal EvaluationModelID As Integer, ByVal EvaluationID As Integer, ByVal myLabTestPreloggedUtil As LabTestPreloggedUtil, ByVal myPaddock As Data.Paddock)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_evalModelID = EvaluationModelID
        m_location = New Data.Location
        ' Location and soil IDs are loaded only when the prelogged test carries a location;
        ' otherwise m_location stays a new, unloaded Location.
        If myLabTestPreloggedUtil.LabTestPrelogged.LocationID.HasValue = True Then
            m_location.loadDetail(Data.EditModes.Edit, myLabTestPreloggedUtil.LabTestPrelogged.LocationID.Value)
            m_locationSoilID = myLabTestPreloggedUtil.LabTestPrelogged.LocationSoilID.Value
        End If
        m_labTestPreloggedUtil = myLabTestPreloggedUtil
        m_evaluationID = EvaluationID
        ' With no paddock, the paddock, farm and trading-name IDs are not assigned here.
        If Not myPaddock Is Nothing Then
            m_paddockID = myPaddock.ID
            m_farmID = CInt(myPaddock.FarmID)
            ' FirstOrDefault returns the default value instead of throwing when no farm matches
            ' m_farmID.
            m_tradingNameID = (From x In _smDB.Farms Where x.FarmID = m_farmID Select x.Organisation.OrganisationID).FirstOrDefault
        End If
    End Sub
#End Region

#Region "form load"
    Private Sub frmEvaluationParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Model IDs matching no branch leave tab visibility as designed and skip combo loading,
        ' but displayDetails still runs for them.
        If m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNGrain Then
            TabItem_Grain.Visible = True
            TabItem_Model.Visible = True
            TabItem_Cotton.Visible = False
            tabItem_Sugar.Visible = False

            loadGrowthStages()
            displayPastPaddockDetails()
        ElseIf m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNCotton Then
            TabItem_Grain.Visible = False
            TabItem_Model.Visible = True
            group_PastPaddockCrop.Visible = False
            TabItem_Cotton.Visible = True
            tabItem_Sugar.Visible = False

            loadCottonCombos()
            displayPastPaddockDetails()
        ElseIf m_evalModelID = Recommendation.EvalModels.SoilMate_Sugarcane Then
            TabItem_Grain.Visible = False
            TabItem_Model.Visible = False
            TabItem_Cotton.Visible = False
            tabItem_Sugar.Visible = True

            loadSugarcaneCombos()

        End If

        displayDetails()
    End Sub
#End Region

#Region "loadCottonCombos"
    Private Sub loadCottonCombos()
        'Region
        Try
            ' GetSetting returns the stored choice for this key, or the empty default. If loading
            ' with that value throws, the catch loads the same list again with Nothing as the
            ' saved value.
            LoadCombo(combo_RegionClimate, "Ref_Climate", GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_RegionClimate", ""), "ClimateID")
        Catch ex As Exception
            LoadCombo(combo_RegionClimate, "Ref_Climate", Nothing, "ClimateID")
        End Try

        'Production type
        Try
            LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_ProductionType", ""))
        Catch ex As Exception
            LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", Nothing)
        End Try

        'Previous crop factor
        Try
            ' The list is filtered by production type using the saved production-type setting.
            ' With no saved setting, CLng("") throws, so the catch loads the list filtered to
            ' production type 1 with no saved selection.
            LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_PreviousCropFactor", ""), "Cotton_ProductionTypeID", CLng(GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_ProductionType", "")), "Cotton_PreviousCrop_FactorID", "Description")
        Catch ex As Exception
            LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", Nothing, "Cotton_ProductionTypeID", 1L, "Cotton_PreviousCrop_FactorID", "Description")
        End Try

        'Soil structure factor
        Try
            LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_SoilStructureFactor", ""))
        Catch ex As Exception
            LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", Nothing)
        End Try

        'Soil Type factor
        Try
            LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_SoilTypeFactor", ""))
        Catch ex As Exception
            LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", Nothing)
        End Try
    End Sub
#End Region


End Class
