' Declares the state and control fields of a Windows Forms form, and releases its component
' container when the form is disposed. The fields fall into three groups: domain objects typed
' from SoilMate.Data, nullable identifiers, and controls from WinForms, DevComponents DotNetBar
' and C1. Many controls are declared WithEvents, so handlers can bind to them with Handles
' clauses. Disposal follows the standard Dispose(Boolean) pattern of Windows Forms.
Imports SoilMate.Data
Imports SoilMate.Common.Util
Imports SoilMate.Data.DatumUtil
Imports SoilMate.Common.Util.ApplicationUtil
Imports SoilMate.Data.LabTestUtil
Imports SoilMate.Data.PurchaseOrderUtil


Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    Private m_labTestPreloggedUtil As LabTest.LabTestPreloggedUtil


    Private m_organisation As Data.Organisation
    Private m_farm As Data.Farm
    Private m_paddock As Data.Paddock
    Private m_managementZone As Data.ManagementZone
    Private m_paddockSection As Data.PaddockSection
    Private m_seasonID As Data.Seasons
    ''' <summary>
    ''' m_year is a plain Integer, so it holds 0 rather than Nothing until it is assigned.
    ''' </summary>
    Private m_year As Integer

    Private m_evaluation As Evaluation

    Private m_location As Location
    Private m_locationSoilID As Integer

    Private m_lastError As String

    Private text_PaddockSection As System.Windows.Forms.TextBox
    Private text_GrowingSeasonSeason As System.Windows.Forms.TextBox

    Private m_gap As Double
    Private m_lastPO As String
    Private m_lastLabID As Integer
    Private m_lastTestTypeID As Integer

    ''' <summary>
    ''' This field is Nullable, so Nothing can mark an absent paddock separately from an ID of 0.
    ''' The same holds for m_sampleTypeID and m_LabID.
    ''' </summary>
    Private m_PaddockID As Long?
    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem
    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double

    Private m_sampleTypeID As Integer?

    Private m_PO As Data.PurchaseOrder
    Private m_POItem As Data.PurchaseOrder.PurchaseOrderItem

    Private m_GrainData As GrainNData
    Private m_CotNData As CotNData
    Private m_SugarData As SugarcaneData

    Private m_LabID As Integer?
    Private label_LatitudeGPS As Object
    Private _cs As C1.Win.C1FlexGrid.CellStyle
    Private m_currentRow As Integer
    Private m_tip As String

#Region "COMPONENT FIELDS"

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents btnXDelete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXNewPO As DevComponents.DotNetBar.ButtonX

    Private WithEvents btnSOFOnly As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents c1Command1 As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdSave As C1.Win.C1Command.C1Command

    Friend WithEvents chkFav As System.Windows.Forms.CheckBox
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents c1LblMsg As C1.Win.C1Input.C1Label
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents btnAddPO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSavePO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDeletePO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrintPO As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnSOF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSOFSIF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblFilterText As DevComponents.DotNetBar.LabelItem
    Friend WithEvents biClose As DevComponents.DotNetBar.ButtonItem
#End Region

    ''' <summary>
    ''' This is the container of components that need disposal. It can stay Nothing, which Dispose
    ''' checks before using it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, where disposing is True. On
        ' the finalizer path they may already have been finalized, so they are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This call runs whatever the disposing flag is, so the Form base class always frees its
        ' own resources, such as the window handle. For example, Dispose(False) skips the
        ' components but still reaches this line.
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboLaboratory As System.Windows.Forms.ComboBox
    Friend WithEvents txtPurchaseOrderNo As System.Windows.Forms.TextBox
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

End Class
