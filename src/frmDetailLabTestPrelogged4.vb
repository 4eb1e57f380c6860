' Declares the extra controls and private state for one part of a Windows Forms form class: the
' organisation-to-paddock-section hierarchy, season and year, evaluation, location, GPS settings,
' last purchase order values and crop data objects. No methods appear here, so these fields are
' shared with the other parts of the partial class that read and write them.
Imports SoilMate.Linq
Imports SoilMate.Data
Imports SoilMate.LabTest
Imports SoilMate.Util
Imports SoilMate.BarcodeUtil
Imports SoilMate.PrintOutSOFUtil

Imports System.Data.SqlClient

Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1List
Imports C1.Win.C1Spell

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid



Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboSurfaceBarcode As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboSeason As System.Windows.Forms.ComboBox
    Friend WithEvents txtSeasonYear As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This combo and list come from the ComponentOne C1List library rather than standard WinForms,
    ''' so their API differs from the ComboBox fields above.
    ''' </summary>
    Friend WithEvents cboEvaluation As C1.Win.C1List.C1Combo
    Friend WithEvents c1LEval As C1.Win.C1List.C1List

    Dim m_labTestPreloggedUtil As LabTestPreloggedUtil

    Dim m_organisation As Data.Organisation
    Dim m_farm As Data.Farm
    Dim m_paddock As Data.Paddock
    Dim m_managementZone As Data.ManagementZone
    Dim m_paddockSection As Data.PaddockSection
    Dim m_seasonID As Seasons
    Dim m_year As Integer
    Dim m_evaluation As Data.Evaluation
    Dim m_location As Data.Location
    Dim m_locationSoilID As Integer
    Dim m_lastError As String

    Dim text_PaddockSection As TextBox
    Dim text_GrowingSeasonSeason As TextBox

    Dim m_gap As Double

    Dim m_lastPO As String
    Dim m_lastLabID As Integer
    Dim m_lastTestTypeID As Integer

    ''' <summary>
    ''' Nullable, so HasValue must be checked before reading Value; Nothing means no paddock ID is
    ''' set.
    ''' </summary>
    Dim m_PaddockID As Nullable(Of Long)

    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem

    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double

    ''' <summary>
    ''' Same Nullable rule: Nothing stands for no sample type.
    ''' </summary>
    Dim m_sampleTypeID As Nullable(Of Integer)

    Dim m_PO As Data.PurchaseOrder
    Dim m_POItem As Data.PurchaseOrder.PurchaseOrderItem
    Dim m_GrainData As GrainNData
    Dim m_CotNData As CotNData
    Dim m_SugarData As SugarcaneData

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Typed Object, so any member used on it is resolved late, at run time.
    ''' </summary>
    Private label_LatitudeGPS As Object

#End Region

End Class
