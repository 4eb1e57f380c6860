Imports SoilMate.Data
Imports SoilMate.LabTest

Partial Public Class form_MainRibbon
  Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Load/Save perference"

  Private Sub loadRibbonParameters()

    ' General
    Me.VisualStyle = CType(GetSettingInteger(ApplicationTitle, "System", "VisualStyle", 1), C1.Win.C1Ribbon.VisualStyle)
    ' The keys "QatBelowRebion" and "MinimizeRebion" must match the keys written in
    ' saveRibbonParameters exactly, misspelling included. Otherwise the stored value is never
    ' found and the default comes back.
    Me.qatMain.BelowRibbon = GetSettingBoolean(ApplicationTitle, "System", "QatBelowRebion", False)
    Me.ribMain.Minimized = GetSettingBoolean(ApplicationTitle, "System", "MinimizeRebion", False)
    ' This runs after Minimized has been restored, so the toggle reflects the saved state rather
    ' than the designer default.
    toggleRibbon(Me.ribMain.Minimized)
    Me.rbcViewMainMenu.Checked = GetSettingBoolean(ApplicationTitle, "System", "MainMenu", True)

    ' Unlike the other view options, live update is taken from the global rather than read from
    ' settings here. saveRibbonParameters writes it back under "ShowReferenceDataUpdate".
    Me.rbcViewLiveUpdate.Checked = g_ShowReferenceDataUpdate
    toggleLiveupdate(Me.rbcViewLiveUpdate.Checked)

    '' setup color for soil health
    For i As Integer = 1 To 5
      ' Soil health and nutrient colours use indices 1 to 5, giving five slots each.
      loadSoilHealthColor(i)
      loadNutrientColor(i)
    Next
    For i As Integer = -2 To 2
      ' Analyte status colours use indices -2 through 2, which is five slots centred on zero. A
      ' status outside that range has no colour loaded here.
      loadAnalyteStatusColor(i)
    Next

    ' margin
    Me.rbbFormatMarginsTop.Value = g_TopMargin
    Me.rbbFormatMarginsBottom.Value = g_BottomMargin
    Me.rbbFormatMarginsLeft.Value = g_LeftMargin
    Me.rbbFormatMarginsRight.Value = g_RightMargin

    ' Page number
    If g_SuppressPageNumbers Then
      ' saveRibbonParameters reads back only rbbPageNumberNo.Pressed, so whichever button is
      ' pressed here decides the g_SuppressPageNumbers value that is saved later.
      Me.rbbPageNumberNo.Pressed = True
    Else
      Me.rbbPageNumberDefault.Pressed = True
    End If

    ' GPS default display
    defaultGPSCombo(Me.rbcFormatGPSDatum, GPSHelper.getGPSDatumItems, GPSHelper.Coordinates.System)
    defaultGPSCombo(Me.rbcFormatGPSGrid, GPSHelper.getGPSGridItems, GPSHelper.Coordinates.System)
    defaultGPSCombo(Me.rbcFormatGPSFormat, GPSHelper.getGPSFormatItems, GPSHelper.Coordinates.System)
    ' This runs only after all three GPS combos are filled and defaulted to the System
    ' coordinates, so it sees their final selections.
    updateGPSFormat()

    ' tools
    Me.rbcToolsUseWebServiceForBarcode.Checked = g_UseWebService
    ' Only Maximized checks the box; any other stored state leaves it unchecked. Saving maps an
    ' unchecked box back to Normal, so only those two states round-trip.
    If g_maxRecommendationForm = FormWindowState.Maximized Then
      Me.rbcToolsMaximiseRecommendationScreen.Checked = True
    Else
      Me.rbcToolsMaximiseRecommendationScreen.Checked = False
    End If

    ' Load Adviser Bitmaps
    For i As Integer = 1 To 3
      ' Adviser bitmaps occupy slots 1 to 3.
      loadAdviserBitmaps(i)
    Next

    ' The lab label menu is rebuilt from the database each time preferences are loaded.
    loadLabLabel()

    ' SoilMate Commands merge
    Me.rbgMerge.Visible = False

  End Sub

  ''' <summary>
  ''' Writes ribbon state back to the "System" settings and updates the matching globals, so the
  ''' rest of the application sees the change without re-reading settings. Each value goes through
  ''' CStr: booleans are stored as their string form and the visual style enum as its numeric text.
  ''' </summary>
  Private Sub saveRibbonParameters()

    ' The enum is stored as its number, which loadRibbonParameters reads back with
    ' GetSettingInteger and casts to VisualStyle.
    SaveSetting(ApplicationTitle, "System", "VisualStyle", CStr(Me.VisualStyle))
    SaveSetting(ApplicationTitle, "System", "QatBelowRebion", CStr(Me.qatMain.BelowRibbon))
    SaveSetting(ApplicationTitle, "System", "MinimizeRebion", CStr(Me.ribMain.Minimized))

    ' Main Menu
    SaveSetting(ApplicationTitle, "System", "MainMenu", CStr(Me.rbcViewMainMenu.Checked))

    ' Show Reference Data Update
    g_ShowReferenceDataUpdate = Me.rbcViewLiveUpdate.Checked
    ' The global is assigned before saving, so the in-memory value and the stored value always
    ' agree.
    SaveSetting(ApplicationTitle, "System", "ShowReferenceDataUpdate", CStr(g_ShowReferenceDataUpdate))

    ' Page Setup
    g_TopMargin = CType(Me.rbbFormatMarginsTop.Value, Integer)
    ' Margins are converted to Integer before being stored, so the next load gets whole numbers
    ' back.
    g_BottomMargin = CType(Me.rbbFormatMarginsBottom.Value, Integer)
    g_LeftMargin = CType(Me.rbbFormatMarginsLeft.Value, Integer)
    g_RightMargin = CType(Me.rbbFormatMarginsRight.Value, Integer)
    SaveSetting(ApplicationTitle, "System", "TopMargin", CStr(g_TopMargin))
    SaveSetting(ApplicationTitle, "System", "BottomMargin", CStr(g_BottomMargin))
    SaveSetting(ApplicationTitle, "System", "LeftMargin", CStr(g_LeftMargin))
    SaveSetting(ApplicationTitle, "System", "RightMargin", CStr(g_RightMargin))

    ' Page number
    g_SuppressPageNumbers = Me.rbbPageNumberNo.Pressed

    ' Tools
    g_UseWebService = Me.rbcToolsUseWebServiceForBarcode.Checked
    ' Only the web-service flag is persisted here. The recommendation window state below is set
    ' only in the global.
    SaveSetting(ApplicationTitle, "System", "UseWebService", CStr(g_UseWebService))

    ' Only two states are ever written: Maximized when checked, Normal otherwise.
    If Me.rbcToolsMaximiseRecommendationScreen.Checked Then
      g_maxRecommendationForm = FormWindowState.Maximized
    Else
      g_maxRecommendationForm = FormWindowState.Normal
    End If

    ' Page Number
    SaveSetting(ApplicationTitle, "System", "SuppressPageNumbers", CStr(g_SuppressPageNumbers))

  End Sub
#End Region

  ''' <summary>
  ''' Fills the lab label menu with one button per active lab, ordered by name, with each button's
  ''' Tag holding the lab ID. The query is materialised with ToList before the data context is
  ''' disposed at End Using, so the buttons hold only plain values.
  ''' </summary>
  Private Sub loadLabLabel()
    Using dc As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
    Dim items As List(Of LabIDName(Of Integer, String)) = (From x In dc.Ref_Labs
                                                    Where x.Active = True
                                                    Order By x.LabName
                                                    Select New LabIDName(Of Integer, String)(x.LabID, x.LabName)).ToList
    ' Old buttons are cleared and disposed first, so repeated loads do not accumulate duplicate
    ' entries.
    Me.rbmReportsLabLabel.Items.ClearAndDisposeItems()
    For Each item As LabIDName(Of Integer, String) In items
      Dim rbtn As New C1.Win.C1Ribbon.RibbonButton
      With rbtn
        .Text = item.LabName
        .Tag = item.LabID
        ' Every button shares printLabLabel, which tells labs apart only by the Tag set above.
        AddHandler .Click, AddressOf printLabLabel
      End With
      Me.rbmReportsLabLabel.Items.Add(rbtn)
    Next
    End Using

  End Sub

  ''' <summary>
  ''' Opens a non-modal label report for the lab ID stored in the clicked button's Tag. The tag is
  ''' read late-bound from sender and converted with CInt.
  ''' </summary>
  Private Sub printLabLabel(ByVal sender As Object, ByVal e As EventArgs)
    Dim frmLabLabel As New rptLabLabel1(CInt(sender.tag))
    frmLabLabel.Show()
  End Sub

  ''' <summary>
  ''' Shows a selection dialog listing the explorer's rows and returns the node key of the single
  ''' chosen row. Non-ID outcomes come back as ExplorerStatus values:
  ''' stRowOrColumnIsUndefinedOrEmpty when columns or rows are missing, and stNoResult on cancel or
  ''' without exactly one selection. Callers treat results below stNoResult as errors and results of
  ''' zero or more as IDs.
  ''' </summary>
  Private Function getSelectedID(ByVal dataExplorer As Explorer) As Integer
    Dim formListView As frmListViewSelection = Nothing
    Dim column As ExplorerListColumn
    Dim dt As DataTable
    Dim result As DialogResult
    Dim item As ListViewItem

    ' Init List Selection Form

    If TypeOf dataExplorer Is Data.Recommendation Then
      ' The dialog caption depends on the explorer type: a fixed caption for recommendations, and
      ' the node name for prelogged lab tests.
      formListView = New frmListViewSelection("Recommendation")
    ElseIf TypeOf dataExplorer Is LabTestPrelogged Then
      formListView = New frmListViewSelection(CType(dataExplorer, LabTestPrelogged).NodeName)
    End If
    formListView.Icon = Me.Icon

    ' add columns
    Dim columnCollection As ExplorerListColumnCollection = dataExplorer.getListRowsColumns()
    ' Column order defines the cells filled below. The first column becomes each item's text and
    ' the rest become subitems in sequence.
    If columnCollection IsNot Nothing Then
      For Each column In columnCollection
        formListView.lstExplorer.Columns.Add(column.Caption, column.Width, column.Alignment)
      Next
    Else
      formListView.Dispose()
      Return ExplorerStatus.stRowOrColumnIsUndefinedOrEmpty
    End If

    ' A missing table is reported with the same status as missing columns, after the dialog is
    ' disposed.
    dt = dataExplorer.getListRows()

    ' populate list items

    If dt IsNot Nothing Then
      For i As Integer = 0 To dt.Rows.Count - 1
        ' For example, with three columns, column 0 supplies the item text and columns 1 and 2
        ' supply the two subitems. The Tag keeps the NodeKeyName value, which is what the function
        ' returns.
        item = formListView.lstExplorer.Items.Add(CStr(dt.Rows(i)(columnCollection(0).Column)))
        item.Tag = dt.Rows(i)(dataExplorer.NodeKeyName)
        For j As Integer = 1 To columnCollection.Count - 1
          item.SubItems.Add(CStr(dt.Rows(i)(columnCollection(j).Column)))
        Next
      Next
    Else
      formListView.Dispose()
      Return ExplorerStatus.stRowOrColumnIsUndefinedOrEmpty
    End If

    ' select 1st item
    If formListView.lstExplorer.Items.Count > 0 Then formListView.lstExplorer.Items(0).Selected = True

    ' show form
    result = formListView.ShowDialog()

    ' get result
    If result = Windows.Forms.DialogResult.OK And formListView.lstExplorer.SelectedItems.Count = 1 Then
      ' The tag is converted with CInt, so the explorer's key column must hold integer-convertible
      ' values.
      Dim selectedTag As Integer = CInt(formListView.lstExplorer.SelectedItems(0).Tag)
      ' The dialog is disposed on every return path, including both early exits.
      formListView.Dispose()
      Return selectedTag
    Else
      formListView.Dispose()
      Return ExplorerStatus.stNoResult
    End If

  End Function

  ''' <summary>
  ''' Lets the user pick a matched prelogged lab test and passes its ID to LabTestPreloggedUtil to
  ''' produce a recommendation.
  ''' </summary>
  Private Sub createDetailRecommendation()
    Dim prelogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Matched)
    Dim selectedID As Integer

    selectedID = getSelectedID(prelogged)

    ' A result below stNoResult is an error status and a result of zero or more is a real ID. The
    ' remaining case is the cancel status, which does nothing.
    If selectedID < ExplorerStatus.stNoResult Then
      MessageBox.Show("Unable to get detail information from a selected LabTest", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    ElseIf selectedID >= 0 Then
      Dim preloggedUtil As New LabTestPreloggedUtil
      preloggedUtil.LabTestRecommendation(selectedID)
    Else
      ' cancel do nothing
    End If

  End Sub

  ''' <summary>
  ''' nSelectedTabIndex is passed through so the detail form opens on that tab. It defaults to the
  ''' first tab.
  ''' </summary>
  Private Sub modifyDetailRecommendation(Optional ByVal nSelectedTabIndex As Integer = 0)
    Dim recommendationExplorer As New Data.Recommendation
    Dim selectedID As Integer

    selectedID = getSelectedID(recommendationExplorer)

    If selectedID < ExplorerStatus.stNoResult Then
      MessageBox.Show("Unable to get detail information from a selected Recommendation", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    ElseIf selectedID >= 0 Then
      showFrmDetailRecommendation(recommendationExplorer, selectedID, nSelectedTabIndex)
    Else
      ' cancel do nothing
    End If

  End Sub

  ''' <summary>
  ''' Opens the explorer's detail form in edit mode for nID. The tab index is used only when it lies
  ''' from 0 to Tabs.Count - 1. For example, with 4 tabs, 3 selects the last tab, while 4 or -1
  ''' leave the form's own default and AlwaysShowFirstTab untouched.
  ''' </summary>
  Private Sub showFrmDetailRecommendation(ByVal dataExplorer As Explorer, ByVal nID As Integer, ByVal nSelectedTabIndex As Integer)
    Dim frmDetail As frmDetailRecommendation = Nothing

    frmDetail = dataExplorer.formDetail(EditModes.Edit, nID)
    If frmDetail IsNot Nothing Then
      Try
        If nSelectedTabIndex >= 0 And nSelectedTabIndex < frmDetail.TabControl_Recommendation.Tabs.Count Then
          ' AlwaysShowFirstTab is cleared before selecting the tab so the chosen tab is not
          ' overridden by the first one.
          frmDetail.AlwaysShowFirstTab = False
          frmDetail.TabControl_Recommendation.SelectedTabIndex = nSelectedTabIndex
        End If

        ' Modal forms are disposed here once closed. Non-modal forms are handed to ShowForm and
        ' stay alive after this method returns.
        If dataExplorer.ShowModalForm Then
          frmDetail.ShowDialog()
          frmDetail.Dispose()
        Else
          ShowForm(frmDetail)
        End If
      Catch ex As Exception
        ' On any exception, the message is shown and the form is closed and disposed, whether it
        ' was shown modally or not.
        MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        frmDetail.Close()
        frmDetail.Dispose()
      End Try
    End If
  End Sub

  Private Sub rbbHomeNewSampleOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbHomeNewSampleOrder.Click

  End Sub

  ''' <summary>
  ''' Picks a prelogged lab test and opens it for editing through the explorer's own executeEdit. It
  ''' uses the same error and cancel test as the other selection paths.
  ''' </summary>
  Private Sub rbbHomeModifySampleOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbHomeModifySampleOrder.Click
    Dim prelogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
    Dim selectedID As Integer

    selectedID = getSelectedID(prelogged)

    If selectedID < ExplorerStatus.stNoResult Then
      MessageBox.Show("Unable to get detail information from a Prelogged LabTest", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    ElseIf selectedID >= 0 Then
      prelogged.executeEdit(prelogged, selectedID)
    Else
      ' cancel do nothing
    End If
  End Sub

  Private Sub rbbHomeImportLabResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbHomeImportLabResult.Click
    Dim labTestImporter As New LabTestImport()
    labTestImporter.ImportLabTest(Me)
    ' Explorers are refreshed after the import so their lists include the new results.
    refreshExplorers()
  End Sub

  Private Sub rbbHomeReloadLabResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim reloadUtil As New LabTestImportSoilMateUtil
    ' The reload passes this form to the utility, and the explorers are refreshed afterwards as
    ' for an import.
    reloadUtil.ReloadLabTest(Me)

    refreshExplorers()
  End Sub

  ''' <summary>
  ''' Shows the unpaid lab tests with their total, then collects payment details, sends them to the
  ''' service and imports the returned results. It returns silently when the email is empty, no
  ''' unpaid tests exist or the service is missing. A Nothing account list selects card payment, a
  ''' non-empty list selects direct debit, and an empty list stops with a message.
  ''' </summary>
  Private Sub proceedToPayLabTest(ByVal strEmail As String, ByRef unpaidLabTest As SoilMateService.UnpaidLabTestsData, ByRef sms As SoilMateService.SoilMateService)
    Dim nRet As DialogResult
    Dim frmListView As frmListViewSelection
    Dim strCaption As String

    If strEmail Is Nothing Then Exit Sub
    If strEmail.Length = 0 Then Exit Sub
    If unpaidLabTest Is Nothing OrElse unpaidLabTest.UnpaidLabTestList.Count = 0 Then Exit Sub
    If sms Is Nothing Then Exit Sub

    ' If TotalAmount is 1234.5 and GSTAmount is 112.23, the caption reads "Total Amount :
    ' $1,234.50 (includes $112.23 GST)".
    strCaption = "Total Amount : " & Format(unpaidLabTest.PaymentInfo.TotalAmount, "$###,##0.00") & " (includes " & Format(unpaidLabTest.PaymentInfo.GSTAmount, "$###,##0.00") & " GST)"

    frmListView = New frmListViewSelection(strCaption, False)
    With frmListView
      .Icon = Me.Icon
      With .btnOk
        .Text = "Proceed to Payment"     'wordings refer to Payment
        '=== Double OK Button ===
        .Height = .Height * 2           'Double the size of OK Button
        ' Cancel is moved to 10 pixels below the doubled OK button so the two do not overlap.
        frmListView.btnCancel.Top = .Bottom + 10   'Set top of Cancel button to the bottom of OK Button (10 pixels gap)
      End With

      ' These eleven columns match, in order, the eleven values added for each test below.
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

      For Each labTest As SoilMateService.LabTestData In unpaidLabTest.UnpaidLabTestList
        Dim lvi As ListViewItem
        lvi = .lstExplorer.Items.Add(labTest.SampleBarCode)
        lvi.SubItems.Add(labTest.TestCode)
        lvi.SubItems.Add(labTest.TestType)
        ' Only the date parts are shown, so the time of day is dropped.
        lvi.SubItems.Add(labTest.ReceivedDate.Date)
        lvi.SubItems.Add(labTest.AnalysisDate.Date)
        lvi.SubItems.Add(labTest.CreatedDate.Date)
        lvi.SubItems.Add(labTest.PurchaseOrderNo)
        lvi.SubItems.Add(labTest.Amount.ToString("$###,##0.00"))
        lvi.SubItems.Add(labTest.GSTAmount.ToString("$###,##0.00"))
        ' The row total is computed locally. For example, an Amount of 50 with GST of 5 shows
        ' "$55.00".
        lvi.SubItems.Add((labTest.Amount + labTest.GSTAmount).ToString("$###,##0.00"))
        lvi.SubItems.Add(labTest.Status)
      Next
    End With

    nRet = frmListView.ShowDialog()
    ' The list dialog is disposed before payment starts; only its result is used afterwards.
    frmListView.Dispose()

    If nRet <> Windows.Forms.DialogResult.OK Then Exit Sub

    Dim frmPay As frmPaymentDetail
    ' With no account list, the card form type is used and a Nothing array is passed for accounts.
    If unpaidLabTest.DirectDebitCustomerAccountList Is Nothing Then
      Dim tmp As SoilMateService.DirectDebitCustomerData() = Nothing
      frmPay = New frmPaymentDetail(frmPaymentDetail.FormType.LOCAL_DEALER, tmp)
    Else
      If unpaidLabTest.DirectDebitCustomerAccountList.Count > 0 Then
        frmPay = New frmPaymentDetail(frmPaymentDetail.FormType.LOCAL_DEALER_DD, unpaidLabTest.DirectDebitCustomerAccountList)
      Else
        ' An empty account list means no usable direct debit account, so the method explains this
        ' and stops without showing the payment form.
        MsgBox("Our system indicates that you might not have provided a direct debit account yet, or that a recent transaction for this account has been rejected." & vbCrLf & vbCrLf &
               "To setup an account, please return to us the signed DDR form by fax or post." & vbCrLf & vbCrLf &
               "To activate this account, please ensure that sufficient funds have been deposited. Kindly phone Fieldcrest Accounts or send email to ""accounts@fieldcrest.example"" if funds have been deposited to this account.", MsgBoxStyle.Exclamation, "Error")
        Exit Sub
      End If
    End If

    With frmPay
      ' Payment ID, reference number and amount all come from the service's PaymentInfo.
      .PaymentID = unpaidLabTest.PaymentInfo.PaymentID
      .PaymentReferenceNo = unpaidLabTest.PaymentInfo.OnlinePaymentNo
      .PaymentAmount = unpaidLabTest.PaymentInfo.TotalAmount

      nRet = .ShowDialog
      If nRet = DialogResult.OK Then

        Dim pd As New SoilMateService.PaymentData
        pd.PaymentInfo = unpaidLabTest.PaymentInfo
        ' The same Nothing test as above chooses card or direct debit, so the data sent matches
        ' the form type that was shown.
        If unpaidLabTest.DirectDebitCustomerAccountList Is Nothing Then
          ' Each card field is passed through DES.encrypt separately before being placed in
          ' PaymentData.
          pd.CreditCardNumber = DES.encrypt(frmPay.txtCreditCardNumber.Text)
          pd.CreditCardCVV = DES.encrypt(frmPay.txtCardVerificationValue.Text)
          pd.CreditCardExpirationMonth = DES.encrypt(frmPay.CreditCardExpirationMonth)
          pd.CreditCardExpirationYear = DES.encrypt(frmPay.CreditCardExpirationYear)
          pd.CreditCardHolderName = DES.encrypt(frmPay.txtCreditCardHolderName.Text)
          pd.DirectDebitCustomerAccount = Nothing
        Else
          pd.DirectDebitCustomerAccount = New SoilMateService.DirectDebitCustomerData

          With pd.DirectDebitCustomerAccount
            ' The selected account item's Text becomes the account, and its Value becomes the
            ' gateway customer ID, each encrypted.
            .Account = DES.encrypt(CType(frmPay.cmbDirectDebitAccount.SelectedItem, ComboBoxItem).Text)
            .GatewayCustomerID = DES.encrypt(CType(frmPay.cmbDirectDebitAccount.SelectedItem, ComboBoxItem).Value)
          End With
        End If

        Dim paidLabTest As SoilMateService.PaidLabTestsData

        ' The wait cursor covers the blocking service call and is restored once it returns.
        Cursor = Cursors.WaitCursor
        paidLabTest = sms.payNewLabTest(strEmail, pd)
        Cursor = Cursors.Default

        If paidLabTest IsNot Nothing Then
          ' Status "0" imports the returned data when present. Status "5" reports that no new
          ' results exist. Any other status shows the service's error message, or the status code
          ' when that message is empty.
          Select Case paidLabTest.Status
            Case "0"
              If paidLabTest.Data IsNot Nothing Then
                Dim labTestImporter As New LabTestImport()
                labTestImporter.ImportLabTest(paidLabTest.Data)
                refreshExplorers()
              Else
                MsgBox("Online payment procedure succeeded, but the return value is empty.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
              End If

            Case "5"
              ' This status is to do with previously downloaded tests, not payment. We are, however, still trying to proceed to payment, therefore
              ' an Online payment would not have been processed.
              MsgBox("No new Lab Result available.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

            Case Else
              If paidLabTest.ErrorMessage.Length > 0 Then
                MsgBox(paidLabTest.ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
              Else
                MsgBox("Online payment procedure failed! Error Code: " & paidLabTest.Status, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
              End If
          End Select
        Else
          MsgBox("Online payment procedure failed! Unable to download new lab tests.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        End If
      Else
        ' A Retry result restarts the whole flow recursively with the same arguments, reshowing
        ' the list. This form is disposed only after that recursive call returns.
        If nRet = Windows.Forms.DialogResult.Retry Then proceedToPayLabTest(strEmail, unpaidLabTest, sms)
      End If

      ' The payment form is disposed on every path that reaches the payment dialog.
      .Dispose()
      frmPay = Nothing
    End With
  End Sub
End Class
