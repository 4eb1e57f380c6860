<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    'frm overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents lblFilterText As DevComponents.DotNetBar.LabelItem
    Friend WithEvents biClose As DevComponents.DotNetBar.ButtonItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.viewer = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.lblFilterText = New DevComponents.DotNetBar.LabelItem
        Me.biClose = New DevComponents.DotNetBar.ButtonItem
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'viewer
        '
        Me.viewer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.viewer.AutoSize = True
        Me.viewer.BackColor = System.Drawing.SystemColors.Control
        Me.viewer.Document = New DataDynamics.ActiveReports.Document.Document("ARNet Document")
        Me.viewer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.viewer.Location = New System.Drawing.Point(0, 30)
        Me.viewer.Name = "viewer"
        Me.viewer.ReportViewer.CurrentPage = 0
        Me.viewer.ReportViewer.DisplayUnits = DataDynamics.ActiveReports.Viewer.DisplayUnits.Inches
        Me.viewer.ReportViewer.MultiplePageCols = 3
        Me.viewer.ReportViewer.MultiplePageRows = 2
        Me.viewer.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal
        Me.viewer.Size = New System.Drawing.Size(920, 551)
        Me.viewer.TabIndex = 0
        Me.viewer.TableOfContents.Text = "Contents"
        Me.viewer.TableOfContents.Width = 200
        Me.viewer.TabTitleLength = 35
        Me.viewer.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Bar1
        '
        Me.Bar1.AccessibleDescription = "Bar1 (Bar1)"
        Me.Bar1.AccessibleName = "Bar1"
        Me.Bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.Bar1.AlwaysDisplayDockTab = True
        Me.Bar1.AntiAlias = True
        Me.Bar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Bar1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Bar1.CanAutoHide = False
        Me.Bar1.CanCustomize = False
        Me.Bar1.CanDockBottom = False
        Me.Bar1.CanDockLeft = False
        Me.Bar1.CanDockRight = False
        Me.Bar1.CanDockTab = False
        Me.Bar1.CanReorderTabs = False
        Me.Bar1.CanUndock = False
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.DockedBorderStyle = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblFilterText, Me.biClose})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingLeft = 15
        Me.Bar1.RoundCorners = False
        Me.Bar1.Size = New System.Drawing.Size(920, 31)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 1
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        Me.Bar1.WrapItemsDock = True
        '
        'lblFilterText
        '
        Me.lblFilterText.ForeColor = System.Drawing.Color.OliveDrab
        Me.lblFilterText.Name = "lblFilterText"
        '
        'biClose
        '
        Me.biClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biClose.Image = My.Resources.cancel_icon
        Me.biClose.Name = "biClose"
        Me.biClose.Text = "Close Window"
        Me.biClose.Tooltip = "Close PO List window"
        '
        'frmPrintPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(920, 566)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.viewer)
        Me.Name = "frmPrintPreview"
        Me.Text = "SoilMate Print Preview"
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents viewer As DataDynamics.ActiveReports.Viewer.Viewer
End Class
