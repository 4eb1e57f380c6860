Imports SoilMate.LabTest
Imports System.Threading
Imports SoilMate.Linq

Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Shows the explorer's rows in a modal picker and returns the key of the one row the user
    ''' confirms. It returns -2 when the explorer gives no column list or no row table, and -1 when
    ''' the dialog is not closed with OK and exactly one selected row. Callers treat anything below
    ''' -1 as an error and -1 as "nothing chosen". Only the recommendation and prelogged lab test
    ''' explorers get a picker built for them here.
    ''' </summary>
    Private Function getSelectedID(ByVal explorer As Data.Explorer) As Integer
        Dim frmLst As frmListViewSelection = Nothing
        ' A recommendation list gets a fixed caption, while a prelogged lab test list takes its
        ' caption from the explorer's node name.
        If TypeOf explorer Is Data.Recommendation Then
            frmLst = New frmListViewSelection("Recommendation", True)
        ElseIf TypeOf explorer Is Data.LabTestPrelogged Then
            frmLst = New frmListViewSelection(CType(explorer, Data.LabTestPrelogged).NodeName, True)
        End If

        ' The Finally block disposes the picker on every exit path, including the early -2 returns
        ' and the normal return of the selected key.
        Try
        frmLst.Icon = Me.Icon

        Dim lvColumn As New SoilMate.Data.ExplorerListColumnCollection
        ' The column collection is needed twice: here to build the list view headers, and below to
        ' pull each row's cell values by column name in the same order.
        lvColumn = explorer.getListRowsColumns()

        If Not (lvColumn Is Nothing) Then
            For Each col As SoilMate.Data.ExplorerListColumn In lvColumn
                frmLst.lstExplorer.Columns.Add(col.Caption, col.Width, col.Alignment)
            Next
        Else : Return -2
        End If

        Dim dt As DataTable = explorer.getListRows(Nothing)
        If Not (dt Is Nothing) Then
            Dim lstI As ListViewItem
            For i As Integer = 0 To dt.Rows.Count - 1
                ' The first configured column becomes the item text and the remaining columns
                ' become sub-items. Cell order therefore matches the header order added above.
                lstI = frmLst.lstExplorer.Items.Add(dt.Rows(i).Item(lvColumn(0).Column).ToString)
                ' The Tag holds the row's value from the explorer's key column. That value is what
                ' this function returns when the row is confirmed.
                lstI.Tag = dt.Rows(i).Item(explorer.NodeKeyName)

                For j As Integer = 1 To lvColumn.Count - 1
                    lstI.SubItems.Add(dt.Rows(i).Item(lvColumn(j).Column).ToString)
                Next
            Next
        Else : Return -2
        End If

        ' Preselecting the first row lets an immediate OK return that row. With an empty table
        ' nothing is selected, so OK still yields -1.
        If frmLst.lstExplorer.Items.Count > 0 Then frmLst.lstExplorer.Items(0).Selected = True

        Dim dlgResult As DialogResult = frmLst.ShowDialog

        ' Both conditions must hold. OK with no selection, or any other dialog result, falls
        ' through to -1.
        If dlgResult = Windows.Forms.DialogResult.OK And frmLst.lstExplorer.SelectedItems.Count = 1 Then
            Return frmLst.lstExplorer.SelectedItems(0).Tag
        End If

        Return -1
        Finally
            frmLst.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick one matched lab test and starts a recommendation for it. A -2 from the
    ''' picker shows an error, and a -1 quietly ends.
    ''' </summary>
    Private Sub createDetailRecommendation()
        '
        ' Retrieve data from List of Matched LabTest(s)
        '
        Dim tmpLabTestPrelogged As New SoilMate.Data.LabTestPrelogged(SoilMate.Data.LabTestPrelogged.ListModes.Matched)
        ' The matched list mode means only lab tests listed as matched can be chosen as the basis
        ' for a new recommendation.
        Dim nID As Integer = getSelectedID(tmpLabTestPrelogged)
        If nID < -1 Then
            MessageBox.Show("Unable to get detail information from a selected LabTest", "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        ElseIf nID < 0 Then
            'user did not select any items
            Return
        End If

        '
        ' Retrieve data from default laboratory
        '
        Dim labtestUtil As New SoilMate.LabTest.LabTestPreloggedUtil
        ' The picked lab test key goes straight to the utility. No detail form is opened from this
        ' method.
        labtestUtil.LabTestRecommendation(nID)

    End Sub

    ''' <summary>
    ''' Lets the user pick an existing recommendation and opens its detail form on the requested
    ''' tab. The ribbon buttons pass 0, 1 or 2 for interpretation, recommendation and report, and
    ''' the review button uses the default of 0.
    ''' </summary>
    Private Sub modifyDetailRecommendation(Optional ByVal nSelectedTabIndex As Integer = 0)
        '
        ' Retrieve data from List of Matched LabTest(s)
        '
        Dim tmpRecommendation As New SoilMate.Data.Recommendation
        Dim nID As Integer = getSelectedID(tmpRecommendation)
        If nID < -1 Then
            MessageBox.Show("Unable to get detail information from a selected Recommendation", "Error", _
           MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        ElseIf nID < 0 Then
            'user did not select any items
            Return
        End If

        ' The same explorer instance used for the picker is passed on, so the detail form is built
        ' by that explorer for the chosen key.
        showFrmDetailRecommendation(tmpRecommendation, nID, nSelectedTabIndex)
    End Sub

    ''' <summary>
    ''' Builds the edit form through the explorer, selects the requested tab if it exists, and shows
    ''' the form modally or hands it off, depending on the explorer.
    ''' </summary>
    Private Sub showFrmDetailRecommendation(ByVal explorer As Data.Explorer, ByVal nID As Integer, ByVal nSelectedTabIndex As Integer)

        '
        ' Display detail information to a form
        '
        Dim dtlfrm As frmDetailRecommendation = explorer.formDetail(SoilMate.Data.EditModes.Edit, nID)

        ' A form that could not be built is simply not shown, without any message.
        If Not (dtlfrm Is Nothing) Then
            Try
                ' An out-of-range index leaves the form's own tab choice in place. For example,
                ' with three tabs, an index of 3 or -1 is ignored and AlwaysShowFirstTab keeps its
                ' value.
                If nSelectedTabIndex >= 0 And nSelectedTabIndex < dtlfrm.TabControl_Recommendation.Tabs.Count Then
                    dtlfrm.AlwaysShowFirstTab = False
                    dtlfrm.TabControl_Recommendation.SelectedTabIndex = nSelectedTabIndex
                End If

                ' A modal form is disposed here right after it closes. The non-modal path leaves
                ' the form's lifetime to modMain.ShowForm.
                If explorer.ShowModalForm Then
                    ' ShowModalForm
                    dtlfrm.ShowDialog()
                    dtlfrm.Dispose()
                Else
                    modMain.ShowForm(dtlfrm)
                End If

            Catch ex As Exception
                ' Any exception while preparing or showing the form is reported, and the form is
                ' closed and disposed so it is not left half-open.
                MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
                dtlfrm.Close()
                dtlfrm.Dispose()
            End Try

        End If
    End Sub

    Private Sub rbbHomeNewSampleOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbbHomeModifySampleOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tmpPrelogged As New SoilMate.Data.LabTestPrelogged(SoilMate.Data.LabTestPrelogged.ListModes.Prelogged)
        ' The prelogged list mode limits the picker to prelogged lab tests, which are then opened
        ' for editing with the chosen key.
        Dim nID As Integer = getSelectedID(tmpPrelogged)
        If nID < -1 Then
            MessageBox.Show("Unable to get detail information from a Prelogged LabTest", "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        ElseIf nID < 0 Then
            'user did not select any items
            Return
        End If

        '
        ' Display detail information to a form
        '
        tmpPrelogged.executeEdit(tmpPrelogged, nID)

    End Sub

    Private Sub rbbHomeImportLabResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbHomeImportLabResult.Click
        '
        ' Import Lab result from a diskfile
        '
        Dim labimport As New LabTest.LabTestImport
        ' This overload takes the form itself, and the explorers are refreshed after it returns so
        ' any imported rows become visible.
        labimport.ImportLabTest(Me)

        ' Refresh Explorers and other MDIChildren in case some new data can be viewed
        Me.refreshExplorers()
    End Sub

    Private Sub rbbHomeReloadLabResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '
        ' Reload Lab Test Results from LT_Data / Tested data
        '
        Dim labimportSM As New LabTest.LabTestImportSoilMateUtil
        ' Reload works like import but uses the reload utility, and it also refreshes the
        ' explorers afterwards.
        labimportSM.ReloadLabTest(Me)

        ' Refresh Explorers and other MDIChildren in case some new data can be viewed
        Me.refreshExplorers()
    End Sub

    ''' <summary>
    ''' Lists the unpaid lab tests, collects payment details, sends the payment to the web service
    ''' and imports the returned results. It returns without any message if the email is empty, the
    ''' data or its list is empty, or no service is given. Choosing Retry in the payment form calls
    ''' this method again with the same arguments, so the whole list and payment sequence restarts.
    ''' </summary>
    Private Sub proceedToPayLabTest(ByVal strEmail As String, ByRef unpaidLabTest As SoilMateService.UnpaidLabTestsData, ByRef sms As SoilMateService.SoilMateService)
        If (strEmail Is Nothing OrElse strEmail.Length = 0 OrElse unpaidLabTest Is Nothing OrElse unpaidLabTest.UnpaidLabTestList.Count = 0) OrElse _
        sms Is Nothing Then Return

        ' The heading uses the format "$###,##0.00". For example, a total of 1234.5 with GST of
        ' 112.23 shows "Total Amount : $1,234.50 (includes $112.23 GST)".
        Dim sLblSelectedLabtest As String = "Total Amount : " & Format(unpaidLabTest.PaymentInfo.TotalAmount, "$###,##0.00") & " (includes " & Format(unpaidLabTest.PaymentInfo.GSTAmount, "$###,##0.00") + " GST)"

        Dim frmLst As New frmListViewSelection(sLblSelectedLabtest, False)
        With frmLst
            .Icon = Me.Icon
            With .btnOk
                .Text = "Proceed to Payment"
                With frmLst.btnOk
                    ' The OK button is doubled in height to fit its longer caption.
                    .Height = .Height * 2
                End With

                ' The Cancel button is moved to 10 pixels below the enlarged OK button so the two
                ' do not overlap.
                frmLst.btnCancel.Top = .Bottom + 10
            End With

            ' There are eleven headers here, in the same order as the item text plus the ten
            ' sub-items added for each lab test below.
            .lstExplorer.Columns.Add("Sample BarCode", 100, HorizontalAlignment.Left)
            .lstExplorer.Columns.Add("Test Code", 100, HorizontalAlignment.Left)
            .lstExplorer.Columns.Add("Test Type", 100, HorizontalAlignment.Left)

            .lstExplorer.Columns.Add("Lab Received Date", 110, HorizontalAlignment.Left)
            .lstExplorer.Columns.Add("Analysis Date", 90, HorizontalAlignment.Left)
            .lstExplorer.Columns.Add("Upload Date", 90, HorizontalAlignment.Left)
            .lstExplorer.Columns.Add("Purchase Order No", 110, HorizontalAlignment.Left)
            .lstExplorer.Columns.Add("Price", 60, HorizontalAlignment.Right)
            .lstExplorer.Columns.Add("GST", 60, HorizontalAlignment.Right)
            .lstExplorer.Columns.Add("Total", 60, HorizontalAlignment.Right)
            .lstExplorer.Columns.Add("Status", 60, HorizontalAlignment.Left)

            For Each labItem As SoilMateService.LabTestData In unpaidLabTest.UnpaidLabTestList
                Dim lvItem As ListViewItem = .lstExplorer.Items.Add(labItem.SampleBarCode)
                With lvItem
                    .SubItems.Add(labItem.TestCode)
                    .SubItems.Add(labItem.TestType)
                    .SubItems.Add(labItem.ReceivedDate.Date)
                    .SubItems.Add(labItem.AnalysisDate.Date)
                    .SubItems.Add(labItem.CreatedDate.Date)
                    .SubItems.Add(labItem.PurchaseOrderNo)
                    .SubItems.Add(labItem.Amount.ToString("$###,##0.00"))
                    .SubItems.Add(labItem.GSTAmount.ToString("$###,##0.00"))
                    ' The row total is computed here as price plus GST, for example 100 + 10 shows
                    ' "$110.00", rather than read from the service.
                    .SubItems.Add((labItem.Amount + labItem.GSTAmount).ToString("$###,##0.00"))
                    .SubItems.Add(labItem.Status)
                End With
            Next
        End With

        Dim dlgResult As DialogResult = frmLst.ShowDialog
        ' The list is only a confirmation step. Nothing is read from it after it closes, so it is
        ' disposed at once.
        frmLst.Dispose()

        If dlgResult = Windows.Forms.DialogResult.OK Then

            Dim frmPD As frmPaymentDetail
            ' A missing direct debit list means credit card payment. A non-empty list means direct
            ' debit from one of the listed accounts. An empty list means no usable account, so the
            ' user is told and nothing is paid.
            If unpaidLabTest.DirectDebitCustomerAccountList Is Nothing Then
                frmPD = New frmPaymentDetail(frmPaymentDetail.FormType.CreditCardPayment, Nothing)
            Else
                If unpaidLabTest.DirectDebitCustomerAccountList.Count > 0 Then
                    frmPD = New frmPaymentDetail(frmPaymentDetail.FormType.DirectDebitPayment, unpaidLabTest.DirectDebitCustomerAccountList)
                Else
                    MsgBox("Our system indicates that you might not have provided a direct debit account yet, or that a recent transaction for this account has been rejected." + _
                    Environment.NewLine + Environment.NewLine + "To setup an account, please return to us the signed DDR form by fax or post." + _
                     Environment.NewLine + Environment.NewLine + "To activate this account, please ensure that sufficient funds have been deposited. Kindly phone Contoso Accounts or send email to ""accounts@contoso.example"" if funds have been deposited to this account.", MsgBoxStyle.Exclamation, "Error")
                    Return
                End If
            End If

            With frmPD
                ' The payment form receives the service's payment ID, reference number and total,
                ' so the user sees and confirms the same amount the service computed.
                .PaymentID = unpaidLabTest.PaymentInfo.PaymentID
                .PaymentReferenceNo = unpaidLabTest.PaymentInfo.OnlinePaymentNo
                .PaymentAmount = unpaidLabTest.PaymentInfo.TotalAmount

                Dim dlgFrm2Result As DialogResult = .ShowDialog
                If dlgFrm2Result = Windows.Forms.DialogResult.OK Then
                    Dim paymentData As New SoilMateService.PaymentData
                    With paymentData
                        ' The original payment info is sent back unchanged, together with
                        ' whichever encrypted card or account fields apply.
                        .PaymentInfo = unpaidLabTest.PaymentInfo

                        ' This repeats the branch that chose the form type, so it always matches
                        ' the form the user filled in.
                        If unpaidLabTest.DirectDebitCustomerAccountList Is Nothing Then
                            ' Every credit card field is passed through DES.encrypt before it is
                            ' put into the request.
                            .CreditCardNumber = DES.encrypt(frmPD.txtCreditCardNumber.Text)
                            .CreditCardCVV = DES.encrypt(frmPD.txtCardVerificationValue.Text)
                            .CreditCardExpirationMonth = DES.encrypt(frmPD.CreditCardExpirationMonth)
                            .CreditCardExpirationYear = DES.encrypt(frmPD.CreditCardExpirationYear)
                            .CreditCardHolderName = DES.encrypt(frmPD.txtCreditCardHolderName.Text)
                            .DirectDebitCustomerAccount = Nothing
                        Else
                            .DirectDebitCustomerAccount = New SoilMateService.DirectDebitCustomerData
                            With .DirectDebitCustomerAccount
                                ' The selected combo item's text is sent as the account, and its
                                ' value is sent as the gateway customer ID, both encrypted.
                                .Account = DES.encrypt(CType(frmPD.cmbDirectDebitAccount.SelectedItem, ComboBoxItem).Text)
                                .GatewayCustomerID = DES.encrypt(CType(frmPD.cmbDirectDebitAccount.SelectedItem, ComboBoxItem).Value)
                            End With
                        End If
                    End With
                    Me.Cursor = Cursors.WaitCursor

                    ' The call is synchronous, so the wait cursor stays until the service answers
                    ' or the call throws.
                    Dim result As SoilMateService.PaidLabTestsData = sms.payNewLabTest(strEmail, paymentData)

                    Me.Cursor = Cursors.Default

                    If Not (result Is Nothing) Then
                        ' Status "0" with data imports the paid results, "5" means nothing new,
                        ' and any other status shows the server's message, or the status code if
                        ' that message is empty.
                        Select Case result.Status
                            Case "0"
                                If Not (result.Data Is Nothing) Then
                                    Dim labimport As New LabTest.LabTestImport
                                    labimport.ImportLabTest(result.Data)

                                    Me.refreshExplorers()
                                Else
                                    MsgBox("Online payment procedure succeeded, but the return value is empty.", MsgBoxStyle.Critical)
                                End If
                            Case "5"
                                MsgBox("No new Lab Result available.", MsgBoxStyle.Information)
                            Case Else
                                If result.ErrorMessage.Length > 0 Then
                                    MsgBox(result.ErrorMessage, MsgBoxStyle.Critical)
                                Else
                                    MsgBox("Online payment procedure failed! Error Code: " + result.Status, MsgBoxStyle.Critical)
                                End If
                        End Select
                    Else
                        MsgBox("Online payment procedure failed! Unable to download new lab tests.", MsgBoxStyle.Information)
                    End If
                ElseIf dlgFrm2Result = Windows.Forms.DialogResult.Retry Then
                    ' Retry reruns the whole payment sequence. This payment form is disposed only
                    ' after the repeated attempt has finished.
                    proceedToPayLabTest(strEmail, unpaidLabTest, sms)
                Else
                    'cancelled then do nothing
                End If
                .Dispose()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Asks the web service for new paid lab results for the licensed adviser's email and imports
    ''' them. If the results are not yet paid, it moves on to the payment flow.
    ''' </summary>
    Private Sub rbbHomeDownloadNewLabResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The final line resets the cursor after the Try block, so an exception thrown during a
        ' service call cannot leave the wait cursor showing.
        Me.Cursor = Cursors.WaitCursor
        '
        ' Download new lab test from RM
        '
        Try
            ' An empty adviser email stops the download before any service call, and the user is
            ' told to contact the helpdesk.
            If g_currentUserLicenceDetail.licenceAdviser.email.Length > 0 Then

                Dim sms As New SoilMateService.SoilMateService
                ' Timeout is in milliseconds, so 9000000 allows each call up to 150 minutes.
                sms.Timeout = 9000000
                ' The service address comes from application settings rather than from the
                ' generated proxy's default.
                sms.Url = My.MySettings.Default.SoilMate_SoilMateService_SoilMateService

                Dim result As SoilMateService.PaidLabTestsData = sms.downloadNewLabTest(g_currentUserLicenceDetail.licenceAdviser.email)

                Me.Cursor = Cursors.Default

                If Not (result Is Nothing) Then
                    Select Case result.Status
                        Case "0"
                            If Not (result.Data Is Nothing) Then
                                Dim labimport As New LabTest.LabTestImport
                                labimport.ImportLabTest(result.Data)

                                Me.refreshExplorers()
                            Else
                                MsgBox("Downloading procedure succeeded, but the return value is empty.", MsgBoxStyle.Critical)
                            End If
                        Case "2" 'The laboratory data for this adviser has been exported, but the payment of this service hasn't been done yet.

                            Me.Cursor = Cursors.WaitCursor
                            ' The same service instance is reused, so its URL and timeout also
                            ' apply to fetching the unpaid tests and to the payment call.
                            Dim unpaidLabTest As SoilMateService.UnpaidLabTestsData = sms.getUnpaidLabTest(g_currentUserLicenceDetail.licenceAdviser.email)
                            Me.Cursor = Cursors.Default

                            If unpaidLabTest Is Nothing Then
                                MsgBox("Online payment procedure failed! Unable to get lab test data.", MsgBoxStyle.Critical)
                            Else
                                ' An empty unpaid list is reported as no new results, matching
                                ' status "5", instead of opening an empty payment list.
                                If unpaidLabTest.UnpaidLabTestList.Count = 0 Then
                                    MsgBox("No new Lab Result available.", MsgBoxStyle.Information)
                                Else
                                    ' The adviser email, the unpaid data and the configured
                                    ' service are passed on. proceedToPayLabTest returns silently
                                    ' if any of them is missing.
                                    proceedToPayLabTest(g_currentUserLicenceDetail.licenceAdviser.email, unpaidLabTest, sms)
                                End If
                            End If
                        Case "5"
                            MsgBox("No new Lab Result available.", MsgBoxStyle.Information)
                        Case Else
                            ' The server's own error text is preferred, and the numeric status is
                            ' shown only when that text is empty.
                            If result.ErrorMessage.Length > 0 Then
                                MsgBox(result.ErrorMessage, MsgBoxStyle.Critical)
                            Else
                                MsgBox("Downloading procedure failed! Error Code: " + result.Status, MsgBoxStyle.Critical)
                            End If
                    End Select
                Else
                    MsgBox("Unable to download new lab tests.", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("Unable to get account information for SoilMate Web Service. Please contact our helpdesk on your SoilMate licence details.", MsgBoxStyle.Information)
            End If
        Catch ex2 As Net.WebException
            MsgBox("Unable to connect to the remote server! Please make sure that you can access the Internet and try again later.", MsgBoxStyle.Critical)
        Catch ex As Web.Services.Protocols.SoapException
            MsgBox("Unable to call SoilMate Web Service! Please make sure that you can access the Internet and try again later.", MsgBoxStyle.Critical)
        Catch ex As TimeoutException
            MsgBox("Timeout exception occurred! Please try again later.", MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox("Unexpected exception occurred!" + Environment.NewLine + Environment.NewLine + ex.Message, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub rbbHomeNewInterpretation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbHomeNewInterpretation.Click
        ' The new interpretation, new recommendation and new report buttons all start the same
        ' matched lab test flow.
        createDetailRecommendation()
    End Sub

    Private Sub rbbHomeModifyInterpretation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The modify buttons differ only in the tab they open: 0 for interpretation, 1 for
        ' recommendation and 2 for report.
        modifyDetailRecommendation(0)
    End Sub

    Private Sub rbbHomeNewRecommendation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        createDetailRecommendation()
    End Sub

    Private Sub rbbHomeModifyRecommendation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        modifyDetailRecommendation(1)
    End Sub

    Private Sub rbbHomeNewReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        createDetailRecommendation()
    End Sub

    Private Sub rbbHomeModifyReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        modifyDetailRecommendation(2)
    End Sub

    Private Sub rbbHomeReviewOfData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Review of data relies on the default tab index of 0.
        modifyDetailRecommendation()
    End Sub
End Class
