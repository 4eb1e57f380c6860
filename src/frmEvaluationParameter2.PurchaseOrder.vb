' Links the evaluation parameter form to one purchase order item and carries optional mill
' by-product application rates and year. The constructor stores the model, evaluation and item
' before any other code reads them, and one data context built from the shared connection string
' lives as long as the form.
Imports SoilMate.Data.PurchaseOrder

Imports SoilMate.Data
Imports SoilMate.Data.Librarys
Imports SoilMate.Entity.PurchaseOrder

Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

    Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)

    Private dsEvaluationParameter As DataSet

    Public Property MillByProductAppRateN As Double?
    Public Property MillByProductAppRatePK As Double?
    Public Property MillByProductApYear As Integer?

    Public Property POItem As PurchaseOrderItem
        Get
            Return mPOItem
        End Get
        Set(ByVal value As PurchaseOrderItem)
            mPOItem = value
        End Set
    End Property

    Public Property TradingNameID As Integer?
        Get
            Return m_tradingNameID
        End Get
        Set(ByVal value As Integer?)
            ' Assigning Nothing throws InvalidOperationException, because .Value is read from an
            ' empty nullable.
            m_tradingNameID = value.Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent runs first, so the designer controls exist before the fields are set.
    ''' </summary>
    Public Sub New(ByVal EvaluationModelID As Integer, ByVal EvaluationID As Integer, ByVal pPOItem As PurchaseOrderItem)
        InitializeComponent()
        m_evalModelID = EvaluationModelID
        m_location = New Data.Location
        m_evaluationID = EvaluationID
        mPOItem = pPOItem
    End Sub

End Class
