' Declares the state of a Windows Forms form: its controls, SoilMate data objects, GPS settings
' and coordinates, and various numeric and text fields, with no logic of its own.
Imports ActiveReports3
Imports DevComponents.DotNetBar
Imports ExceptionHandler
Imports GpsToolsNET
Imports SoilMate.Business
Imports System.Data.SqlClient
Imports SoilMate.Data

Partial Public Class frmPurchaseOrderDetail1
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Controls declared WithEvents can have handlers bound to their events through Handles clauses,
  ''' and assigning a new instance to the field moves those bindings to it.
  ''' </summary>
  Friend WithEvents cboSurfaceBarcode As System.Windows.Forms.ComboBox
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents cboSeason As System.Windows.Forms.ComboBox
  Friend WithEvents txtSeasonYear As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  ''' <summary>
  ''' This is a C1Combo rather than a standard ComboBox, so its members differ from those of
  ''' cboSeason.
  ''' </summary>
  Friend WithEvents cboEvaluation As C1.Win.C1List.C1Combo
  Friend WithEvents btnXCancel As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnXSaveAddNew As DevComponents.DotNetBar.ButtonX
  Friend WithEvents btnSOFOnly As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents grpbPaddock As System.Windows.Forms.GroupBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  ''' <summary>
  ''' Declared as Object, so any member use needs a cast or late binding.
  ''' </summary>
  Private label_LatitudeGPS As Object
  Private components As System.ComponentModel.IContainer
  Private m_labTestPreloggedUtil As SoilMate.LabTest.LabTestPreloggedUtil
  Private m_organisation As SoilMate.Data.Organisation
  Private m_farm As SoilMate.Data.Farm
  Private m_paddock As SoilMate.Data.Paddock
  Private m_managementZone As SoilMate.Data.ManagementZone
  Private m_paddockSection As SoilMate.Data.PaddockSection
  Private m_seasonID As SoilMate.Data.Seasons
  ''' <summary>
  ''' Plain numeric fields like this hold zero until assigned.
  ''' </summary>
  Private m_year As Integer
  Private m_evaluation As SoilMate.Data.Evaluation
  Private m_location As SoilMate.Data.Location
  Private m_locationSoilID As Integer
  Private m_lastError As String
  Private text_PaddockSection As System.Windows.Forms.TextBox
  Private text_GrowingSeasonSeason As System.Windows.Forms.TextBox
  Private m_gap As Double
  Private m_lastPO As String
  Private m_lastLabID As Integer
  Private m_lastTestTypeID As Integer
  ''' <summary>
  ''' Nullable, so Nothing can mean no value as distinct from zero, and reading Value while empty
  ''' throws InvalidOperationException.
  ''' </summary>
  Private m_PaddockID As Long?
  Private m_GPSDatumItem As GPSDatumItem
  Private m_GPSGridItem As GPSGridItem
  Private m_GPSFormatItem As GPSFormatItem
  Private m_latitudeGPS As Double
  Private m_longitudeGPS As Double
  ''' <summary>
  ''' The same nullable rule applies here.
  ''' </summary>
  Private m_sampleTypeID As Integer?
  Private m_PO As SoilMate.Data.PurchaseOrder
  Private m_POItem As SoilMate.Data.PurchaseOrder.PurchaseOrderItem
  Private m_GrainData As SoilMate.Data.GrainNData
  Private m_CotNData As SoilMate.Data.CotNData
  Private m_SugarData As SoilMate.Data.SugarcaneData
End Class
