' Holds the private state of a Windows Forms form declared as a partial class: a prelogged
' lab-test helper, the chosen organisation, farm, paddock and related records, season and year,
' recent entry values, and GPS datum, grid, format and coordinates.
Imports GpsToolsNET

Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private m_labTestPreloggedUtil As LabTest.LabTestPreloggedUtil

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
    Private m_associatedProfileDefaultRowCount As Integer = 4
    Private m_lastError As String
    Private text_PaddockSection As TextBox
    Private text_GrowingSeasonSeason As TextBox
    Private m_gap As Double
    Private m_lastPO As String
    Private m_lastLabID As Integer
    Private m_lastTestTypeID As Integer
    ''' <summary>
    ''' Nothing means no paddock ID is held, so check HasValue before reading Value.
    ''' </summary>
    Private m_PaddockID As System.Nullable(Of Long)
    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem
    ''' <summary>
    ''' Both coordinates start at 0, which is also a valid position, so a zero value alone does not
    ''' show that no coordinate was set.
    ''' </summary>
    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double

    ''' <summary>
    ''' Nothing means no sample type is selected.
    ''' </summary>
    Private m_sampleTypeID As System.Nullable(Of Integer)

End Class
