<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_MainMenu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_MainMenu))
        Me.RibbonClientPanel1 = New DevComponents.DotNetBar.Ribbon.RibbonClientPanel
        Me.btxClose = New DevComponents.DotNetBar.ButtonX
        Me.ckbAlwaysShow = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.btxReviewOfData = New DevComponents.DotNetBar.ButtonX
        Me.btxReport = New DevComponents.DotNetBar.ButtonX
        Me.btiReportNew = New DevComponents.DotNetBar.ButtonItem
        Me.btiReportModify = New DevComponents.DotNetBar.ButtonItem
        Me.btxRecommendation = New DevComponents.DotNetBar.ButtonX
        Me.btiRecommendationNew = New DevComponents.DotNetBar.ButtonItem
        Me.btiRecommendationModify = New DevComponents.DotNetBar.ButtonItem
        Me.btxInterpretation = New DevComponents.DotNetBar.ButtonX
        Me.btiInterpretationNew = New DevComponents.DotNetBar.ButtonItem
        Me.btiInterpretationModify = New DevComponents.DotNetBar.ButtonItem
        Me.btxSampleOrders = New DevComponents.DotNetBar.ButtonX
        Me.btiSampleOrdersNew1 = New DevComponents.DotNetBar.ButtonItem
        Me.btiSampleOrdersNew3 = New DevComponents.DotNetBar.ButtonItem
        Me.btiSampleOrdersNew = New DevComponents.DotNetBar.ButtonItem
        Me.btiSampleOrdersModify = New DevComponents.DotNetBar.ButtonItem
        Me.btxLabResultImport = New DevComponents.DotNetBar.ButtonX
        Me.RibbonClientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonClientPanel1
        '
        Me.RibbonClientPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.RibbonClientPanel1.Controls.Add(Me.btxClose)
        Me.RibbonClientPanel1.Controls.Add(Me.ckbAlwaysShow)
        Me.RibbonClientPanel1.Controls.Add(Me.btxReviewOfData)
        Me.RibbonClientPanel1.Controls.Add(Me.btxReport)
        Me.RibbonClientPanel1.Controls.Add(Me.btxRecommendation)
        Me.RibbonClientPanel1.Controls.Add(Me.btxInterpretation)
        Me.RibbonClientPanel1.Controls.Add(Me.btxSampleOrders)
        Me.RibbonClientPanel1.Controls.Add(Me.btxLabResultImport)
        Me.RibbonClientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonClientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonClientPanel1.Name = "RibbonClientPanel1"
        Me.RibbonClientPanel1.Size = New System.Drawing.Size(485, 274)
        '
        '
        '
        Me.RibbonClientPanel1.Style.Class = "RibbonClientPanel"
        Me.RibbonClientPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonClientPanel1.StyleMouseDown.Class = ""
        Me.RibbonClientPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonClientPanel1.StyleMouseOver.Class = ""
        Me.RibbonClientPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonClientPanel1.TabIndex = 0
        Me.RibbonClientPanel1.Text = "RibbonClientPanel1"
        '
        'btxClose
        '
        Me.btxClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btxClose.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btxClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btxClose.Location = New System.Drawing.Point(398, 239)
        Me.btxClose.Name = "btxClose"
        Me.btxClose.Size = New System.Drawing.Size(75, 23)
        Me.btxClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btxClose.TabIndex = 7
        Me.btxClose.Text = "Close"
        '
        'ckbAlwaysShow
        '
        '
        '
        '
        Me.ckbAlwaysShow.BackgroundStyle.Class = ""
        Me.ckbAlwaysShow.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ckbAlwaysShow.Location = New System.Drawing.Point(12, 239)
        Me.ckbAlwaysShow.Name = "ckbAlwaysShow"
        Me.ckbAlwaysShow.Size = New System.Drawing.Size(161, 23)
        Me.ckbAlwaysShow.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ckbAlwaysShow.TabIndex = 6
        Me.ckbAlwaysShow.Text = "Always shows up at startup"
        '
        'btxReviewOfData
        '
        Me.btxReviewOfData.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btxReviewOfData.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btxReviewOfData.Image = CType(resources.GetObject("btxReviewOfData.Image"), System.Drawing.Image)
        Me.btxReviewOfData.ImageFixedSize = New System.Drawing.Size(48, 48)
        Me.btxReviewOfData.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btxReviewOfData.Location = New System.Drawing.Point(324, 118)
        Me.btxReviewOfData.Name = "btxReviewOfData"
        Me.btxReviewOfData.Size = New System.Drawing.Size(150, 100)
        Me.btxReviewOfData.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btxReviewOfData.TabIndex = 5
        Me.btxReviewOfData.Text = "Review Of Data"
        '
        'btxReport
        '
        Me.btxReport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btxReport.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btxReport.Image = CType(resources.GetObject("btxReport.Image"), System.Drawing.Image)
        Me.btxReport.ImageFixedSize = New System.Drawing.Size(48, 48)
        Me.btxReport.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btxReport.Location = New System.Drawing.Point(168, 118)
        Me.btxReport.Name = "btxReport"
        Me.btxReport.Size = New System.Drawing.Size(150, 100)
        Me.btxReport.SplitButton = True
        Me.btxReport.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btxReport.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btiReportNew, Me.btiReportModify})
        Me.btxReport.TabIndex = 4
        Me.btxReport.Text = "Report"
        '
        'btiReportNew
        '
        Me.btiReportNew.Icon = CType(resources.GetObject("btiReportNew.Icon"), System.Drawing.Icon)
        Me.btiReportNew.Name = "btiReportNew"
        Me.btiReportNew.Text = "&New"
        '
        'btiReportModify
        '
        Me.btiReportModify.Icon = CType(resources.GetObject("btiReportModify.Icon"), System.Drawing.Icon)
        Me.btiReportModify.Name = "btiReportModify"
        Me.btiReportModify.Text = "&Modify"
        '
        'btxRecommendation
        '
        Me.btxRecommendation.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btxRecommendation.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btxRecommendation.Image = CType(resources.GetObject("btxRecommendation.Image"), System.Drawing.Image)
        Me.btxRecommendation.ImageFixedSize = New System.Drawing.Size(48, 48)
        Me.btxRecommendation.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btxRecommendation.Location = New System.Drawing.Point(12, 118)
        Me.btxRecommendation.Name = "btxRecommendation"
        Me.btxRecommendation.Size = New System.Drawing.Size(150, 100)
        Me.btxRecommendation.SplitButton = True
        Me.btxRecommendation.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btxRecommendation.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btiRecommendationNew, Me.btiRecommendationModify})
        Me.btxRecommendation.TabIndex = 3
        Me.btxRecommendation.Text = "&Recommendation"
        '
        'btiRecommendationNew
        '
        Me.btiRecommendationNew.Icon = CType(resources.GetObject("btiRecommendationNew.Icon"), System.Drawing.Icon)
        Me.btiRecommendationNew.Name = "btiRecommendationNew"
        Me.btiRecommendationNew.Text = "New"
        '
        'btiRecommendationModify
        '
        Me.btiRecommendationModify.Icon = CType(resources.GetObject("btiRecommendationModify.Icon"), System.Drawing.Icon)
        Me.btiRecommendationModify.Name = "btiRecommendationModify"
        Me.btiRecommendationModify.Text = "&Modify"
        '
        'btxInterpretation
        '
        Me.btxInterpretation.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btxInterpretation.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btxInterpretation.Image = CType(resources.GetObject("btxInterpretation.Image"), System.Drawing.Image)
        Me.btxInterpretation.ImageFixedSize = New System.Drawing.Size(48, 48)
        Me.btxInterpretation.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btxInterpretation.Location = New System.Drawing.Point(324, 12)
        Me.btxInterpretation.Name = "btxInterpretation"
        Me.btxInterpretation.Size = New System.Drawing.Size(150, 100)
        Me.btxInterpretation.SplitButton = True
        Me.btxInterpretation.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btxInterpretation.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btiInterpretationNew, Me.btiInterpretationModify})
        Me.btxInterpretation.TabIndex = 2
        Me.btxInterpretation.Text = "Interpretation"
        '
        'btiInterpretationNew
        '
        Me.btiInterpretationNew.Icon = CType(resources.GetObject("btiInterpretationNew.Icon"), System.Drawing.Icon)
        Me.btiInterpretationNew.Name = "btiInterpretationNew"
        Me.btiInterpretationNew.Text = "&New"
        '
        'btiInterpretationModify
        '
        Me.btiInterpretationModify.Icon = CType(resources.GetObject("btiInterpretationModify.Icon"), System.Drawing.Icon)
        Me.btiInterpretationModify.Name = "btiInterpretationModify"
        Me.btiInterpretationModify.Text = "&Modify"
        '
        'btxSampleOrders
        '
        Me.btxSampleOrders.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btxSampleOrders.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btxSampleOrders.Image = CType(resources.GetObject("btxSampleOrders.Image"), System.Drawing.Image)
        Me.btxSampleOrders.ImageFixedSize = New System.Drawing.Size(48, 48)
        Me.btxSampleOrders.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btxSampleOrders.Location = New System.Drawing.Point(12, 12)
        Me.btxSampleOrders.Name = "btxSampleOrders"
        Me.btxSampleOrders.Size = New System.Drawing.Size(150, 100)
        Me.btxSampleOrders.SplitButton = True
        Me.btxSampleOrders.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btxSampleOrders.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btiSampleOrdersNew1, Me.btiSampleOrdersNew3, Me.btiSampleOrdersNew, Me.btiSampleOrdersModify})
        Me.btxSampleOrders.TabIndex = 0
        Me.btxSampleOrders.Text = "Sample Orders"
        '
        'btiSampleOrdersNew1
        '
        Me.btiSampleOrdersNew1.Icon = CType(resources.GetObject("btiSampleOrdersNew1.Icon"), System.Drawing.Icon)
        Me.btiSampleOrdersNew1.Name = "btiSampleOrdersNew1"
        Me.btiSampleOrdersNew1.Text = "New (Single Depth : Same Farm, Multi-Paddock)"
        Me.btiSampleOrdersNew1.Visible = False
        '
        'btiSampleOrdersNew3
        '
        Me.btiSampleOrdersNew3.Icon = CType(resources.GetObject("btiSampleOrdersNew3.Icon"), System.Drawing.Icon)
        Me.btiSampleOrdersNew3.Name = "btiSampleOrdersNew3"
        Me.btiSampleOrdersNew3.Text = "New (Single Depth : Multi-Farm, Multi-Paddock)"
        Me.btiSampleOrdersNew3.Visible = False
        '
        'btiSampleOrdersNew
        '
        Me.btiSampleOrdersNew.Icon = CType(resources.GetObject("btiSampleOrdersNew.Icon"), System.Drawing.Icon)
        Me.btiSampleOrdersNew.Name = "btiSampleOrdersNew"
        Me.btiSampleOrdersNew.Text = "&New"
        '
        'btiSampleOrdersModify
        '
        Me.btiSampleOrdersModify.Icon = CType(resources.GetObject("btiSampleOrdersModify.Icon"), System.Drawing.Icon)
        Me.btiSampleOrdersModify.Name = "btiSampleOrdersModify"
        Me.btiSampleOrdersModify.Text = "&Modify"
        '
        'btxLabResultImport
        '
        Me.btxLabResultImport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btxLabResultImport.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btxLabResultImport.Image = CType(resources.GetObject("btxLabResultImport.Image"), System.Drawing.Image)
        Me.btxLabResultImport.ImageFixedSize = New System.Drawing.Size(48, 48)
        Me.btxLabResultImport.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btxLabResultImport.Location = New System.Drawing.Point(168, 12)
        Me.btxLabResultImport.Name = "btxLabResultImport"
        Me.btxLabResultImport.Size = New System.Drawing.Size(150, 100)
        Me.btxLabResultImport.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btxLabResultImport.TabIndex = 1
        Me.btxLabResultImport.Text = "Lab Result Import"
        '
        'form_MainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btxClose
        Me.ClientSize = New System.Drawing.Size(485, 274)
        Me.Controls.Add(Me.RibbonClientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "form_MainMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Main Menu"
        Me.RibbonClientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonClientPanel1 As DevComponents.DotNetBar.Ribbon.RibbonClientPanel
    Friend WithEvents btxReviewOfData As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btxReport As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btxRecommendation As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btxInterpretation As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btxSampleOrders As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btxLabResultImport As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ckbAlwaysShow As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btxClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btiInterpretationNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiInterpretationModify As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiReportNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiReportModify As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiRecommendationNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiRecommendationModify As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiSampleOrdersNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiSampleOrdersModify As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiSampleOrdersNew1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiSampleOrdersNew3 As DevComponents.DotNetBar.ButtonItem
End Class
