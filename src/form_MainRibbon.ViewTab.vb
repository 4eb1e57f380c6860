' Handlers for the main ribbon. They download lab results from the SoilMate web service, paying
' first when results are unpaid, and upload recent pre-logged purchase orders. They also open the
' recommendation editors, arrange child windows, switch the ribbon style and edit colour palettes.
' The web handlers build a SoilMateService proxy keyed on the licence adviser's email and turn the
' reply's status into a message or an import. Each colour picker is filled from
' m_enterpriseAnalyteCollection or AnalyteStatus, and its own change handler writes the value
' back, but only while m_bInit is set.
Imports RibbonButton = C1.Win.C1Ribbon.RibbonButton
Imports RibbonCheckBox = C1.Win.C1Ribbon.RibbonCheckBox

Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Status "0" brings paid data to import, "2" means results wait on payment, so unpaid tests
    ''' are fetched and paid for, and "5" means nothing new; any other status is reported as an
    ''' error.
    ''' </summary>
    Private Sub rbbHomeDownloadNewLabResult_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbHomeDownloadNewLabResult.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' An empty adviser email skips the service entirely; if the email is Nothing, reading
            ' Length throws and the generic handler below shows the exception message.
            If g_currentUserLicenceDetail.licenceAdviser.email.Length > 0 Then

                Dim WB As New SoilMateService.SoilMateService
                ' The proxy timeout is in milliseconds, so 9,000,000 allows 150 minutes for the
                ' call.
                WB.Timeout = 9000000
                ' The endpoint comes from application settings, so the service address can change
                ' without rebuilding.
                WB.Url = My.MySettings.Default.SoilMate_SoilMateService_SoilMateService

                Dim WBData As SoilMateService.PaidLabTestsData
                WBData = WB.downloadNewLabTest(g_currentUserLicenceDetail.licenceAdviser.email)
                ' The cursor is reset before any message box so dialogs do not appear under a wait
                ' cursor.
                Me.Cursor = Cursors.Default

                If Not WBData Is Nothing Then
                    ' Status is compared as a string, so "0" matches but a numeric 0 would not.
                    Select Case WBData.Status
                        Case "0"
                            If Not WBData.Data Is Nothing Then
                                Dim ltImport As New LabTest.LabTestImport
                                ltImport.ImportLabTest(WBData.Data)
                                ' Explorers are refreshed only after a successful import so the
                                ' new tests appear in them.
                                refreshExplorers()
                            Else
                                MsgBox("Downloading procedure succeeded, but the return value is empty.", MsgBoxStyle.Critical)
                            End If
                        Case "2"
                            ' The wait cursor comes back for the second round trip and is cleared
                            ' before the result is checked.
                            Me.Cursor = Cursors.WaitCursor
                            Dim WBData1 As SoilMateService.UnpaidLabTestsData
                            WBData1 = WB.getUnpaidLabTest(g_currentUserLicenceDetail.licenceAdviser.email)
                            Me.Cursor = Cursors.Default

                            If WBData1 Is Nothing Then
                                MsgBox("Online payment procedure failed! Unable to get lab test data.", MsgBoxStyle.Critical)
                            ElseIf WBData1.UnpaidLabTestList.Count = 0 Then
                                MsgBox("No new Lab Result available.", MsgBoxStyle.Information)
                            Else
                                ' The same proxy is passed on, so the payment step reuses its URL
                                ' and timeout.
                                proceedToPayLabTest(g_currentUserLicenceDetail.licenceAdviser.email, WBData1, WB)
                            End If

                        Case "5"
                            MsgBox("No new Lab Result available.", MsgBoxStyle.Information)

                        Case Else
                            ' The service's own message is preferred; without one the raw status
                            ' is shown, e.g. status "3" gives "Downloading procedure failed! Error
                            ' Code: 3".
                            If WBData.ErrorMessage.Length > 0 Then
                                MsgBox(WBData.ErrorMessage, MsgBoxStyle.Critical)
                            Else
                                MsgBox("Downloading procedure failed! Error Code: " & WBData.Status, MsgBoxStyle.Critical)
                            End If
                    End Select
                Else
                    MsgBox("Unable to download new lab tests.", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("Unable to get account information for SoilMate Web Service. Please contact our helpdesk on your SoilMate licence details.", MsgBoxStyle.Information)
            End If
        Catch ex As System.Net.WebException
            MsgBox("Unable to connect to the remote server! Please make sure that you can access the Internet and try again later.", MsgBoxStyle.Critical)
        Catch ex As System.Web.Services.Protocols.SoapException
            MsgBox("Unable to call SoilMate Web Service! Please make sure that you can access the Internet and try again later.", MsgBoxStyle.Critical)
        Catch ex As System.TimeoutException
            MsgBox("Timeout exception occurred! Please try again later.", MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox("Unexpected exception occurred!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Restores the cursor on every path, including after any exception above.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A new interpretation, recommendation and report all start the same editor through
    ''' createDetailRecommendation.
    ''' </summary>
    Private Sub rbbHomeNewInterpretation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbHomeNewInterpretation.Click
        createDetailRecommendation()
    End Sub

    ''' <summary>
    ''' Passes 0 to modifyDetailRecommendation, the same value the review-of-data button uses.
    ''' </summary>
    Private Sub rbbHomeModifyInterpretation_Click(ByVal sender As Object, ByVal e As EventArgs)
        modifyDetailRecommendation(0)
    End Sub

    Private Sub rbbHomeNewRecommendation_Click(ByVal sender As Object, ByVal e As EventArgs)
        createDetailRecommendation()
    End Sub

    Private Sub rbbHomeModifyRecommendation_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Passes 1, between interpretation (0) and report (2).
        modifyDetailRecommendation(1)
    End Sub

    Private Sub rbbHomeNewReport_Click(ByVal sender As Object, ByVal e As EventArgs)
        createDetailRecommendation()
    End Sub

    Private Sub rbbHomeModifyReport_Click(ByVal sender As Object, ByVal e As EventArgs)
        modifyDetailRecommendation(2)
    End Sub

    Private Sub rbbHomeReviewOfData_Click(ByVal sender As Object, ByVal e As EventArgs)
        modifyDetailRecommendation(0)
    End Sub

    ''' <summary>
    ''' Uploads purchase orders from the last 90 days that the web service does not already hold,
    ''' after the user confirms.
    ''' </summary>
    Private Sub rbbHomeModifyUploadOrders_Click(ByVal sender As Object, ByVal e As EventArgs)
        If MsgBox("Proceed to upload orders online?" & vbCrLf & "The application will attempt to connect to the Greenvale web services, please ensure you have an Internet connection.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Try
                Dim WB As New SoilMateService.SoilMateService
                Dim poList As New List(Of String)
                Dim soPo As New List(Of String)

                ' The PO numbers already known online for this adviser decide which local orders
                ' are skipped.
                poList = WB.getExistingPOs(g_currentUserLicenceDetail.licenceAdviser.email).ToList
                Dim DB As New Linq.SoilMate_LinqDataContext(g_connectionString)

                If poList IsNot Nothing Then
                    If poList.Count > 0 Then

                        ' Keeps distinct local PO numbers created within 90 days of now that are
                        ' not already online; e.g. a PO made 91 days ago is never sent.
                        soPo = (From x As Linq.LabTestPrelogged In DB.LabTestPreloggeds
                                Where Not poList.Contains(x.PurchaseOrderNo) AndAlso x.DateCreated >= DateAdd(DateInterval.Day, -90, Now())
                                Select x.PurchaseOrderNo).Distinct.ToList
                    Else
                        ' With no POs online, every recent local PO is uploaded.
                        soPo = (From x As Linq.LabTestPrelogged In DB.LabTestPreloggeds
                                Where x.DateCreated >= DateAdd(DateInterval.Day, -90, Now())
                                Select x.PurchaseOrderNo).Distinct.ToList
                    End If
                Else
                    soPo = (From x As Linq.LabTestPrelogged In DB.LabTestPreloggeds
                            Where x.DateCreated >= DateAdd(DateInterval.Day, -90, Now())
                            Select x.PurchaseOrderNo).Distinct.ToList
                End If

                Dim tmpLtPrel As New LabTest.LabTestPreloggedUtil
                Dim orderNo As String = ""
                ' Each PO number is copied into orderNo before the query that filters on it.
                For Each poID As String In soPo
                    orderNo = poID
                    Dim prelID As Integer = 0
                    ' Several pre-logged rows can share one PO number, so the first matching ID is
                    ' taken; FirstOrDefault gives 0 when no row matches.
                    prelID = (From x As Linq.LabTestPrelogged In DB.LabTestPreloggeds
                              Where x.PurchaseOrderNo = orderNo
                              Select x.LabTestPreloggedID).FirstOrDefault

                    ' The record is loaded in edit mode first, because CreateSoilMateWebPO is
                    ' called on the loaded object.
                    tmpLtPrel.LoadLabTestPrelogged(Data.EditModes.Edit, prelID)
                    tmpLtPrel.LabTestPrelogged.CreateSoilMateWebPO(prelID)

                Next

                ' Shown only after the loop finishes; an exception on any PO stops the loop there
                ' and shows the error message instead.
                MsgBox("Uploading order details completed.", MsgBoxStyle.Information, "Order")
            Catch ex As Exception
                MsgBox("An error occured uploading order details, please try again later." & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Critical, "Order")
            End Try
        End If
    End Sub

    Private Sub rbbFormOrderForm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbFormOrderForm.Click
        ' Opens a new, non-modal order form on each click.
        Dim frmOrder As New frmPreLogPO
        frmOrder.Show()
    End Sub

    Private Sub rbbViewShowMainMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbViewShowMainMenu.Click
        Call Me.showMainMenu()
    End Sub

    Private Sub rbbViewMinimizeAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbViewMinimizeAll.Click
        ' Minimise all, maximise all and close all each pass through the form's child-window
        ' helpers.
        Me.ChangeChildWindowState(FormWindowState.Minimized)
    End Sub

    Private Sub rbbViewMaximizeAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbViewMaximizeAll.Click
        Me.ChangeChildWindowState(FormWindowState.Maximized)
    End Sub

    Private Sub rbbViewCloseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbbViewCloseAll.Click
        Me.CloseChildWindows()
    End Sub

    Private Sub rbgViewStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbgViewStyle.SelectedIndexChanged
        ' Gallery positions 0, 1 and 2 map to the Blue, Silver and Black styles; any other index
        ' leaves the style unchanged.
        Select Case CType(sender, C1.Win.C1Ribbon.RibbonGallery).SelectedIndex
            Case 0
                Me.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Blue
            Case 1
                Me.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Silver
            Case 2
                Me.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2007Black
        End Select
    End Sub

    ''' <summary>
    ''' One flag shows or hides both the Live Update and the Web Import buttons together.
    ''' </summary>
    Private Sub toggleLiveupdate(ByVal bShowLiveUpdate As Boolean)
        Me.rbbToolsLiveUpdate.Visible = bShowLiveUpdate
        Me.rbbToolsWebImport.Visible = bShowLiveUpdate
    End Sub
    Private Sub rbcViewLiveUpdate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbcViewLiveUpdate.CheckedChanged
        ' The checkbox state feeds toggleLiveupdate directly, so checking it shows both buttons.
        toggleLiveupdate(CType(sender, RibbonCheckBox).Checked)
    End Sub
    Private Sub menuSampleForms_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sFileName As String
        ' The button's Tag holds the sample file name, which is joined to the application path by
        ' plain concatenation.
        sFileName = CStr(CType(sender, RibbonButton).Tag)
        Try
            StartDocument(ApplicationPath() & sFileName)
        Catch ex As Exception
            ' Any failure to open the file is reported as a missing Acrobat install, whatever the
            ' real cause.
            MessageBox.Show("Unable to display Sample file " & sFileName & vbCrLf & _
                            "Ensure Adobe Acrobat has been installed on your system.", _
                            ApplicationTitle(), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Slot 1 to 5 maps to picker item nIndex - 1, so slot 3 fills item 2; the menu must hold at
    ''' least five items.
    ''' </summary>
    Private Sub loadSoilHealthColor(ByVal nIndex As Integer)
        If nIndex >= 1 AndAlso nIndex <= 5 AndAlso Me.rbmFormatSoilHealth.Items.Count >= 5 Then
            Dim myGraphRange As SoilMate.Recommendation.GraphRange
            myGraphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
            ' Without a graph range for the slot, the picker falls back to white.
            If myGraphRange Is Nothing Then
                CType(Me.rbmFormatSoilHealth.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).Color = Color.White
                CType(Me.rbmFormatSoilHealth.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).DefaultColor = Color.White
            Else
                ' Setting DefaultColor as well as Color makes the stored colour the picker's
                ' default.
                CType(Me.rbmFormatSoilHealth.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).Color = myGraphRange.SoilHealthColour
                CType(Me.rbmFormatSoilHealth.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).DefaultColor = myGraphRange.SoilHealthColour
            End If
        End If
    End Sub
    Private Sub saveSoilHealthColor(ByVal nIndex As Integer)
        ' The m_bInit guard keeps pickers from writing back while their values are still being
        ' loaded.
        If m_bInit AndAlso nIndex >= 1 AndAlso nIndex <= 5 AndAlso Me.rbmFormatSoilHealth.Items.Count >= 5 Then
            Dim myGraphRange As SoilMate.Recommendation.GraphRange
            myGraphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
            If Not myGraphRange Is Nothing Then
                myGraphRange.SoilHealthColour = CType(Me.rbmFormatSoilHealth.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).Color
            End If
        End If
        ' saveColours runs whether or not the guard passed or a range was updated.
        m_enterpriseAnalyteCollection.saveColours()
    End Sub
    ''' <summary>
    ''' Uses the same five graph ranges as soil health but reads their NutrientColour instead.
    ''' </summary>
    Private Sub loadNutrientColor(ByVal nIndex As Integer)
        If nIndex >= 1 AndAlso nIndex <= 5 AndAlso Me.rbmFormatNutrient.Items.Count >= 5 Then
            Dim myGraphRange As SoilMate.Recommendation.GraphRange
            myGraphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
            If myGraphRange Is Nothing Then
                CType(Me.rbmFormatNutrient.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).Color = Color.White
                CType(Me.rbmFormatNutrient.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).DefaultColor = Color.White
            Else
                CType(Me.rbmFormatNutrient.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).Color = myGraphRange.NutrientColour
                CType(Me.rbmFormatNutrient.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).DefaultColor = myGraphRange.NutrientColour
            End If
        End If
    End Sub
    Private Sub saveNutrientColor(ByVal nIndex As Integer)
        ' Mirrors saveSoilHealthColor, writing the picker colour into NutrientColour.
        If m_bInit AndAlso nIndex >= 1 AndAlso nIndex <= 5 AndAlso Me.rbmFormatNutrient.Items.Count >= 5 Then
            Dim myGraphRange As SoilMate.Recommendation.GraphRange
            myGraphRange = m_enterpriseAnalyteCollection.getGraphRange(nIndex)
            If Not myGraphRange Is Nothing Then
                myGraphRange.NutrientColour = CType(Me.rbmFormatNutrient.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonColorPicker).Color
            End If
        End If
        ' As with soil health, colours are saved even when the guard fails.
        m_enterpriseAnalyteCollection.saveColours()
    End Sub
    Private Sub loadAnalyteStatusColor(ByVal nIndex As Integer)
        ' Status values -2 to 2 are shifted by 2 to items 0 to 4, e.g. -2 fills item 0 and 2 fills
        ' item 4.
        If nIndex >= -2 AndAlso nIndex <= 2 Then
            CType(Me.rbmFormatAnalyteStatus.Items(nIndex + 2), C1.Win.C1Ribbon.RibbonColorPicker).Color = SoilMate.Recommendation.AnalyteStatus.getColour(nIndex)
            CType(Me.rbmFormatAnalyteStatus.Items(nIndex + 2), C1.Win.C1Ribbon.RibbonColorPicker).DefaultColor = SoilMate.Recommendation.AnalyteStatus.getColour(nIndex)
        End If
    End Sub
    Private Sub saveAnalyteStatusColor(ByVal nIndex As Integer)
        ' Unlike the load, the save also checks that five picker items exist before indexing.
        If m_bInit AndAlso nIndex >= -2 AndAlso nIndex <= 2 AndAlso Me.rbmFormatAnalyteStatus.Items.Count >= 5 Then
            SoilMate.Recommendation.AnalyteStatus.saveColour(nIndex, CType(Me.rbmFormatAnalyteStatus.Items(nIndex + 2), C1.Win.C1Ribbon.RibbonColorPicker).Color)
        End If
    End Sub
    ''' <summary>
    ''' Each soil health picker passes its own slot number, 1 to 5, to the shared save routine.
    ''' </summary>
    Private Sub rbbFormatSoilHealth1_SelectedColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbbFormatSoilHealth1.SelectedColorChanged
        Call saveSoilHealthColor(1)
    End Sub
    Private Sub rbbFormatSoilHealth2_SelectedColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbbFormatSoilHealth2.SelectedColorChanged
        Call saveSoilHealthColor(2)
    End Sub
    Private Sub rbbFormatSoilHealth3_SelectedColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbbFormatSoilHealth3.SelectedColorChanged
        Call saveSoilHealthColor(3)
    End Sub
    Private Sub rbbFormatSoilHealth4_SelectedColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbbFormatSoilHealth4.SelectedColorChanged
        Call saveSoilHealthColor(4)
    End Sub
    Private Sub rbbFormatSoilHealth5_SelectedColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbbFormatSoilHealth5.SelectedColorChanged
        Call saveSoilHealthColor(5)
    End Sub

End Class
