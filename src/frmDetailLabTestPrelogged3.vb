' A partial Windows Forms class that holds working state for one screen: selected organisation,
' farm, paddock, zone, section, season, evaluation and location records, plus GPS datum, grid and
' format choices and coordinates. It also keeps the last purchase order text and lab and test type
' IDs, grid column positions, and designer-created controls. Its only logic is a helper that pulls
' an integer ID from inside square brackets in a row's text, and a Dispose override that releases
' the designer component container.
#Region " Imports "
Imports C1.Win.C1Excel
Imports SoilMate.LabTest
Imports SoilMate.Data
Imports SoilMate.Linq
Imports SoilMate.Application
Imports SoilMate.Subset
Imports WABroadacre
Imports WABroadacre.Linq
Imports DevComponents.DotNetBar
Imports SoilMate.ReportHelper
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List

#End Region
Partial Public Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

#Region "Local Vars"


    Private m_labTestPreloggedUtil As SoilMate.LabTest.LabTestPreloggedUtil
    Private m_labTestPreloggedChild() As SoilMate.LabTest.LabTestPreloggedUtil
    Private m_organisation As SoilMate.Data.Organisation
    Private m_farm As SoilMate.Data.Farm
    Private m_paddock As SoilMate.Data.Paddock
    Private m_managementZone As SoilMate.Data.ManagementZone
    Private m_paddockSection As SoilMate.Data.PaddockSection
    Private m_seasonID As SoilMate.Data.Seasons
    Private m_year As Integer
    Private m_evaluation As SoilMate.Data.Evaluation
    Private m_location As SoilMate.Data.Location
    Private m_locationSoilID As Integer
    Private m_lastError As String

    Private text_PaddockSection As TextBox
    Private text_GrowingSeasonSeason As TextBox
    Private m_gap As Double
    Private m_lastPO As String
    Private m_lastLabID As Integer
    Private m_lastTestTypeID As Integer

    ''' <summary>
    ''' Nullable, so having no paddock chosen stays distinct from an ID of zero.
    ''' </summary>
    Private m_PaddockID As Nullable(Of Long)

    'GPS Vars
    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem
    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double

    Private m_sampleTypeID As Nullable(Of Integer)

#End Region

    Friend WithEvents btnAddMore As System.Windows.Forms.Button
    Friend WithEvents btnDeleteSelected As System.Windows.Forms.Button
    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgButtonSaveChanges As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgButtonDelete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgPrinting As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents grdSamples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ebgButtonSaveChanges1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgButtonClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgButtonSaveDraft As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents chkFavorites As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Fixed column positions used to index grid cells, so they must match the column order the
    ''' grid is built with.
    ''' </summary>
    Private Const BARCODE_COL As Integer = 10
    Private Const PRODUCT_COL As Integer = 14
    Private Const TRADINGNAME_COL As Integer = 2
    Private Const FARM_COL As Integer = 3
    Private Const PADDOCK_COL As Integer = 4
    Private Const SELECTED_COL As Integer = 1

    ''' <summary>
    ''' Returns the text between the first "[" and the final character as an Integer, assuming the
    ''' row ends with "]". For "North [42]", IndexOf("[") is 6 and Length is 10, so the substring
    ''' starts at 7 and runs 10-6-2 = 2 characters, giving "42", which becomes 42. Empty input
    ''' returns Nothing.
    ''' </summary>
    Private Function getEvalIDFromRow(ByVal rowString As String) As Nullable(Of Integer)
        getEvalIDFromRow = Nothing
        Dim evalIDStr As String = ""
        Dim evalID As Nullable(Of Integer)

        If rowString <> "" Then
            If rowString.Length > 0 Then

                ' With no "[", IndexOf gives -1, so the substring starts at 0 and drops only the
                ' last character. The result then converts only if that text is numeric.
                evalIDStr = rowString.Substring(rowString.IndexOf("[") + 1, rowString.Length - rowString.IndexOf("[") - 2)

                ' An empty pair "[]" gives a zero-length substring, so the function returns
                ' Nothing instead of converting.
                If evalIDStr <> "" Then
                    ' CType throws InvalidCastException on non-numeric text such as "[abc]".
                    evalID = CType(evalIDStr, Integer)
                    getEvalIDFromRow = evalID
                End If
            End If
        End If

    End Function

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing if the designer created no components, so the check avoids
            ' a null dereference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is True, so the base form always releases its own handle
        ' and resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_Ok As System.Windows.Forms.Button
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents label_BarcodeMatch As System.Windows.Forms.Label
    Friend WithEvents btnPrintSIFSOF As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents gridSamples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPurchaseOrderNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCropInfo As System.Windows.Forms.Label
    Friend WithEvents txtCropInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
