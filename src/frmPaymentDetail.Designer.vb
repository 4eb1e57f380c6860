<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentDetail))
        Me.lblPaymentReferenceNo = New System.Windows.Forms.Label
        Me.lblCreditCardNumber = New System.Windows.Forms.Label
        Me.lvlCardVerificationValue = New System.Windows.Forms.Label
        Me.lblExpiration = New System.Windows.Forms.Label
        Me.lblCreditCardHolderName = New System.Windows.Forms.Label
        Me.lblPaymentAmount = New System.Windows.Forms.Label
        Me.lklWhatIsCVV = New System.Windows.Forms.LinkLabel
        Me.txtPaymentReferenceNo = New System.Windows.Forms.TextBox
        Me.txtCreditCardNumber = New System.Windows.Forms.TextBox
        Me.txtCardVerificationValue = New System.Windows.Forms.TextBox
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.lblSlash = New System.Windows.Forms.Label
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.txtCreditCardHolderName = New System.Windows.Forms.TextBox
        Me.txtPaymentAmount = New System.Windows.Forms.TextBox
        Me.lblCurrency = New System.Windows.Forms.Label
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnProcessPayment = New System.Windows.Forms.Button
        Me.lklPrivacyPolicy = New System.Windows.Forms.LinkLabel
        Me.lklTermsConditions = New System.Windows.Forms.LinkLabel
        Me.picMasterCard = New System.Windows.Forms.PictureBox
        Me.picVisa = New System.Windows.Forms.PictureBox
        Me.picSecurePay = New System.Windows.Forms.PictureBox
        Me.txtSecurePay = New System.Windows.Forms.TextBox
        Me.lklRefundPolicy = New System.Windows.Forms.LinkLabel
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlLocalDealer = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlMiddle = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.rtbDirectDebitCustomer = New System.Windows.Forms.RichTextBox
        Me.pnlLocalDealerDD = New System.Windows.Forms.Panel
        Me.cmbDirectDebitAccount = New System.Windows.Forms.ComboBox
        Me.lblDirectDebitAccount = New System.Windows.Forms.Label
        CType(Me.picMasterCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVisa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSecurePay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLocalDealer.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlMiddle.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlLocalDealerDD.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPaymentReferenceNo
        '
        Me.lblPaymentReferenceNo.Location = New System.Drawing.Point(0, 3)
        Me.lblPaymentReferenceNo.Name = "lblPaymentReferenceNo"
        Me.lblPaymentReferenceNo.Size = New System.Drawing.Size(130, 17)
        Me.lblPaymentReferenceNo.TabIndex = 0
        Me.lblPaymentReferenceNo.Text = "Payment Reference No."
        Me.lblPaymentReferenceNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCreditCardNumber
        '
        Me.lblCreditCardNumber.Location = New System.Drawing.Point(0, 4)
        Me.lblCreditCardNumber.Name = "lblCreditCardNumber"
        Me.lblCreditCardNumber.Size = New System.Drawing.Size(130, 13)
        Me.lblCreditCardNumber.TabIndex = 0
        Me.lblCreditCardNumber.Text = "Credit Card Number"
        Me.lblCreditCardNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvlCardVerificationValue
        '
        Me.lvlCardVerificationValue.Location = New System.Drawing.Point(0, 29)
        Me.lvlCardVerificationValue.Name = "lvlCardVerificationValue"
        Me.lvlCardVerificationValue.Size = New System.Drawing.Size(130, 13)
        Me.lvlCardVerificationValue.TabIndex = 2
        Me.lvlCardVerificationValue.Text = "Card Verification Value"
        Me.lvlCardVerificationValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpiration
        '
        Me.lblExpiration.Location = New System.Drawing.Point(0, 54)
        Me.lblExpiration.Name = "lblExpiration"
        Me.lblExpiration.Size = New System.Drawing.Size(130, 13)
        Me.lblExpiration.TabIndex = 5
        Me.lblExpiration.Text = "Expiration"
        Me.lblExpiration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCreditCardHolderName
        '
        Me.lblCreditCardHolderName.Location = New System.Drawing.Point(0, 79)
        Me.lblCreditCardHolderName.Name = "lblCreditCardHolderName"
        Me.lblCreditCardHolderName.Size = New System.Drawing.Size(130, 13)
        Me.lblCreditCardHolderName.TabIndex = 9
        Me.lblCreditCardHolderName.Text = "Credit Card Holder Name"
        Me.lblCreditCardHolderName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPaymentAmount
        '
        Me.lblPaymentAmount.Location = New System.Drawing.Point(0, 3)
        Me.lblPaymentAmount.Name = "lblPaymentAmount"
        Me.lblPaymentAmount.Size = New System.Drawing.Size(130, 13)
        Me.lblPaymentAmount.TabIndex = 0
        Me.lblPaymentAmount.Text = "Payment Amount"
        Me.lblPaymentAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lklWhatIsCVV
        '
        Me.lklWhatIsCVV.AutoSize = True
        Me.lklWhatIsCVV.Location = New System.Drawing.Point(224, 29)
        Me.lklWhatIsCVV.Name = "lklWhatIsCVV"
        Me.lklWhatIsCVV.Size = New System.Drawing.Size(68, 13)
        Me.lklWhatIsCVV.TabIndex = 4
        Me.lklWhatIsCVV.TabStop = True
        Me.lklWhatIsCVV.Text = "(what's this?)"
        '
        'txtPaymentReferenceNo
        '
        Me.txtPaymentReferenceNo.Enabled = False
        Me.txtPaymentReferenceNo.Location = New System.Drawing.Point(142, 0)
        Me.txtPaymentReferenceNo.Name = "txtPaymentReferenceNo"
        Me.txtPaymentReferenceNo.ReadOnly = True
        Me.txtPaymentReferenceNo.Size = New System.Drawing.Size(150, 20)
        Me.txtPaymentReferenceNo.TabIndex = 1
        Me.txtPaymentReferenceNo.TabStop = False
        '
        'txtCreditCardNumber
        '
        Me.txtCreditCardNumber.Location = New System.Drawing.Point(142, 1)
        Me.txtCreditCardNumber.Name = "txtCreditCardNumber"
        Me.txtCreditCardNumber.Size = New System.Drawing.Size(150, 20)
        Me.txtCreditCardNumber.TabIndex = 1
        '
        'txtCardVerificationValue
        '
        Me.txtCardVerificationValue.Location = New System.Drawing.Point(142, 26)
        Me.txtCardVerificationValue.Name = "txtCardVerificationValue"
        Me.txtCardVerificationValue.Size = New System.Drawing.Size(60, 20)
        Me.txtCardVerificationValue.TabIndex = 2
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.Items.AddRange(New Object() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"})
        Me.cmbMonth.Location = New System.Drawing.Point(142, 51)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(60, 21)
        Me.cmbMonth.TabIndex = 3
        '
        'lblSlash
        '
        Me.lblSlash.AutoSize = True
        Me.lblSlash.Location = New System.Drawing.Point(211, 54)
        Me.lblSlash.Name = "lblSlash"
        Me.lblSlash.Size = New System.Drawing.Size(12, 13)
        Me.lblSlash.TabIndex = 7
        Me.lblSlash.Text = "/"
        '
        'cmbYear
        '
        Me.cmbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYear.FormattingEnabled = True
        Me.cmbYear.Location = New System.Drawing.Point(232, 51)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(60, 21)
        Me.cmbYear.TabIndex = 4
        '
        'txtCreditCardHolderName
        '
        Me.txtCreditCardHolderName.Location = New System.Drawing.Point(142, 76)
        Me.txtCreditCardHolderName.Name = "txtCreditCardHolderName"
        Me.txtCreditCardHolderName.Size = New System.Drawing.Size(150, 20)
        Me.txtCreditCardHolderName.TabIndex = 5
        '
        'txtPaymentAmount
        '
        Me.txtPaymentAmount.Enabled = False
        Me.txtPaymentAmount.Location = New System.Drawing.Point(142, 0)
        Me.txtPaymentAmount.Name = "txtPaymentAmount"
        Me.txtPaymentAmount.ReadOnly = True
        Me.txtPaymentAmount.Size = New System.Drawing.Size(81, 20)
        Me.txtPaymentAmount.TabIndex = 1
        Me.txtPaymentAmount.TabStop = False
        Me.txtPaymentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(229, 3)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(30, 13)
        Me.lblCurrency.TabIndex = 2
        Me.lblCurrency.Text = "AUD"
        '
        'btnBack
        '
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.btnBack.Location = New System.Drawing.Point(95, 26)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(107, 23)
        Me.btnBack.TabIndex = 6
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnProcessPayment
        '
        Me.btnProcessPayment.Location = New System.Drawing.Point(208, 26)
        Me.btnProcessPayment.Name = "btnProcessPayment"
        Me.btnProcessPayment.Size = New System.Drawing.Size(107, 23)
        Me.btnProcessPayment.TabIndex = 7
        Me.btnProcessPayment.Text = "Process Payment"
        Me.btnProcessPayment.UseVisualStyleBackColor = True
        '
        'lklPrivacyPolicy
        '
        Me.lklPrivacyPolicy.AutoSize = True
        Me.lklPrivacyPolicy.Location = New System.Drawing.Point(31, 72)
        Me.lklPrivacyPolicy.Name = "lklPrivacyPolicy"
        Me.lklPrivacyPolicy.Size = New System.Drawing.Size(73, 13)
        Me.lklPrivacyPolicy.TabIndex = 5
        Me.lklPrivacyPolicy.TabStop = True
        Me.lklPrivacyPolicy.Text = "Privacy Policy"
        '
        'lklTermsConditions
        '
        Me.lklTermsConditions.AutoSize = True
        Me.lklTermsConditions.Location = New System.Drawing.Point(110, 72)
        Me.lklTermsConditions.Name = "lklTermsConditions"
        Me.lklTermsConditions.Size = New System.Drawing.Size(109, 13)
        Me.lklTermsConditions.TabIndex = 6
        Me.lklTermsConditions.TabStop = True
        Me.lklTermsConditions.Text = "Terms and Conditions"
        '
        'picMasterCard
        '
        Me.picMasterCard.Image = CType(resources.GetObject("picMasterCard.Image"), System.Drawing.Image)
        Me.picMasterCard.Location = New System.Drawing.Point(362, 11)
        Me.picMasterCard.Name = "picMasterCard"
        Me.picMasterCard.Size = New System.Drawing.Size(60, 38)
        Me.picMasterCard.TabIndex = 20
        Me.picMasterCard.TabStop = False
        '
        'picVisa
        '
        Me.picVisa.Image = CType(resources.GetObject("picVisa.Image"), System.Drawing.Image)
        Me.picVisa.Location = New System.Drawing.Point(428, 11)
        Me.picVisa.Name = "picVisa"
        Me.picVisa.Size = New System.Drawing.Size(60, 38)
        Me.picVisa.TabIndex = 21
        Me.picVisa.TabStop = False
        '
        'picSecurePay
        '
        Me.picSecurePay.Image = CType(resources.GetObject("picSecurePay.Image"), System.Drawing.Image)
        Me.picSecurePay.Location = New System.Drawing.Point(14, 100)
        Me.picSecurePay.Name = "picSecurePay"
        Me.picSecurePay.Size = New System.Drawing.Size(90, 120)
        Me.picSecurePay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSecurePay.TabIndex = 22
        Me.picSecurePay.TabStop = False
        '
        'txtSecurePay
        '
        Me.txtSecurePay.Location = New System.Drawing.Point(110, 100)
        Me.txtSecurePay.Multiline = True
        Me.txtSecurePay.Name = "txtSecurePay"
        Me.txtSecurePay.ReadOnly = True
        Me.txtSecurePay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSecurePay.Size = New System.Drawing.Size(378, 120)
        Me.txtSecurePay.TabIndex = 8
        Me.txtSecurePay.TabStop = False
        Me.txtSecurePay.Text = resources.GetString("txtSecurePay.Text")
        '
        'lklRefundPolicy
        '
        Me.lklRefundPolicy.AutoSize = True
        Me.lklRefundPolicy.Location = New System.Drawing.Point(225, 72)
        Me.lklRefundPolicy.Name = "lklRefundPolicy"
        Me.lklRefundPolicy.Size = New System.Drawing.Size(73, 13)
        Me.lklRefundPolicy.TabIndex = 7
        Me.lklRefundPolicy.TabStop = True
        Me.lklRefundPolicy.Text = "Refund Policy"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'pnlLocalDealer
        '
        Me.pnlLocalDealer.Controls.Add(Me.lblCreditCardNumber)
        Me.pnlLocalDealer.Controls.Add(Me.lvlCardVerificationValue)
        Me.pnlLocalDealer.Controls.Add(Me.lblExpiration)
        Me.pnlLocalDealer.Controls.Add(Me.lblCreditCardHolderName)
        Me.pnlLocalDealer.Controls.Add(Me.lklWhatIsCVV)
        Me.pnlLocalDealer.Controls.Add(Me.txtCreditCardNumber)
        Me.pnlLocalDealer.Controls.Add(Me.txtCardVerificationValue)
        Me.pnlLocalDealer.Controls.Add(Me.cmbMonth)
        Me.pnlLocalDealer.Controls.Add(Me.lblSlash)
        Me.pnlLocalDealer.Controls.Add(Me.cmbYear)
        Me.pnlLocalDealer.Controls.Add(Me.txtCreditCardHolderName)
        Me.pnlLocalDealer.Location = New System.Drawing.Point(12, 180)
        Me.pnlLocalDealer.Name = "pnlLocalDealer"
        Me.pnlLocalDealer.Size = New System.Drawing.Size(500, 99)
        Me.pnlLocalDealer.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.txtSecurePay)
        Me.pnlBottom.Controls.Add(Me.lblPaymentAmount)
        Me.pnlBottom.Controls.Add(Me.lklRefundPolicy)
        Me.pnlBottom.Controls.Add(Me.txtPaymentAmount)
        Me.pnlBottom.Controls.Add(Me.lblCurrency)
        Me.pnlBottom.Controls.Add(Me.picSecurePay)
        Me.pnlBottom.Controls.Add(Me.btnBack)
        Me.pnlBottom.Controls.Add(Me.picVisa)
        Me.pnlBottom.Controls.Add(Me.btnProcessPayment)
        Me.pnlBottom.Controls.Add(Me.picMasterCard)
        Me.pnlBottom.Controls.Add(Me.lklPrivacyPolicy)
        Me.pnlBottom.Controls.Add(Me.lklTermsConditions)
        Me.pnlBottom.Location = New System.Drawing.Point(12, 285)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(500, 229)
        Me.pnlBottom.TabIndex = 2
        '
        'pnlMiddle
        '
        Me.pnlMiddle.Controls.Add(Me.lblPaymentReferenceNo)
        Me.pnlMiddle.Controls.Add(Me.txtPaymentReferenceNo)
        Me.pnlMiddle.Location = New System.Drawing.Point(12, 153)
        Me.pnlMiddle.Name = "pnlMiddle"
        Me.pnlMiddle.Size = New System.Drawing.Size(500, 22)
        Me.pnlMiddle.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.rtbDirectDebitCustomer)
        Me.pnlTop.Location = New System.Drawing.Point(12, 12)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(500, 135)
        Me.pnlTop.TabIndex = 26
        '
        'rtbDirectDebitCustomer
        '
        Me.rtbDirectDebitCustomer.BackColor = System.Drawing.SystemColors.Control
        Me.rtbDirectDebitCustomer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtbDirectDebitCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbDirectDebitCustomer.Location = New System.Drawing.Point(0, 0)
        Me.rtbDirectDebitCustomer.Name = "rtbDirectDebitCustomer"
        Me.rtbDirectDebitCustomer.ReadOnly = True
        Me.rtbDirectDebitCustomer.Size = New System.Drawing.Size(500, 135)
        Me.rtbDirectDebitCustomer.TabIndex = 0
        Me.rtbDirectDebitCustomer.TabStop = False
        Me.rtbDirectDebitCustomer.Text = ""
        '
        'pnlLocalDealerDD
        '
        Me.pnlLocalDealerDD.Controls.Add(Me.cmbDirectDebitAccount)
        Me.pnlLocalDealerDD.Controls.Add(Me.lblDirectDebitAccount)
        Me.pnlLocalDealerDD.Location = New System.Drawing.Point(12, 180)
        Me.pnlLocalDealerDD.Name = "pnlLocalDealerDD"
        Me.pnlLocalDealerDD.Size = New System.Drawing.Size(500, 23)
        Me.pnlLocalDealerDD.TabIndex = 1
        '
        'cmbDirectDebitAccount
        '
        Me.cmbDirectDebitAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirectDebitAccount.FormattingEnabled = True
        Me.cmbDirectDebitAccount.Location = New System.Drawing.Point(142, 2)
        Me.cmbDirectDebitAccount.Name = "cmbDirectDebitAccount"
        Me.cmbDirectDebitAccount.Size = New System.Drawing.Size(150, 21)
        Me.cmbDirectDebitAccount.TabIndex = 1
        '
        'lblDirectDebitAccount
        '
        Me.lblDirectDebitAccount.Location = New System.Drawing.Point(0, 3)
        Me.lblDirectDebitAccount.Name = "lblDirectDebitAccount"
        Me.lblDirectDebitAccount.Size = New System.Drawing.Size(130, 17)
        Me.lblDirectDebitAccount.TabIndex = 0
        Me.lblDirectDebitAccount.Text = "Direct Debit Account"
        Me.lblDirectDebitAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmPaymentDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 528)
        Me.Controls.Add(Me.pnlLocalDealerDD)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlMiddle)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlLocalDealer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPaymentDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Payment Details"
        CType(Me.picMasterCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVisa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSecurePay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLocalDealer.ResumeLayout(False)
        Me.pnlLocalDealer.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlMiddle.ResumeLayout(False)
        Me.pnlMiddle.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlLocalDealerDD.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPaymentReferenceNo As System.Windows.Forms.Label
    Friend WithEvents lblCreditCardNumber As System.Windows.Forms.Label
    Friend WithEvents lvlCardVerificationValue As System.Windows.Forms.Label
    Friend WithEvents lblExpiration As System.Windows.Forms.Label
    Friend WithEvents lblCreditCardHolderName As System.Windows.Forms.Label
    Friend WithEvents lblPaymentAmount As System.Windows.Forms.Label
    Friend WithEvents lklWhatIsCVV As System.Windows.Forms.LinkLabel
    Friend WithEvents txtPaymentReferenceNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditCardNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtCardVerificationValue As System.Windows.Forms.TextBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents lblSlash As System.Windows.Forms.Label
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents txtCreditCardHolderName As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymentAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnProcessPayment As System.Windows.Forms.Button
    Friend WithEvents lklPrivacyPolicy As System.Windows.Forms.LinkLabel
    Friend WithEvents lklTermsConditions As System.Windows.Forms.LinkLabel
    Friend WithEvents picMasterCard As System.Windows.Forms.PictureBox
    Friend WithEvents picVisa As System.Windows.Forms.PictureBox
    Friend WithEvents picSecurePay As System.Windows.Forms.PictureBox
    Friend WithEvents txtSecurePay As System.Windows.Forms.TextBox
    Friend WithEvents lklRefundPolicy As System.Windows.Forms.LinkLabel
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents pnlLocalDealer As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlMiddle As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents rtbDirectDebitCustomer As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlLocalDealerDD As System.Windows.Forms.Panel
    Friend WithEvents cmbDirectDebitAccount As System.Windows.Forms.ComboBox
    Friend WithEvents lblDirectDebitAccount As System.Windows.Forms.Label
End Class
