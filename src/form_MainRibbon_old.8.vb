' Event handlers for a ribbon form: uploading recent pre-logged orders to a web service, managing
' child windows and the visual style, opening sample files, editing and saving colour palettes for
' soil health, nutrient and analyte status, and owner-drawing the report margin buttons. The
' colour handlers work in load/save pairs, where ribbon colour-picker items at positions 0 to 4
' map to palette indexes 1 to 5, or to status values -2 to 2. Saves go through
' m_enterpriseAnalyteCollection or Recommendation.AnalyteStatus, and they do nothing while m_bInit
' is False. The margin buttons rely on DrawItem and MeasureItem agreeing on a 58-pixel row height.
Imports System.IO
Imports ActiveReports3

Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports C1.Win.C1SuperTooltip

Imports SoilMate.Excel
Imports SoilMate.ReportExt
Imports SoilMate.SLDocument
Imports SoilMate.Linq
Imports SoilMate.LabTest

Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Local Variables"

#End Region

#Region "Home tab"
    ''' <summary>
    ''' Runs only if the user answers Yes. It asks the service for the purchase order numbers
    ''' already held online for the current adviser's email, then picks the local pre-logged orders
    ''' created in the last 90 days that are not among them. For example, if the service returns
    ''' PO-A and the local orders are PO-A and PO-B, only the PO-B order is uploaded.
    ''' </summary>
    Private Sub rbbHomeModifyUploadOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("Proceed to upload orders online?" & vbCrLf & "The application will attempt to connect to the Greenfield Data web services, please ensure you have an Internet connection.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Try
                Dim proxy As New SoilMate.SoilMateService.SoilMateService
                Dim preloggedPONo As New List(Of String)
                Dim preloggedID As New List(Of Long)
                ' The service result is turned into a List so that Contains can be used as a
                ' filter in the query below.
                preloggedPONo = proxy.getExistingPOs(g_currentUserLicenceDetail.licenceAdviser.email).ToList

                Dim db As New SoilMate_LinqDataContext(g_connectionString)

                ' When the service returns no numbers, every local order from the last 90 days is
                ' sent, because nothing can be excluded.
                If Not preloggedPONo Is Nothing Then
                    If preloggedPONo.Count > 0 Then
                        ' Distinct makes sure each pre-logged ID is uploaded once, even if the
                        ' query returns it on several rows.
                        preloggedID = (From x In db.LabTestPreloggeds
                                       Where Not preloggedPONo.Contains(x.PurchaseOrderNo) AndAlso x.DateCreated >= DateAdd(DateInterval.Day, -90, Now())
                                       Select x.LabTestPreloggedID).Distinct.ToList
                    Else
                        preloggedID = (From x In db.LabTestPreloggeds
                                      Where x.DateCreated >= DateAdd(DateInterval.Day, -90, Now())
                                      Select x.LabTestPreloggedID).Distinct.ToList
                    End If
                Else
                    preloggedID = (From x In db.LabTestPreloggeds
                                  Where x.DateCreated >= DateAdd(DateInterval.Day, -90, Now())
                                  Select x.LabTestPreloggedID).Distinct.ToList
                End If

                ' One util instance is reused for every order. Each order is loaded in Edit mode
                ' before its web PO is created from the loaded record, so the load has to come
                ' first. An exception stops the loop, and the orders after the failing one are not
                ' uploaded.
                Dim preloggedUtil As New LabTestPreloggedUtil
                For Each id As Integer In preloggedID
                    preloggedUtil.LoadLabTestPrelogged(Data.EditModes.Edit, id)
                    preloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(id)
                Next
            Catch ex As Exception
                MsgBox("An error occured uploading order details, please try again later." & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Order")
            End Try
            MsgBox("Uploading order details completed.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Order")
        End If
    End Sub

    ''' <summary>
    ''' Creates a new, non-modal order form on every click, so repeated clicks open several windows.
    ''' </summary>
    Private Sub rbbFormOrderForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim form As New frmPreLogPO
        form.Show()
    End Sub
#End Region

#Region "View tab"
#Region "View Group"
    Private Sub rbbViewShowMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        showMainMenu()
    End Sub

    Private Sub rbbViewMinimizeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeChildWindowState(FormWindowState.Minimized)
    End Sub

    Private Sub rbbViewMaximizeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeChildWindowState(FormWindowState.Maximized)
    End Sub

    Private Sub rbbViewCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CloseChildWindows()
    End Sub

    ''' <summary>
    ''' Gallery positions 0, 1 and 2 select the Blue, Black and Silver styles. Any other index
    ''' leaves the current style unchanged.
    ''' </summary>
    Private Sub rbgViewStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case CType(sender, RibbonGallery).SelectedIndex
            Case 0
                Me.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Blue
                Exit Select
            Case 1
                Me.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Black
                Exit Select
            Case 2
                Me.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Silver
        End Select
    End Sub

    ''' <summary>
    ''' Shows or hides the live update button and the web import button together, so the two are
    ''' always in the same visible state.
    ''' </summary>
    Private Sub toggleLiveupdate(ByVal bShowLiveUpdate As Boolean)
        rbbToolsLiveUpdate.Visible = bShowLiveUpdate
        rbbToolsWebImport.Visible = bShowLiveUpdate
    End Sub

    Private Sub rbcViewLiveUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        toggleLiveupdate(CType(sender, RibbonCheckBox).Checked)
    End Sub
#End Region
#End Region

#Region "Tools tab"
    ''' <summary>
    ''' The button's Tag holds a file name, which is appended directly to ApplicationPath().
    ''' Process.Start opens the file with whatever program the system associates with it, and any
    ''' failure is reported as a warning instead of being thrown.
    ''' </summary>
    Private Sub menuSampleForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rbb As RibbonButton = sender
        Dim formFile As String

        formFile = rbb.Tag

        Try
            System.Diagnostics.Process.Start(ApplicationPath() & formFile)
        Catch ex As Exception
            MessageBox.Show("Unable to display Sample file " & formFile & vbCrLf & "Ensure Adobe Acrobat has been installed on your system.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#Region "Format Soil Analytes"
    ''' <summary>
    ''' Copies graph range nIndex (1 to 5) into picker nIndex - 1, setting both Color and
    ''' DefaultColor. A missing range shows as white. It returns early if the index is out of range
    ''' or the menu has fewer than five items.
    ''' </summary>
    Private Sub loadSoilHealthColor(ByVal nIndex As Integer)
        If nIndex < 1 OrElse nIndex > 5 OrElse rbmFormatSoilHealth.Items.Count < 5 Then Return
        Dim graphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
        If graphRange Is Nothing Then
            CType(rbmFormatSoilHealth.Items(nIndex - 1), RibbonColorPicker).Color = Color.White
            CType(rbmFormatSoilHealth.Items(nIndex - 1), RibbonColorPicker).DefaultColor = Color.White
        Else
            CType(rbmFormatSoilHealth.Items(nIndex - 1), RibbonColorPicker).Color = graphRange.SoilHealthColour
            CType(rbmFormatSoilHealth.Items(nIndex - 1), RibbonColorPicker).DefaultColor = graphRange.SoilHealthColour
        End If
    End Sub

    ''' <summary>
    ''' Writes picker nIndex - 1 back into graph range nIndex and then saves every colour. Nothing
    ''' is written while m_bInit is False, so the pickers can be filled without triggering saves.
    ''' saveColours still runs when the range is Nothing.
    ''' </summary>
    Private Sub saveSoilHealthColor(ByVal nIndex As Integer)
        If Not m_bInit OrElse nIndex < 1 OrElse nIndex > 5 OrElse rbmFormatSoilHealth.Items.Count < 5 Then Return
        Dim graphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
        If Not graphRange Is Nothing Then graphRange.SoilHealthColour = CType(rbmFormatSoilHealth.Items(nIndex - 1), RibbonColorPicker).Color
        m_enterpriseAnalyteCollection.saveColours()
    End Sub

    ''' <summary>
    ''' Same mapping as loadSoilHealthColor, but it reads NutrientColour into the nutrient menu.
    ''' Both palettes use the same getGraphRange entries.
    ''' </summary>
    Private Sub loadNutrientColor(ByVal nIndex As Integer)
        If nIndex < 1 OrElse nIndex > 5 OrElse rbmFormatNutrient.Items.Count < 5 Then Return
        Dim graphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
        If graphRange Is Nothing Then
            CType(rbmFormatNutrient.Items(nIndex - 1), RibbonColorPicker).Color = Color.White
            CType(rbmFormatNutrient.Items(nIndex - 1), RibbonColorPicker).DefaultColor = Color.White
        Else
            CType(rbmFormatNutrient.Items(nIndex - 1), RibbonColorPicker).Color = graphRange.NutrientColour
            CType(rbmFormatNutrient.Items(nIndex - 1), RibbonColorPicker).DefaultColor = graphRange.NutrientColour
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as saveSoilHealthColor, but it writes NutrientColour. Index 3, for example,
    ''' reads Items(2) and updates getGraphRange(3).
    ''' </summary>
    Private Sub saveNutrientColor(ByVal nIndex As Integer)
        If Not m_bInit OrElse nIndex < 1 OrElse nIndex > 5 OrElse rbmFormatNutrient.Items.Count < 5 Then Return
        Dim graphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
        If Not graphRange Is Nothing Then graphRange.NutrientColour = CType(rbmFormatNutrient.Items(nIndex - 1), RibbonColorPicker).Color
        m_enterpriseAnalyteCollection.saveColours()
    End Sub

    ''' <summary>
    ''' Status values run from -2 to 2, and adding 2 gives the item position: -2 goes to Items(0)
    ''' and 2 goes to Items(4).
    ''' </summary>
    Private Sub loadAnalyteStatusColor(ByVal nIndex As Integer)
        If nIndex < -2 OrElse nIndex > 2 Then Return
        CType(rbmFormatAnalyteStatus.Items(nIndex + 2), RibbonColorPicker).Color = Recommendation.AnalyteStatus.getColour(nIndex)
        CType(rbmFormatAnalyteStatus.Items(nIndex + 2), RibbonColorPicker).DefaultColor = Recommendation.AnalyteStatus.getColour(nIndex)
    End Sub

    ''' <summary>
    ''' Uses the same +2 offset as the load method and persists each status colour separately
    ''' through AnalyteStatus.saveColour.
    ''' </summary>
    Private Sub saveAnalyteStatusColor(ByVal nIndex As Integer)
        If Not m_bInit OrElse nIndex < -2 OrElse nIndex > 2 OrElse rbmFormatAnalyteStatus.Items.Count < 5 Then Return
        Recommendation.AnalyteStatus.saveColour(nIndex, CType(rbmFormatAnalyteStatus.Items(nIndex + 2), RibbonColorPicker).Color)
    End Sub

    ''' <summary>
    ''' The five soil health pickers pass fixed indexes 1 to 5, matching their item positions 0 to 4
    ''' in rbmFormatSoilHealth.
    ''' </summary>
    Private Sub rbbFormatSoilHealth1_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveSoilHealthColor(1)
    End Sub

    Private Sub rbbFormatSoilHealth2_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveSoilHealthColor(2)
    End Sub

    Private Sub rbbFormatSoilHealth3_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveSoilHealthColor(3)
    End Sub

    Private Sub rbbFormatSoilHealth4_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveSoilHealthColor(4)
    End Sub

    Private Sub rbbFormatSoilHealth5_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveSoilHealthColor(5)
    End Sub

    Private Sub rbbFormatNutrient1_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveNutrientColor(1)
    End Sub

    Private Sub rbbFormatNutrient2_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveNutrientColor(2)
    End Sub

    Private Sub rbbFormatNutrient3_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveNutrientColor(3)
    End Sub

    Private Sub rbbFormatNutrient4_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveNutrientColor(4)
    End Sub

    Private Sub rbbFormatNutrient5_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveNutrientColor(5)
    End Sub

    ''' <summary>
    ''' The analyte status pickers 1 to 5 map to status values -2 to 2, in order.
    ''' </summary>
    Private Sub rbbFormatAnalyteStatus1_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveAnalyteStatusColor(-2)
    End Sub

    Private Sub rbbFormatAnalyteStatus2_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveAnalyteStatusColor(-1)
    End Sub

    Private Sub rbbFormatAnalyteStatus3_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveAnalyteStatusColor(0)
    End Sub

    Private Sub rbbFormatAnalyteStatus4_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveAnalyteStatusColor(1)
    End Sub

    Private Sub rbbFormatAnalyteStatus5_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveAnalyteStatusColor(2)
    End Sub

    ''' <summary>
    ''' Resets every colour picker in the menu to its AutomaticColor. Items of other types, such as
    ''' the reset button itself, are skipped.
    ''' </summary>
    Private Sub setDefaultColor(ByVal ribbonMenu As RibbonMenu)
        For Each ribbonItem As Object In ribbonMenu.Items
            If TypeOf ribbonItem Is RibbonColorPicker Then
                With CType(ribbonItem, RibbonColorPicker)
                    .Color = .AutomaticColor
                    .DefaultColor = .AutomaticColor
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles the button whose parent menu holds the soil health pickers. Colours are saved
    ''' straight away with saveColours, without going through saveSoilHealthColor, so this handler
    ''' does not copy the picker colours into the graph ranges.
    ''' </summary>
    Private Sub rbbFormatSoilHealthDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        setDefaultColor(CType(CType(sender, RibbonButton).Parent, RibbonMenu))
        m_enterpriseAnalyteCollection.saveColours()
    End Sub

    Private Sub rbbFormatNutrientDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        setDefaultColor(CType(CType(sender, RibbonButton).Parent, RibbonMenu))
        m_enterpriseAnalyteCollection.saveColours()
    End Sub

    ''' <summary>
    ''' After the reset, each status value from -2 to 2 is saved from its picker. This persists the
    ''' automatic colours, as long as m_bInit is True.
    ''' </summary>
    Private Sub rbbFormatAnalyteStatusDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        setDefaultColor(CType(CType(sender, RibbonButton).Parent, RibbonMenu))
        For i As Integer = -2 To 2
            saveAnalyteStatusColor(i)
        Next
    End Sub
#End Region
#Region "Format Reports"
    ''' <summary>
    ''' Owner-draws one margin button in a stacked menu. The row's top is 58 * nIndex + 5, so index
    ''' 0 starts at y 5 and index 1 at y 63, one 58-pixel row further down. A 48x48 image is drawn
    ''' at x 5, using the large image if there is one and the small image otherwise.
    ''' </summary>
    Private Sub drawMargins(ByVal sender As C1.Win.C1Ribbon.RibbonButton, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs, ByVal nIndex As Integer)
        Dim imgTemp As Image = Nothing
        If Not sender.LargeImage Is Nothing Then
            imgTemp = sender.LargeImage
        Else
            imgTemp = sender.SmallImage
        End If

        e.DrawBackground()
        Dim nTop As Integer = 58 * nIndex + 5
        If Not imgTemp Is Nothing Then
            e.Graphics.DrawImage(imgTemp, 5, nTop, 48, 48)
        End If

        ' The bold font is created for each draw and disposed at the end of this method.
        Dim fntBold As New Font(Me.Font, FontStyle.Bold)
        If Not sender.Text Is Nothing AndAlso sender.Text.Length > 0 Then
            e.Graphics.DrawString(sender.Text, fntBold, SystemBrushes.ControlText, 52, nTop)
        End If
        ' Tag is expected to be a comma-separated string in the order top, bottom, left, right, in
        ' millimetres. For example, "25,25,20,20" draws Top 25 mm and Bottom 25 mm on one line,
        ' then Left 20 mm and Right 20 mm on the next. Any other number of parts draws only the
        ' title.
        If Not sender.Tag Is Nothing AndAlso TypeOf sender.Tag Is String Then
            Dim sMargin As String = CStr(sender.Tag)
            If sMargin.Length > 0 Then
                Dim i_aryMargin() As String = sMargin.Split(",")
                If i_aryMargin.Count = 4 Then
                    ' Each text line moves down by the font height plus 5 pixels. Label and value
                    ' columns sit at x 52, 114, 176 and 238, which fits inside the 300-pixel item
                    ' width.
                    nTop += Font.Height + 5
                    e.Graphics.DrawString("Top:", Font, SystemBrushes.ControlText, 52, nTop)
                    e.Graphics.DrawString(i_aryMargin(0) & " mm", Font, SystemBrushes.ControlText, 114, nTop)
                    e.Graphics.DrawString("Bottom:", Font, SystemBrushes.ControlText, 176, nTop)
                    e.Graphics.DrawString(i_aryMargin(1) & " mm", Font, SystemBrushes.ControlText, 238, nTop)
                    nTop += Font.Height + 5
                    e.Graphics.DrawString("Left:", Font, SystemBrushes.ControlText, 52, nTop)
                    e.Graphics.DrawString(i_aryMargin(2) & " mm", Font, SystemBrushes.ControlText, 114, nTop)
                    e.Graphics.DrawString("Right:", Font, SystemBrushes.ControlText, 176, nTop)
                    e.Graphics.DrawString(i_aryMargin(3) & " mm", Font, SystemBrushes.ControlText, 238, nTop)
                End If
            End If
        End If
        fntBold.Dispose()
    End Sub

    ''' <summary>
    ''' Passes index 0 so that this button is drawn in the first 58-pixel row of the menu.
    ''' </summary>
    Private Sub rbbMarginNormal_DrawItem(ByVal sender As System.Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs)
        drawMargins(CType(sender, C1.Win.C1Ribbon.RibbonButton), e, 0)
    End Sub

    ''' <summary>
    ''' The 58-pixel height must match the row step used in drawMargins, or the drawn rows would
    ''' drift away from their items. The width of 300 leaves room for the fourth text column.
    ''' </summary>
    Private Sub rbbMarginNormal_MeasureItem(ByVal sender As System.Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs)
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    ''' <summary>
    ''' Passes index 1 so that this button is drawn one row below the normal margin button.
    ''' </summary>
    Private Sub rbbMarginNarrow_DrawItem(ByVal sender As System.Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs)
        drawMargins(CType(sender, C1.Win.C1Ribbon.RibbonButton), e, 1)
    End Sub

    Private Sub rbbMarginNarrow_MeasureItem(ByVal sender As System.Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs)
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub
#End Region
#End Region

End Class
