' Declares the private state and the designer control fields of a Windows form for pre-logged lab
' tests. The state includes a LINQ data context, entity references for an organisation, farm,
' paddock, management zone, paddock section, season, evaluation and location, remembered purchase
' order, lab and test type values, and GPS settings. The controls include past paddock crop and
' manure pickers, evaluation and location selectors, two flex grids and result ordering buttons.
Imports SoilMate.Data
Imports SoilMate.Common
Imports SoilMate.Validation

Imports System.Data.Linq.SqlClient

Imports C1.Win.C1FlexGrid

Imports SoilMate.Paddock

Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

#Region "Private Members"

    ''' <summary>
    ''' Built during field initialisation, before any constructor body runs, from the global
    ''' connection string, so g_connectionString must already hold a usable value when the form is
    ''' instantiated. Each form instance gets its own context.
    ''' </summary>
    Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
    Private m_labTestPreloggedUtil As LabTest.LabTestPreloggedUtil
    ''' <summary>
    ''' A Visual Basic array bound of 9 gives ten slots, indices 0 through 9, and each slot is
    ''' Nothing until assigned.
    ''' </summary>
    Private m_labTestPreloggedChild(9) As LabTest.LabTestPreloggedChild

    ''' <summary>
    ''' These entity references start as Nothing, so code reading them must allow for no selection
    ''' having been made yet.
    ''' </summary>
    Private m_organisation As SoilMate.Data.Organisation
    Private m_farm As SoilMate.Data.Farm
    Private m_paddock As SoilMate.Data.Paddock
    Private m_managementZone As SoilMate.Data.ManagementZone
    Private m_paddockSection As SoilMate.Data.PaddockSection
    ''' <summary>
    ''' Despite its name, this field holds a Seasons entity, not a numeric key.
    ''' </summary>
    Private m_seasonID As SoilMate.Data.Seasons
    ''' <summary>
    ''' Starts at 0 until a year is assigned.
    ''' </summary>
    Private m_year As Integer
    Private m_evaluation As SoilMate.Data.Evaluation
    Private m_location As SoilMate.Data.Location
    ''' <summary>
    ''' Holds an integer key rather than an entity, and it reads 0 until set.
    ''' </summary>
    Private m_locationSoilID As Integer
    Private m_lastError As String

    ''' <summary>
    ''' Neither this field nor the next is declared WithEvents, so Handles clauses cannot bind to
    ''' them, unlike the designer controls below.
    ''' </summary>
    Private text_PaddockSection As TextBox
    Private text_GrowingSeasonSeason As TextBox
    ''' <summary>
    ''' Starts at 0.0 until assigned.
    ''' </summary>
    Private m_gap As Double

    ''' <summary>
    ''' Created once per form instance, at the same time as the data context.
    ''' </summary>
    Private m_dataUtil As New SoilMate.Data.DataUtil

    ''' <summary>
    ''' These remembered values start as Nothing, 0 and 0, so a 0 here can mean that nothing has
    ''' been stored yet.
    ''' </summary>
    Private m_lastPO As String
    Private m_lastLabID As Integer
    Private m_lastTestTypeID As Integer

    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem
    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Private m_GPSCoords As Boolean

    ''' <summary>
    ''' Both coordinates default to 0.0, which is itself a valid latitude and longitude, so a zero
    ''' here does not show that nothing was set.
    ''' </summary>
    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double
#End Region

#Region " Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents on the designer controls lets handler methods attach to their events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents text_Description As System.Windows.Forms.TextBox
    Friend WithEvents label_Description As System.Windows.Forms.Label
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_Ok As System.Windows.Forms.Button
    Friend WithEvents text_Barcode As System.Windows.Forms.TextBox
    Friend WithEvents label_Barcode As System.Windows.Forms.Label
    Friend WithEvents combo_PUm1PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm1PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents group_PastPaddockCrop As System.Windows.Forms.GroupBox
    Friend WithEvents combo_PUm2PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm3PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm2PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents label_PUm3PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm3ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm2ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm1ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm4ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents group_Manure As System.Windows.Forms.GroupBox
    Friend WithEvents label_PUm4ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents label_PUm3ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents label_PUm2ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents label_PUm1ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm4ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm3ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm2ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm1ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents label_ManureType As System.Windows.Forms.Label
    Friend WithEvents label_ManureApplication As System.Windows.Forms.Label
    Friend WithEvents button_EvaluationSelect As System.Windows.Forms.Button
    Friend WithEvents group_Evaluation As System.Windows.Forms.GroupBox
    Friend WithEvents label_Location As System.Windows.Forms.Label
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents combo_PaddockSection As System.Windows.Forms.ComboBox
    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Paddock As System.Windows.Forms.TextBox
    Friend WithEvents label_Paddock As System.Windows.Forms.Label
    Friend WithEvents text_Evaluation As System.Windows.Forms.TextBox
    Friend WithEvents label_Evaluation As System.Windows.Forms.Label
    Friend WithEvents label_GrowingSeason As System.Windows.Forms.Label
    Friend WithEvents label_PaddockSection As System.Windows.Forms.Label
    ''' <summary>
    ''' An ErrorProvider shows an error icon and message next to whichever control it is given,
    ''' which is how field-level validation problems can be shown on this form.
    ''' </summary>
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents text_GrowingSeasonYear As System.Windows.Forms.TextBox
    Friend WithEvents combo_GrowingSeasonSeason As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Both grids use the ComponentOne C1FlexGrid type, named here in full even though its
    ''' namespace is also imported above.
    ''' </summary>
    Friend WithEvents grid_AdvancedLabTestResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_AdvancedLabTests As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents button_LabResultUp As System.Windows.Forms.Button
    Friend WithEvents button_LabResultRemove As System.Windows.Forms.Button
    Friend WithEvents button_LabResultAdd As System.Windows.Forms.Button
    Friend WithEvents button_LabResultDown As System.Windows.Forms.Button
    Friend WithEvents label_Associate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents label_SoilType As System.Windows.Forms.Label
    Friend WithEvents text_Location As System.Windows.Forms.TextBox
    Friend WithEvents button_LocationSelect As System.Windows.Forms.Button
    Friend WithEvents combo_LocationSoil As System.Windows.Forms.ComboBox
    Friend WithEvents group_FarmPaddock As System.Windows.Forms.GroupBox
    Friend WithEvents button_FarmPaddockAdd As System.Windows.Forms.Button
    Friend WithEvents button_FarmPaddockSelect As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents text_PUm1ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm2ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm3ManureRate As System.Windows.Forms.TextBox
#End Region

End Class
