Partial Public Class rptSOF
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents lblSOF As DataDynamics.ActiveReports.Label
    Private WithEvents lblPurchaseOrderNo As DataDynamics.ActiveReports.Label
    Private WithEvents txtPurchaseOrderNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblBarcodeCaption As DataDynamics.ActiveReports.Label
    Private WithEvents lblDescriptionCaption As DataDynamics.ActiveReports.Label
    Private WithEvents lblSampleDateCaption As DataDynamics.ActiveReports.Label
    Private WithEvents lblDepthCaption As DataDynamics.ActiveReports.Label
    Private WithEvents txtBarcode As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDescription As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSampleDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDepth As DataDynamics.ActiveReports.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblSOF = New DataDynamics.ActiveReports.Label
        Me.lblPurchaseOrderNo = New DataDynamics.ActiveReports.Label
        Me.txtPurchaseOrderNo = New DataDynamics.ActiveReports.TextBox
        Me.lblBarcodeCaption = New DataDynamics.ActiveReports.Label
        Me.lblDescriptionCaption = New DataDynamics.ActiveReports.Label
        Me.lblSampleDateCaption = New DataDynamics.ActiveReports.Label
        Me.lblDepthCaption = New DataDynamics.ActiveReports.Label
        Me.txtBarcode = New DataDynamics.ActiveReports.TextBox
        Me.txtDescription = New DataDynamics.ActiveReports.TextBox
        Me.txtSampleDate = New DataDynamics.ActiveReports.TextBox
        Me.txtDepth = New DataDynamics.ActiveReports.TextBox
        CType(Me.lblSOF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPurchaseOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPurchaseOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBarcodeCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescriptionCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSampleDateCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepthCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSOF, Me.lblPurchaseOrderNo, Me.txtPurchaseOrderNo, Me.lblBarcodeCaption, Me.lblDescriptionCaption, Me.lblSampleDateCaption, Me.lblDepthCaption})
        Me.GroupHeader1.Height = 0.9!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.DataField = "PurchaseOrderNo"
        Me.GroupHeader1.NewPage = DataDynamics.ActiveReports.NewPage.Before
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtBarcode, Me.txtDescription, Me.txtSampleDate, Me.txtDepth})
        Me.Detail.Height = 0.2!
        Me.Detail.Name = "Detail"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.1!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblSOF
        '
        Me.lblSOF.Height = 0.3!
        Me.lblSOF.Left = 0.0!
        Me.lblSOF.Name = "lblSOF"
        Me.lblSOF.Top = 0.0!
        Me.lblSOF.Width = 4.0!
        Me.lblSOF.Text = "Sample Order Form"
        Me.lblSOF.Style = "font-weight: bold; font-size: 14pt; "
        '
        'lblPurchaseOrderNo
        '
        Me.lblPurchaseOrderNo.Height = 0.2!
        Me.lblPurchaseOrderNo.Left = 0.0!
        Me.lblPurchaseOrderNo.Name = "lblPurchaseOrderNo"
        Me.lblPurchaseOrderNo.Top = 0.35!
        Me.lblPurchaseOrderNo.Width = 1.3!
        Me.lblPurchaseOrderNo.Text = "Purchase Order:"
        Me.lblPurchaseOrderNo.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtPurchaseOrderNo
        '
        Me.txtPurchaseOrderNo.Height = 0.2!
        Me.txtPurchaseOrderNo.Left = 1.3!
        Me.txtPurchaseOrderNo.Name = "txtPurchaseOrderNo"
        Me.txtPurchaseOrderNo.Top = 0.35!
        Me.txtPurchaseOrderNo.Width = 3.0!
        Me.txtPurchaseOrderNo.DataField = "PurchaseOrderNo"
        Me.txtPurchaseOrderNo.Style = "font-weight: bold; font-size: 10pt; "
        '
        'lblBarcodeCaption
        '
        Me.lblBarcodeCaption.Height = 0.2!
        Me.lblBarcodeCaption.Left = 0.0!
        Me.lblBarcodeCaption.Name = "lblBarcodeCaption"
        Me.lblBarcodeCaption.Top = 0.65!
        Me.lblBarcodeCaption.Width = 1.5!
        Me.lblBarcodeCaption.Text = "Barcode"
        Me.lblBarcodeCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'lblDescriptionCaption
        '
        Me.lblDescriptionCaption.Height = 0.2!
        Me.lblDescriptionCaption.Left = 1.5!
        Me.lblDescriptionCaption.Name = "lblDescriptionCaption"
        Me.lblDescriptionCaption.Top = 0.65!
        Me.lblDescriptionCaption.Width = 3.0!
        Me.lblDescriptionCaption.Text = "Description"
        Me.lblDescriptionCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'lblSampleDateCaption
        '
        Me.lblSampleDateCaption.Height = 0.2!
        Me.lblSampleDateCaption.Left = 4.5!
        Me.lblSampleDateCaption.Name = "lblSampleDateCaption"
        Me.lblSampleDateCaption.Top = 0.65!
        Me.lblSampleDateCaption.Width = 1.2!
        Me.lblSampleDateCaption.Text = "Sample Date"
        Me.lblSampleDateCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'lblDepthCaption
        '
        Me.lblDepthCaption.Height = 0.2!
        Me.lblDepthCaption.Left = 5.7!
        Me.lblDepthCaption.Name = "lblDepthCaption"
        Me.lblDepthCaption.Top = 0.65!
        Me.lblDepthCaption.Width = 1.3!
        Me.lblDepthCaption.Text = "Depth (cm)"
        Me.lblDepthCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtBarcode
        '
        Me.txtBarcode.Height = 0.2!
        Me.txtBarcode.Left = 0.0!
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Top = 0.0!
        Me.txtBarcode.Width = 1.5!
        Me.txtBarcode.DataField = "Barcode"
        '
        'txtDescription
        '
        Me.txtDescription.Height = 0.2!
        Me.txtDescription.Left = 1.5!
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Top = 0.0!
        Me.txtDescription.Width = 3.0!
        Me.txtDescription.DataField = "Description"
        '
        'txtSampleDate
        '
        Me.txtSampleDate.Height = 0.2!
        Me.txtSampleDate.Left = 4.5!
        Me.txtSampleDate.Name = "txtSampleDate"
        Me.txtSampleDate.Top = 0.0!
        Me.txtSampleDate.Width = 1.2!
        Me.txtSampleDate.DataField = "SampleDate"
        Me.txtSampleDate.OutputFormat = "dd-MMM-yyyy"
        '
        'txtDepth
        '
        Me.txtDepth.Height = 0.2!
        Me.txtDepth.Left = 5.7!
        Me.txtDepth.Name = "txtDepth"
        Me.txtDepth.Top = 0.0!
        Me.txtDepth.Width = 1.3!
        Me.txtDepth.DataField = "Depth"
        '
        'rptSOF
        '
        Me.MasterReport = False
        Me.PrintWidth = 7.0!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        CType(Me.lblSOF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPurchaseOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPurchaseOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBarcodeCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescriptionCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSampleDateCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepthCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
