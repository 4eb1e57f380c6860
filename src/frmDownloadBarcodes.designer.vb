<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadBarcodes
    Inherits System.Windows.Forms.Form

    Friend WithEvents webBrowser As System.Windows.Forms.WebBrowser

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents print_Dialog As System.Windows.Forms.PrintDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C1BarCode1 As C1.Win.C1BarCode.C1BarCode
    Friend WithEvents UpDown_PageCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label3 As System.Windows.Forms.Label

    Friend WithEvents button_Print As System.Windows.Forms.Button
    Friend WithEvents combo_Printer As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.UpDown_PageCount = New System.Windows.Forms.NumericUpDown
        Me.C1BarCode1 = New C1.Win.C1BarCode.C1BarCode
        Me.Label2 = New System.Windows.Forms.Label
        Me.combo_Printer = New System.Windows.Forms.ComboBox
        Me.button_Print = New System.Windows.Forms.Button
        Me.print_Dialog = New System.Windows.Forms.PrintDialog
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.webBrowser = New System.Windows.Forms.WebBrowser
        CType(Me.UpDown_PageCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(368, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Barcode Labels - Avery Product Code for these labels is L7656"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "No. Barcode Pages:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UpDown_PageCount
        '
        Me.UpDown_PageCount.Location = New System.Drawing.Point(128, 72)
        Me.UpDown_PageCount.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UpDown_PageCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_PageCount.Name = "UpDown_PageCount"
        Me.UpDown_PageCount.Size = New System.Drawing.Size(40, 20)
        Me.UpDown_PageCount.TabIndex = 2
        Me.UpDown_PageCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDown_PageCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'C1BarCode1
        '
        Me.C1BarCode1.Location = New System.Drawing.Point(208, 72)
        Me.C1BarCode1.Name = "C1BarCode1"
        Me.C1BarCode1.Size = New System.Drawing.Size(72, 23)
        Me.C1BarCode1.TabIndex = 3
        Me.C1BarCode1.Text = "C1BarCode1"
        Me.C1BarCode1.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Printer:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'combo_Printer
        '
        Me.combo_Printer.Location = New System.Drawing.Point(128, 40)
        Me.combo_Printer.Name = "combo_Printer"
        Me.combo_Printer.Size = New System.Drawing.Size(216, 21)
        Me.combo_Printer.TabIndex = 0
        '
        'button_Print
        '
        Me.button_Print.Location = New System.Drawing.Point(408, 8)
        Me.button_Print.Name = "button_Print"
        Me.button_Print.Size = New System.Drawing.Size(72, 23)
        Me.button_Print.TabIndex = 0
        Me.button_Print.Text = "Print"
        '
        'print_Dialog
        '
        Me.print_Dialog.AllowPrintToFile = False
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'webBrowser
        '
        Me.webBrowser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.webBrowser.Location = New System.Drawing.Point(11, 101)
        Me.webBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBrowser.Name = "webBrowser"
        Me.webBrowser.Size = New System.Drawing.Size(465, 136)
        Me.webBrowser.TabIndex = 6
        '
        'frmDownloadBarcodes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(488, 238)
        Me.Controls.Add(Me.webBrowser)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.combo_Printer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UpDown_PageCount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.C1BarCode1)
        Me.Controls.Add(Me.button_Print)
        Me.Name = "frmDownloadBarcodes"
        Me.Text = "Download Barcode Wizard"
        CType(Me.UpDown_PageCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
