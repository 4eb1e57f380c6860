' Holds the form's state as fields: the chosen organisation, farm, paddock, zone, section, season,
' evaluation and location with their IDs, GPS datum, grid and format choices with coordinates, a
' sample type, the purchase order and its item, crop model data objects, a grid cell style and
' four temporary text values.
Imports C1.Win.C1FlexGrid
Imports System.Data.Linq.SqlClient
Imports SoilMate.Linq
Imports System.Data.SqlTypes
Imports SoilMate.Data
Imports System.Data.Common
Imports C1.C1Excel
Imports System.Data.Linq
Imports SoilMate.EvaluationModel

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A class-level Dim is Private, like the other fields, and being Object it carries no
    ''' compile-time type.
    ''' </summary>
    Dim label_LatitudeGPS As Object

    Private m_labTestPreloggedUtil As SoilMate.LabTest.LabTestPreloggedUtil

    Private m_organisation As Data.Organisation
    Private m_farm As Data.Farm
    Private m_paddock As Data.Paddock
    Private m_managementZone As Data.ManagementZone
    Private m_paddockSection As Data.PaddockSection
    Private m_seasonID As Data.Seasons
    Private m_year As Integer
    Private m_evaluation As Data.Evaluation
    Private m_location As Data.Location
    Private m_locationSoilID As Integer
    Private m_locationID As Integer
    ''' <summary>
    ''' Nullable, so it can be Nothing as well as an ID, and it starts as Nothing.
    ''' </summary>
    Private m_evalModelID As Integer?
    Private m_lastError As String
    Private text_PaddockSection As TextBox
    Private text_GrowingSeasonSeason As TextBox
    Private m_gap As Double
    Private m_lastPO As String
    Private m_lastLabID As Integer
    Private m_lastTestTypeID As Integer
    Private m_PaddockID As Long?

    '''' GPS
    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem
    ''' <summary>
    ''' Both coordinates start at zero until assigned.
    ''' </summary>
    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double

    '' Sample Type
    Private m_sampleTypeID As Integer?

    Private m_PO As Data.PurchaseOrder
    Private m_POItem As Data.PurchaseOrder.PurchaseOrderItem
    Private m_GrainData As GrainNData
    Private m_CotNData As CotNData
    Private m_SugarData As SugarcaneData
    Private m_WABAcreGrain As EvaluationModelWABAcreGrain
    Private m_WABAcrePasture As EvaluationModelWABAcrePasture


    ''' <summary>
    ''' A C1FlexGrid cell style that stays Nothing until one is assigned.
    ''' </summary>
    Private _cs As CellStyle
    '' To store temp values of NTE, NTE Low, NTE High, HI
    Private m_tmpNTE As String
    Private m_tmpNTELow As String
    Private m_tmpNTEHigh As String
    Private m_tmpHI As String
End Class
