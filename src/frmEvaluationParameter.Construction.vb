' Sets up a form for editing evaluation parameters. The constructors take an evaluation model ID,
' an evaluation ID and a prelogged lab test helper, and load the test's location and location soil
' ID. An optional paddock also supplies the paddock, farm and trading name IDs, with the trading
' name looked up through the farm's organisation. On load, the model ID decides which tabs are
' visible, and then displayDetails fills the form.
Imports SoilMate.Linq

Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data context built from the global connection string; the paddock constructor uses it to
    ''' find the farm's organisation.
    ''' </summary>
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)
    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal EvaluationModelID As Integer, ByVal EvaluationID As Integer, ByVal myLabTestPreloggedUtil As LabTest.LabTestPreloggedUtil)
        InitializeComponent()
        m_evalModelID = EvaluationModelID
        m_location = New Data.Location
        If myLabTestPreloggedUtil.LabTestPrelogged IsNot Nothing Then
            If myLabTestPreloggedUtil.LabTestPrelogged.LocationID.HasValue Then
                m_location.loadDetail(Data.EditModes.Edit, myLabTestPreloggedUtil.LabTestPrelogged.LocationID.Value)
                ' LocationSoilID.Value is read only when LocationID has a value, so both must be
                ' set together.
                m_locationSoilID = myLabTestPreloggedUtil.LabTestPrelogged.LocationSoilID.Value
            End If
        End If
        m_labTestPreloggedUtil = myLabTestPreloggedUtil
        Me.m_evaluationID = EvaluationID
    End Sub

    Public Sub New(ByVal EvaluationModelID As Integer, ByVal EvaluationID As Integer, ByVal myLabTestPreloggedUtil As LabTest.LabTestPreloggedUtil, ByVal myPaddock As Data.Paddock)
        InitializeComponent()
        m_evalModelID = EvaluationModelID
        m_location = New Data.Location
        ' Unlike the first constructor, this one reads LabTestPrelogged without checking it for
        ' Nothing, so the helper must already hold a prelogged test.
        If myLabTestPreloggedUtil.LabTestPrelogged.LocationID.HasValue Then
            m_location.loadDetail(Data.EditModes.Edit, myLabTestPreloggedUtil.LabTestPrelogged.LocationID.Value)
            m_locationSoilID = myLabTestPreloggedUtil.LabTestPrelogged.LocationSoilID.Value
        End If
        m_labTestPreloggedUtil = myLabTestPreloggedUtil
        Me.m_evaluationID = EvaluationID

        If myPaddock IsNot Nothing Then
            m_paddockID = myPaddock.ID
            m_farmID = CInt(myPaddock.FarmID)
            ' FirstOrDefault gives the type's default when no farm matches m_farmID.
            m_tradingNameID = (From x In _smDB.Farms
                                Where x.FarmID = m_farmID
                                Select x.Organisation.OrganisationID).FirstOrDefault
        End If
    End Sub

#Region "Text Boxes"


    Private Sub frmEvaluationParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any other model ID leaves the tabs as the designer set them.
        If m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNGrain Then
            TabItem_Grain.Visible = True
            TabItem_Model.Visible = True
            TabItem_Cotton.Visible = False
            tabItem_Sugar.Visible = False
        ElseIf m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNCotton Then
            TabItem_Grain.Visible = False
            TabItem_Model.Visible = True
            group_PastPaddockCrop.Visible = False
            TabItem_Cotton.Visible = True
            tabItem_Sugar.Visible = False
        ElseIf m_evalModelID = Recommendation.EvalModels.SoilMate_Sugarcane Then
            TabItem_Grain.Visible = False
            TabItem_Model.Visible = False
            TabItem_Cotton.Visible = False
            tabItem_Sugar.Visible = True
        End If

        ' Runs after the tab visibility is set, whatever the model ID is.
        displayDetails()

    End Sub

#End Region

End Class
