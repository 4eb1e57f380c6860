' Windows Forms dialog for prelogged lab test detail. It holds the designer-declared inputs (farm
' and organisation text boxes, a sample grid and DotNetBar action and printing buttons) alongside
' private state for the chosen organisation, farm, paddock, season, evaluation, location and GPS
' settings. A helper turns a grid row's text into an evaluation ID by reading the number inside
' its square brackets. Dispose releases the designer's component container before the base form's
' resources.
Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents button_FarmPaddockSelect As System.Windows.Forms.Button
    Friend WithEvents btnAddMore As System.Windows.Forms.Button
    Friend WithEvents chkFavorites As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeleteSelected As System.Windows.Forms.Button
    Friend WithEvents grdSamples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents button_Close As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Calculate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgPrinting As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgButtonSaveChanges As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgButtonDelete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveUpload As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCloseForm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveDraft As DevComponents.DotNetBar.ButtonItem

#End Region
    Private _getEvalIDFromRow As String
    ''' <summary>
    ''' Returns Nothing when the row text is empty, or when nothing lies between the brackets, so
    ''' callers must check HasValue before using the ID.
    ''' </summary>
    Private Function getEvalIDFromRow(ByVal rowString As String) As Integer?
        getEvalIDFromRow = Nothing
        Dim evalID = ""
        If rowString <> "" Then
            If rowString.Length > 0 Then

                ' Takes everything after the first "[" except the final character, which is
                ' assumed to be "]". Example: "Sample [42]" has "[" at 7 and length 11, so
                ' Substring(8, 11 - 7 - 2 = 2) gives "42". With no "[", IndexOf is -1, so the
                ' whole string except its last character is taken.
                evalID = rowString.Substring(rowString.IndexOf("[") + 1, rowString.Length - rowString.IndexOf("[") - 2)

                If evalID <> "" Then
                    ' CInt throws if the bracketed text is not numeric, for example "[abc]".
                    getEvalIDFromRow = CInt(evalID)
                End If
            End If
        End If

    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container is only disposed on an explicit Dispose call, not during finalisation,
            ' and only if the designer created it.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call always runs so the form's own handles are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_Ok As System.Windows.Forms.Button
    ''' <summary>
    ''' Shows an error icon with a message beside a control that fails validation.
    ''' </summary>
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents label_BarcodeMatch As System.Windows.Forms.Label

    Private m_labTestPreloggedUtil As LabTest.LabTestPreloggedUtil
    Private m_labTestPreloggedChild() As LabTest.LabTestPreloggedUtil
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
    Private m_lastError As String
    Private text_PaddockSection As TextBox
    Private text_GrowingSeasonSeason As TextBox
    Private m_gap As Double
    Private m_lastPO As String
    Private m_lastLabID As Integer
    Private m_lastTestTypeID As Integer
    Private m_PaddockID As Long?
    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem
    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double
    Private m_sampleTypeID As Integer?

    Private Const BARCODE_COL As Integer = 8
    Private Const PRODUCT_COL As Integer = 12
    Private Const SELECTED_COL As Integer = 1
End Class
