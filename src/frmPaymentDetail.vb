''' <summary>
''' Collects and confirms a payment in one of two layouts: card entry (LOCAL_DEALER) or choosing a
''' stored direct-debit account (LOCAL_DEALER_DD). The constructor fixes the mode, hides and shifts
''' panels to fit it, and buffers the debit accounts. Load then copies PaymentAmount and
''' PaymentReferenceNo into text boxes, fills the combos and builds the pop-up help and policy
''' forms. The validation helpers mark controls through ErrorProvider1 as focus leaves them and also
''' gate the Process Payment button, which asks for confirmation and closes with DialogResult.OK.
''' Pop-ups open modeless, are hidden whenever this form is activated again, and are disposed when
''' it closes.
''' </summary>
Public Class frmPaymentDetail
#Region "Constants"
    Private Const DEFAULT_CURRENCY As String = "AUD"
    ''' <summary>
    ''' Upper bound compared against the payment amount in the direct-debit branch of
    ''' btnProcessPayment; only amounts strictly above it are blocked, and only for a bank-account
    ''' entry.
    ''' </summary>
    Private Const SINGLE_TRANSACTION_LIMIT As Double = 2000
#End Region

#Region "declarations"
    ''' <summary>
    ''' The mode is read only by the Select Case statements in the constructor, Load and
    ''' btnProcessPayment. The values are 2 ^ 1 = 2 and 2 ^ 2 = 4, and they are only ever tested for
    ''' equality.
    ''' </summary>
    Public Enum FormType
        LOCAL_DEALER = 2 ^ 1
        LOCAL_DEALER_DD = 2 ^ 2
    End Enum

    ''' <summary>
    ''' Year entry for cmbYear that shows the four-digit year but carries a two-digit Value, which
    ''' CreditCardExpirationYear returns.
    ''' </summary>
    Public Class ComboBoxYearItem
        Inherits ComboBoxItem
        Public Sub New(ByVal nYearName As UInt32)
            MyBase.New(nYearName.ToString)
            ' Replaces the value set by the base constructor with the last two digits of the year,
            ' e.g. 2027 Mod 100 = 27 gives "27".
            Me.Value = CStr(nYearName Mod 100)
        End Sub
        Public Sub New(ByVal nYearID As UInt32, ByVal nYearName As UInt32)
            MyBase.New(nYearID.ToString, nYearName.ToString)
        End Sub
    End Class

    ''' <summary>
    ''' Set once in the constructor and never changed, so the panel layout, Load and the button
    ''' handler always agree on the mode.
    ''' </summary>
    Private m_frmType As FormType
    ''' <summary>
    ''' Holds the accounts between the constructor and Load, which copies them into
    ''' cmbDirectDebitAccount; it stays empty in card mode.
    ''' </summary>
    Private m_listLocalDealerDDAccount As New List(Of ComboBoxItem)
    ''' <summary>
    ''' Created only in card mode, so in direct-debit mode it stays Nothing and the show, hide and
    ''' dispose helpers skip it.
    ''' </summary>
    Private m_frmCVVInfo As frmCVVInfo = Nothing
    ''' <summary>
    ''' These three pop-ups are created on every Load in both modes. Each is shown by its link,
    ''' hidden on Activated and disposed in FormClosing.
    ''' </summary>
    Private m_frmPrivacyPolicy As frmRichEdit = Nothing
    Private m_frmTermsConditions As frmRichEdit = Nothing
    Private m_frmRefundPolicy As frmRichEdit = Nothing
#End Region

#Region "constructor"
    ''' <summary>
    ''' Layout depends on the mode. Panels that are not needed are hidden, and the panels below them
    ''' move up by the freed height so that no gap is left, and the form shrinks by the same amount.
    ''' </summary>
    Public Sub New(Optional ByVal frmType As FormType = FormType.LOCAL_DEALER, Optional ByRef ddCustomerDataList As SoilMateService.DirectDebitCustomerData() = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_frmType = frmType
        ' In card mode pnlTop and the debit panel are hidden. pnlMiddle, pnlLocalDealer and
        ' pnlBottom each move up by pnlTop's height, and the form loses that height too.
        Select Case Me.m_frmType
            Case FormType.LOCAL_DEALER
                Me.pnlTop.Visible = False
                Me.pnlMiddle.Top -= Me.pnlTop.Height
                Me.pnlLocalDealerDD.Visible = False
                Me.pnlLocalDealer.Top -= Me.pnlTop.Height
                Me.pnlBottom.Top -= Me.pnlTop.Height
                Me.Height -= Me.pnlTop.Height

            ' In debit mode the card panel is hidden and the smaller debit panel takes its slot.
            ' pnlBottom and the form shrink by the height difference, e.g. a 200-pixel card panel
            ' and a 120-pixel debit panel move the bottom up 80 pixels.
            Case FormType.LOCAL_DEALER_DD
                Me.pnlLocalDealer.Visible = False
                Me.pnlBottom.Top -= Me.pnlLocalDealer.Height - Me.pnlLocalDealerDD.Height
                Me.Height -= Me.pnlLocalDealer.Height - Me.pnlLocalDealerDD.Height

                Me.cmbDirectDebitAccount.Focus()

                ' With no list passed in, the combo stays empty, so validateComboBox later fails
                ' on SelectedIndex -1 and payment cannot proceed.
                If Not ddCustomerDataList Is Nothing Then
                    For Each ddCustomerData As SoilMateService.DirectDebitCustomerData In ddCustomerDataList
                        ' The gateway customer ID and the account are passed together so that each
                        ' combo entry keeps both.
                        Me.m_listLocalDealerDDAccount.Add(New ComboBoxItem(ddCustomerData.GatewayCustomerID, ddCustomerData.Account))
                    Next
                End If

        End Select
    End Sub
#End Region

#Region "properties"
    ''' <summary>
    ''' Stored for the caller; no control on this form reads or writes it.
    ''' </summary>
    Private m_nPaymentID As Integer
    Public Property PaymentID() As Integer
        Get
            Return Me.m_nPaymentID
        End Get
        Set(ByVal value As Integer)
            Me.m_nPaymentID = value
        End Set
    End Property
    ''' <summary>
    ''' Copied into txtPaymentAmount only in Load, so it must be set before the form is shown. Later
    ''' changes do not reach the text box.
    ''' </summary>
    Private m_nPaymentAmount As Decimal
    Public Property PaymentAmount() As Decimal
        Get
            Return Me.m_nPaymentAmount
        End Get
        Set(ByVal value As Decimal)
            Me.m_nPaymentAmount = value
        End Set
    End Property
    ''' <summary>
    ''' Like PaymentAmount, this is copied into txtPaymentReferenceNo once in Load.
    ''' </summary>
    Private m_nPaymentReferenceNo As String
    Public Property PaymentReferenceNo() As String
        Get
            Return Me.m_nPaymentReferenceNo
        End Get
        Set(ByVal value As String)
            Me.m_nPaymentReferenceNo = value
        End Set
    End Property

    ''' <summary>
    ''' Derives the month from the item position, which assumes cmbMonth lists January first: index
    ''' 0 gives "01" and index 11 gives "12". With no selection, -1 + 1 gives "00".
    ''' </summary>
    Public ReadOnly Property CreditCardExpirationMonth() As String
        Get
            Return (Me.cmbMonth.SelectedIndex + 1).ToString("D2")
        End Get
    End Property
    ''' <summary>
    ''' Returns the two-digit Value of the selected ComboBoxYearItem. With no selection the cast
    ''' yields Nothing and reading Value throws, so read it only after cmbYear has passed
    ''' validateComboBox, as btnProcessPayment ensures.
    ''' </summary>
    Public ReadOnly Property CreditCardExpirationYear() As String
        Get
            Return CType(Me.cmbYear.SelectedItem, ComboBoxYearItem).Value
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Centres the pop-up over this form and shows it modeless. For example, a parent at Left 100
    ''' and 600 wide with a child 400 wide gives 100 + (600 - 400) / 2 = 200. A Nothing form, such
    ''' as the CVV form in debit mode, is ignored.
    ''' </summary>
    Private Sub showForm(ByRef frm As Form)
        If Not frm Is Nothing Then
            With frm
                .Left = Me.Left + (Me.Width - .Width) / 2
                .Top = Me.Top + (Me.Height - .Height) / 2
                .Show()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Hides only a form that exists and is visible, so the Activated handler can call it for every
    ''' pop-up without checks.
    ''' </summary>
    Private Sub hideForm(ByRef frm As Form)
        If Not frm Is Nothing Then
            If frm.Visible Then
                frm.Hide()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disposes the pop-up but leaves the field pointing at it. The helper runs only from
    ''' FormClosing.
    ''' </summary>
    Private Sub disposeForm(ByRef frm As Form)
        If Not frm Is Nothing Then
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for a control that is non-empty and, when bCheckNumber is set, passes
    ''' IsNumeric. On success it clears the control's error icon by setting an empty message, so one
    ''' call both reports and resets the state. The same helper backs the Leave and Validating
    ''' handlers and the button gate.
    ''' </summary>
    Private Function validateTextBox(ByRef ctl As TextBox, Optional ByVal bCheckNumber As Boolean = False) As Boolean
        If ctl.Text.Length = 0 Then
            Me.ErrorProvider1.SetError(ctl, "This fileld is mandatory!")
            Return False
        ElseIf bCheckNumber AndAlso Not IsNumeric(ctl.Text) Then
            Me.ErrorProvider1.SetError(ctl, "This fileld is numeric!")
            Return False
        Else
            Me.ErrorProvider1.SetError(ctl, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' An unselected combo has SelectedIndex -1. Any selection, including the default that Load
    ''' sets, passes and clears the icon.
    ''' </summary>
    Private Function validateComboBox(ByRef ctl As ComboBox) As Boolean
        If ctl.SelectedIndex = -1 Then
            Me.ErrorProvider1.SetError(ctl, "Please select an option!")
            Return False
        Else
            Me.ErrorProvider1.SetError(ctl, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' InStr returns 0 when the typed character is not in the allowed set of digits, Backspace, Tab
    ''' and Enter. Marking the event Handled then drops the keystroke, so typing "-" or a space has
    ''' no effect.
    ''' </summary>
    Private Sub numberOnly(ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If InStr("0123456789" & vbBack & vbTab & vbCr, e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub frmPaymentDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses Decimal.ToString, and btnProcessPayment later parses this text back with CDbl.
        Me.txtPaymentAmount.Text = Me.m_nPaymentAmount.ToString
        Me.txtPaymentReferenceNo.Text = Me.m_nPaymentReferenceNo

        Select Case Me.m_frmType
            Case FormType.LOCAL_DEALER
                Me.m_frmCVVInfo = New frmCVVInfo
                ' Taking the links out of the tab order keeps Tab moving between the entry fields.
                Me.lklWhatIsCVV.TabStop = False

                ' Offers the current year, the two before it and the five after it, eight entries
                ' in all. If the current year is Y, the list runs from Y-2 to Y+5, and index 2
                ' selects Y.
                Dim nYearIndex As Integer = Now.Year
                Dim nStart As Integer = nYearIndex - 2
                Dim nEnd As Integer = nYearIndex + 5
                For i As Integer = nStart To nEnd
                    Dim cbiYear As New ComboBoxYearItem(i)
                    Me.cmbYear.Items.Add(cbiYear)
                Next
                Me.cmbYear.SelectedIndex = 2
            Case FormType.LOCAL_DEALER_DD
                ' Copies the buffered accounts and preselects the first one, so that an account
                ' list with entries passes validation without the user touching the combo.
                If Me.m_listLocalDealerDDAccount.Count > 0 Then
                    For Each cbi As ComboBoxItem In Me.m_listLocalDealerDDAccount
                        Me.cmbDirectDebitAccount.Items.Add(cbi)
                    Next
                    Me.cmbDirectDebitAccount.SelectedIndex = 0
                End If

                ' RTF notice shown only to debit customers. It warns that they need sufficient
                ' available funds and that rejected bank-account transactions carry fees.
                rtbDirectDebitCustomer.Rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}}" & vbCrLf & _
"{\colortbl ;\red255\green0\blue0;}" & vbCrLf & _
"\viewkind4\uc1\pard\sa200\sl276\slmult1\lang9\f0\fs17 The system has recognised you as a \b Direct Debit Customer\b0 . Your Credit Card or Banking Account (or both) have been set up as requested by you, to enable payment.\par" & vbCrLf & _
"\cf1\b Important Notice - Reading this may assist you avoiding unnecessary fees.\par" & vbCrLf & _
"\cf0 Please ensure you have sufficient \ul available\ulnone  funds before confirming payment.Insufficient available funds and rejected payments:\b0  Some financial institutions approve transactions slightly above available funds and then charge fees for being overdrawn. Riverbend Agronomics makes you aware of this issue so that you may avoid incurring such fees.\ul Direct Debit Credit Card\ulnone  transactions are able to be processed in real time and rejected due to insufficient funds immediately with no rejection fees (i.e. Transaction Approved/Not approved, failed rejected.) \ul Direct Debit Banking Account\ulnone  transactions are processed over a number of days (All transactions are Accepted.) Banking institutions will charge a rejection fee for each rejected transaction generally due to insufficient funds at the time of processing (the fee is at their discretion.) Riverbend Agronomics will additionally charge a rejection fee of $33 (includes GST) for each rejected transaction. To avoid these fees, please ensure you have sufficient \ul available\ulnone  funds before making the transaction.\par" & vbCrLf & _
"}" & vbCrLf & _
""
        End Select

        ' Applies to both modes because the policy links appear in each layout.
        Me.lklPrivacyPolicy.TabStop = False
        Me.lklTermsConditions.TabStop = False
        Me.lklRefundPolicy.TabStop = False

        ' Each policy pop-up is a frmRichEdit whose title and rtbText content are filled here as
        ' fixed RTF strings.
        Me.m_frmPrivacyPolicy = New frmRichEdit
        With Me.m_frmPrivacyPolicy
            .Text = "Privacy Policy"
            .rtbText.Rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}}" & vbCrLf & _
"\viewkind4\uc1\pard\sa200\sl276\slmult1\lang9\b\f0\fs17 Riverbend Agronomics is committed to protecting your privacy and the responsible handling of your personal information. This commitment is supported by the new laws dealing with personal information that may be collected by the company in receiving feedback, comments or online payments.\par" & vbCrLf & _
"\fs20\par" & vbCrLf & _
"Cookies\b0\fs17\par" & vbCrLf & _
"You can access and browse our website anonymously, without disclosing your personal information. However, when you choose to register to our website, we will collect information about you. If you tick \ldblquote Remember me next time\rdblquote  on the log-in, your login details will be retained for the next time you use the form. A cookie is a small amount of data that is sent to your browser from our web server and stored on your computer's hard drive. Cookies give the server information about a user's identity and website visiting patterns and preferences. The use of cookies is an industry standard and you'll find most major websites use them.\par" & vbCrLf & _
"You also have choices with respect to cookies. By modifying your Internet browser settings you have the choice to accept all cookies, to be notified when a cookie is set, or to reject all cookies.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Collection, Use and Disclosure of Information\b0\fs17\par" & vbCrLf & _
"If you provide personal details to us on any online form and tick the 'Remember my details' option, your contact details will be retained for the next time you use that form, by being saved as a cookie on the computer you are currently using. However, the subject matter you send us is not saved in this cookie. If you have entered your email address on a feedback form, you will automatically receive a confirmation email containing your contact details and your message. We recommend you only use this option on your home computer (i.e.: not a public access computer within a library, Internet cafe or any other shared computer). Your personal contact details will be viewable if another user of the computer you are currently using revisits the Riverbend Agronomics website. We will only use the personal information provided by you for the purposes for which it was collected and any other authorised use. The information we collect may also be used for our own planning and research purposes to improve the services to our customers. We will never reveal personal information we collect to third parties, unless disclosure is required or authorised by law. We will also protect the quality and integrity of your personally identifiable information. We will utilise appropriate technologies and security methods to store the information collected and prevent unauthorised access and improper use of the information.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Accessing and Updating your Personal Information\par" & vbCrLf & _
"\b0\fs17 If you need to access or correct any personal information we hold about you, please contact us using the Contact Us option on our website. Please provide as much detail as you can about the particular information you need, in order to help us to retrieve it.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Paying By Credit Card Online\par" & vbCrLf & _
"\b0\fs17 When you make payments over our website, the transaction occurs directly between the bank and our payment gateway provider, SecurePay. We cannot  access any of your credit carddetails.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Further Information\par" & vbCrLf & _
"\b0\fs17 If you have any queries or need further information regarding privacy issues, please contact us.\par" & vbCrLf & _
"Riverbend Agronomics PO Box 100 Sampletown QLD 4000 Tel: 1800 000 000 Email: info@riverbend-agronomics.example\par" & vbCrLf & _
"}" & vbCrLf & _
""
        End With

        Me.m_frmTermsConditions = New frmRichEdit
        With Me.m_frmTermsConditions
            .Text = "Terms and Conditions"
            .rtbText.Rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}}" & vbCrLf & _
"\viewkind4\uc1\pard\sa200\sl276\slmult1\lang9\f0\fs17 Lab Test Results received by our website from the appointed labs may be paid by credit card through our secure payment gateway.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Prices\par" & vbCrLf & _
"\b0\fs17 The prices of lab tests are obtained from your Riverbend Agronomics Accounts Manager.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Online Payment Security\par" & vbCrLf & _
"\b0\fs17 SecurePay's Payment Servers take advantage of Firewall protection and IP restriction, limiting server access only to trusted parties. Transaction data, including customers' credit card details, sent between SecurePay clients and the SecurePay Payment System is encrypted using 1024-bit PKI encryption, which is considered realistically unbreakable. Secure data entered into the SecurePay website is also encrypted using a 128-bit SSL certificate provided by VeriSign. Customers' credit card numbers are never openly stored within the SecurePay System. Transaction data is stored with a truncated PAN -- an abbreviated version of the credit card number --so that merchants can still distinguish transactions, while full credit card details are never stored. In the case of Periodic Payments, where a customer's credit card number must be stored, the PAN is encrypted using SecurePay's strong encryption methods, and stored as a binary string, ensuring protection. This encrypted number can only be decrypted by SecurePay's software, and is never disclosed, even to system operators. SecurePay ensures merchants' and their customers' security using only the latest and strongest measures available. Research and development in this area is continuous to keep SecurePay's Payment System up-to-date, and truly secure.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Tax Invoice\par" & vbCrLf & _
"\b0\fs17 A Tax Invoice / Receipt will be issued with your order on receipt of payment to Riverbend Agronomics.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Delivery\par" & vbCrLf & _
"\b0\fs17 Riverbend Agronomics utilises a system that delivers the lab test results immediately after a successful online payment transaction. Riverbend Agronomics has no liability whatsoever for any loss or damage suffered by the purchaser as a consequence of any delay to deliver the goods on time.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Privacy\par" & vbCrLf & _
"\b0\fs17 Click \ldblquote\ul Privacy Policy\ulnone\rdblquote  link on the parent window to read the privacy and security policy.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Refunds or Returns\par" & vbCrLf & _
"\b0\fs17 Click \ldblquote\ul Refund Policy\ulnone\rdblquote  link on the parent window to read our return or refund policy.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Cancellation or Variation of Order\par" & vbCrLf & _
"\b0\fs17 Purchase orders are pre-logged via our website. As soon as lab tests are received by our system from your appointed laboratory, they may completely fill or partially fill your purchase order. You are billed when the lab has analysed your samples. Should you wish to cancel the order, you should do so by contacting your laboratory.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Limitation of Liability\par" & vbCrLf & _
"\b0\fs17 Riverbend Agronomics\rquote s liability to the purchaser arising in connection with the use of the lab test results is limited to the cost of the lab test. Riverbend Agronomics has no liability for any incidental, consequential or indirect damages.\par" & vbCrLf & _
"\b\fs20\par" & vbCrLf & _
"Governing Law\par" & vbCrLf & _
"\b0\fs17 The sale of lab test results is governed by the law applicable in the state of Queensland.\par" & vbCrLf & _
"}" & vbCrLf & _
""
        End With

        Me.m_frmRefundPolicy = New frmRichEdit
        With Me.m_frmRefundPolicy
            .Text = "Refund Policy"
            .rtbText.Rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}}" & vbCrLf & _
"\viewkind4\uc1\pard\sa200\sl276\slmult1\lang9\f0\fs17 This policy is in addition to your statutory rights under the Trade Practices Act. For more information, please visit the {\field{\*\fldinst{HYPERLINK ""http://www.docep.wa.gov.au/ConsumerProtection/Content/Shopping/For_consumers/Can_I_take_it_back_or_get_a_re.html""}}{\fldrslt{\cf1\ul Department of Consumer and Employer Protection website}}}\ulnone\cf0\f0\fs17.\par" & vbCrLf & _
"\par" & vbCrLf & _
"\b\fs20 General Returns Policy\par" & vbCrLf & _
"\b0\fs17 If you wish to obtain a refund, or dispute an invoice, you must do so in accordance with this clause.\par" & vbCrLf & _
"   1. Except to the extent you raise a billing dispute in respect of a bill issued by us, you agree that the bill is valid and payable (and you must pay any undisputed amount included in the bill in accordance with our payment terms).\par" & vbCrLf & _
"   2. To raise a billing dispute, you must, within 3 months of the date of the bill, make a good faith request to us to investigate the specific charges or bill in dispute and provide details which show that a particular charge or bill is incorrect.\par" & vbCrLf & _
"   3. If you raise a billing dispute, then we will, within a reasonable time of your request, conduct investigations which are reasonably necessary and appropriate in the circumstances of the dispute. At the end of these investigations, if we reasonably determine that:\par" & vbCrLf & _
"          * there is an error in the bill, we will issue a corrected invoice or adjustment note as appropriate and, if you have overpaid as a result of the billing error, credit your account with the overpayment or, if you have cancelled your Service with us, refund the overpayment promptly after deduction of any other amounts due by you to us or a Related Entity; or\par" & vbCrLf & _
"          * the bill is correct, you must pay any outstanding amount.\par" & vbCrLf & _
"}" & vbCrLf & _
""
        End With
    End Sub

    ''' <summary>
    ''' A pop-up opened by a link takes the focus. When the user clicks back on this form, it is
    ''' activated again and any open pop-up is hidden rather than closed, so the next link click can
    ''' show it again.
    ''' </summary>
    Private Sub frmPaymentDetail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.hideForm(Me.m_frmCVVInfo)
        Me.hideForm(Me.m_frmPrivacyPolicy)
        Me.hideForm(Me.m_frmTermsConditions)
        Me.hideForm(Me.m_frmRefundPolicy)
    End Sub

    ''' <summary>
    ''' Child forms are created in Load and not owned by this form, so they are disposed here
    ''' explicitly when the form closes.
    ''' </summary>
    Private Sub frmPaymentDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.disposeForm(Me.m_frmCVVInfo)
        Me.disposeForm(Me.m_frmPrivacyPolicy)
        Me.disposeForm(Me.m_frmTermsConditions)
        Me.disposeForm(Me.m_frmRefundPolicy)
    End Sub

    ''' <summary>
    ''' These link handlers only position and show pre-built forms; the content was set in Load.
    ''' </summary>
    Private Sub lklWhatIsCVV_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklWhatIsCVV.LinkClicked
        Me.showForm(Me.m_frmCVVInfo)
    End Sub

    Private Sub lklPrivacyPolicy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklPrivacyPolicy.LinkClicked
        Me.showForm(Me.m_frmPrivacyPolicy)
    End Sub

    Private Sub lklTermsConditions_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklTermsConditions.LinkClicked
        Me.showForm(Me.m_frmTermsConditions)
    End Sub

    Private Sub lklRefundPolicy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklRefundPolicy.LinkClicked
        Me.showForm(Me.m_frmRefundPolicy)
    End Sub

    ''' <summary>
    ''' Validates according to the mode, shows a confirmation box, and only on OK sets
    ''' DialogResult.OK and closes. Cancel or a failed check leaves the form open so the user can
    ''' correct the entry.
    ''' </summary>
    Private Sub btnProcessPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcessPayment.Click
        Select Case Me.m_frmType
            Case FormType.LOCAL_DEALER
                ' AndAlso stops at the first failing control, so one click flags at most one new
                ' error. The checks run in the order number, CVV, month, year, then holder name.
                If Me.validateTextBox(Me.txtCreditCardNumber, True) _
                AndAlso Me.validateTextBox(Me.txtCardVerificationValue, True) _
                AndAlso Me.validateComboBox(Me.cmbMonth) _
                AndAlso Me.validateComboBox(Me.cmbYear) _
                AndAlso Me.validateTextBox(Me.txtCreditCardHolderName) Then
                    Dim strCardNumber As String = Me.txtCreditCardNumber.Text
                    ' Numbers of 16 or more characters are masked to their first and last three
                    ' characters, e.g. "4111111111111111" becomes "411....111". Shorter numbers
                    ' appear in full.
                    If strCardNumber.Length >= 16 Then
                        strCardNumber = Strings.Left(strCardNumber, 3) & "...." & Strings.Right(strCardNumber, 3)
                    End If
                    ' The amount is reformatted with thousands separators and two decimals, e.g.
                    ' 1234.5 becomes "1,234.50", and the expiry shows as MM/YY from the two
                    ' properties.
                    Dim strPaymentDetail As String = "Payment Details" & vbCrLf & _
                        "Card Holder: " & Me.txtCreditCardHolderName.Text & vbCrLf & _
                        "Card Number: " & strCardNumber & vbCrLf & _
                        "Card Expiry: " & Me.CreditCardExpirationMonth & "/" & Me.CreditCardExpirationYear & vbCrLf & _
                        "Transaction Amount: " & Format(CDbl(Me.txtPaymentAmount.Text), "###,##0.00") & " AUD" & vbCrLf & vbCrLf & _
                        "Payment Reference: " & Me.txtPaymentReferenceNo.Text
                    If MessageBox.Show(Me, strPaymentDetail, "Confirm Your Transaction", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                        ' Setting DialogResult before Close lets a caller using ShowDialog see OK.
                        ' Closing also runs FormClosing, which disposes the pop-ups.
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If

            Case FormType.LOCAL_DEALER_DD
                If Me.validateComboBox(Me.cmbDirectDebitAccount) Then
                    ' Blocks bank-account debits above the limit and lets card debits through. The
                    ' test is a case-sensitive substring match on the combo text "Bank Account",
                    ' e.g. 2500 on such an entry is refused, while exactly 2000 passes.
                    If (CDbl(Me.txtPaymentAmount.Text) > SINGLE_TRANSACTION_LIMIT) And (cmbDirectDebitAccount.Text.Contains("Bank Account") = True) Then
                        MessageBox.Show(Me, "Your transaction amounting to " & Format(CDbl(Me.txtPaymentAmount.Text), "$ ###,##0.00") & " exceeds the limit allowed by our third party payment gateway." & vbCrLf & vbCrLf & "Kindly contact our Helpdesk on how these results can be downloaded and your account settled.", "Total amount exceeds the limit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' The debit confirmation carries only the amount and reference, because
                        ' the chosen account is already visible in the combo.
                        Dim strPaymentDetail As String = "Payment Details" & vbCrLf & _
                           "Transaction Amount: " & Format(CDbl(Me.txtPaymentAmount.Text), "###,##0.00") & " AUD" & vbCrLf & _
                           "Payment Reference: " & Me.txtPaymentReferenceNo.Text
                        If MessageBox.Show(Me, strPaymentDetail, "Confirm Your Transaction", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The Validating and Leave handlers call the same helpers as the button. They never set
    ''' e.Cancel, so an invalid field shows its icon but focus is still allowed to move.
    ''' </summary>
    Private Sub txtCreditCardNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCreditCardNumber.Validating
        Me.validateTextBox(sender, True)
    End Sub

    Private Sub txtCardVerificationValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCardVerificationValue.Validating
        Me.validateTextBox(sender, True)
    End Sub

    Private Sub cmbMonth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbMonth.Validating
        Me.validateComboBox(sender)
    End Sub

    Private Sub cmbYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbYear.Validating
        Me.validateComboBox(sender)
    End Sub

    Private Sub txtCreditCardHolderName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCreditCardHolderName.Validating
        Me.validateTextBox(sender)
    End Sub

    ''' <summary>
    ''' Both the card number and the CVV box filter keystrokes to digits. validateTextBox still runs
    ''' IsNumeric on whatever text ends up in the box.
    ''' </summary>
    Private Sub txtCreditCardNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCreditCardNumber.KeyPress
        Me.numberOnly(e)
    End Sub

    Private Sub txtCardVerificationValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCardVerificationValue.KeyPress
        Me.numberOnly(e)
    End Sub

    ''' <summary>
    ''' Leave repeats the check that Validating performs, so the icon also updates whenever focus
    ''' leaves the box.
    ''' </summary>
    Private Sub txtCreditCardNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreditCardNumber.Leave
        Me.validateTextBox(sender, True)
    End Sub

    Private Sub txtCardVerificationValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCardVerificationValue.Leave
        Me.validateTextBox(sender, True)
    End Sub

    Private Sub cmbMonth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.Leave
        Me.validateComboBox(sender)
    End Sub

    Private Sub cmbYear_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbYear.Leave
        Me.validateComboBox(sender)
    End Sub

    Private Sub txtCreditCardHolderName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreditCardHolderName.Leave
        Me.validateTextBox(sender)
    End Sub

    ''' <summary>
    ''' In debit mode this is the only field validated, with the same helper the button uses.
    ''' </summary>
    Private Sub cmbDirectDebitAccount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbDirectDebitAccount.Validating
        Me.validateComboBox(sender)
    End Sub

    Private Sub cmbDirectDebitAccount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDirectDebitAccount.Leave
        Me.validateComboBox(sender)
    End Sub


End Class
