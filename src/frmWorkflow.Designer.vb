<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkflow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWorkflow))
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title5 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnXMgmt = New DevComponents.DotNetBar.ButtonX()
        Me.btnXClose = New DevComponents.DotNetBar.ButtonX()
        Me.chTests = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.btnXCP = New DevComponents.DotNetBar.ButtonX()
        Me.chPO = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btnXTests = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.btnXPO = New DevComponents.DotNetBar.ButtonX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gridLTStat = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnNew = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEdit = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ipRecent = New C1.Win.C1InputPanel.C1InputPanel()
        Me.C1SchemaRef1 = New C1.Data.C1SchemaRef()
        Me.Panel1.SuspendLayout()
        CType(Me.chTests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chPO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.gridLTStat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ipRecent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btnXMgmt)
        Me.Panel1.Controls.Add(Me.btnXClose)
        Me.Panel1.Controls.Add(Me.chTests)
        Me.Panel1.Controls.Add(Me.ButtonX4)
        Me.Panel1.Controls.Add(Me.btnXCP)
        Me.Panel1.Controls.Add(Me.chPO)
        Me.Panel1.Controls.Add(Me.btnXTests)
        Me.Panel1.Controls.Add(Me.ButtonX2)
        Me.Panel1.Controls.Add(Me.ButtonX1)
        Me.Panel1.Controls.Add(Me.btnXPO)
        Me.Panel1.Location = New System.Drawing.Point(314, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 50, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(931, 572)
        Me.Panel1.TabIndex = 5
        '
        'btnXMgmt
        '
        Me.btnXMgmt.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXMgmt.BackColor = System.Drawing.Color.Transparent
        Me.btnXMgmt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnXMgmt.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXMgmt.Image = CType(resources.GetObject("btnXMgmt.Image"), System.Drawing.Image)
        Me.btnXMgmt.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXMgmt.Location = New System.Drawing.Point(538, 229)
        Me.btnXMgmt.Name = "btnXMgmt"
        Me.btnXMgmt.Size = New System.Drawing.Size(94, 102)
        Me.btnXMgmt.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXMgmt.TabIndex = 26
        Me.btnXMgmt.Text = "Management"
        '
        'btnXClose
        '
        Me.btnXClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXClose.BackColor = System.Drawing.Color.Transparent
        Me.btnXClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnXClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXClose.Image = CType(resources.GetObject("btnXClose.Image"), System.Drawing.Image)
        Me.btnXClose.Location = New System.Drawing.Point(825, 12)
        Me.btnXClose.Name = "btnXClose"
        Me.btnXClose.Size = New System.Drawing.Size(94, 36)
        Me.btnXClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXClose.TabIndex = 25
        Me.btnXClose.Text = "Close"
        '
        'chTests
        '
        Me.chTests.BorderlineColor = System.Drawing.Color.Gray
        Me.chTests.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.Area3DStyle.Enable3D = True
        ChartArea2.Name = "ChartArea1"
        Me.chTests.ChartAreas.Add(ChartArea2)
        Legend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline)
        Legend1.ForeColor = System.Drawing.SystemColors.HotTrack
        Legend1.IsTextAutoFit = False
        Legend1.Name = "Legend1"
        Me.chTests.Legends.Add(Legend1)
        Me.chTests.Location = New System.Drawing.Point(318, 375)
        Me.chTests.Name = "chTests"
        Me.chTests.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.EarthTones
        Series1.BorderColor = System.Drawing.Color.Black
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Series1.IsValueShownAsLabel = True
        Series1.LabelForeColor = System.Drawing.Color.Transparent
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.chTests.Series.Add(Series1)
        Me.chTests.Size = New System.Drawing.Size(302, 140)
        Me.chTests.TabIndex = 15
        Title5.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Title5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Title5.ForeColor = System.Drawing.Color.DarkGreen
        Title5.Name = "Title1"
        Title5.Text = "Lab Tests"
        Me.chTests.Titles.Add(Title5)
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.BackColor = System.Drawing.Color.Transparent
        Me.ButtonX4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX4.Image = CType(resources.GetObject("ButtonX4.Image"), System.Drawing.Image)
        Me.ButtonX4.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonX4.Location = New System.Drawing.Point(220, 229)
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Size = New System.Drawing.Size(111, 102)
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX4.TabIndex = 14
        Me.ButtonX4.Text = "Data Import/Export"
        '
        'btnXCP
        '
        Me.btnXCP.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXCP.BackColor = System.Drawing.Color.Transparent
        Me.btnXCP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnXCP.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXCP.Image = CType(resources.GetObject("btnXCP.Image"), System.Drawing.Image)
        Me.btnXCP.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXCP.Location = New System.Drawing.Point(57, 229)
        Me.btnXCP.Name = "btnXCP"
        Me.btnXCP.Size = New System.Drawing.Size(109, 102)
        Me.btnXCP.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXCP.TabIndex = 13
        Me.btnXCP.Text = "CornerPost"
        '
        'chPO
        '
        Me.chPO.BorderlineColor = System.Drawing.Color.Gray
        Me.chPO.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.Area3DStyle.Enable3D = True
        ChartArea1.Name = "ChartArea1"
        Me.chPO.ChartAreas.Add(ChartArea1)
        Legend2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline)
        Legend2.ForeColor = System.Drawing.SystemColors.HotTrack
        Legend2.IsTextAutoFit = False
        Legend2.Name = "Legend1"
        Me.chPO.Legends.Add(Legend2)
        Me.chPO.Location = New System.Drawing.Point(14, 375)
        Me.chPO.Name = "chPO"
        Series2.BorderColor = System.Drawing.Color.Black
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Series2.IsValueShownAsLabel = True
        Series2.LabelForeColor = System.Drawing.Color.Transparent
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.chPO.Series.Add(Series2)
        Me.chPO.Size = New System.Drawing.Size(298, 140)
        Me.chPO.TabIndex = 11
        Me.chPO.Text = "Purchase Orders"
        Title1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Title1.ForeColor = System.Drawing.Color.DarkGreen
        Title1.Name = "Title1"
        Title1.Text = "Purchase Orders"
        Me.chPO.Titles.Add(Title1)
        '
        'btnXTests
        '
        Me.btnXTests.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXTests.BackColor = System.Drawing.Color.Transparent
        Me.btnXTests.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnXTests.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXTests.Image = CType(resources.GetObject("btnXTests.Image"), System.Drawing.Image)
        Me.btnXTests.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXTests.Location = New System.Drawing.Point(260, 42)
        Me.btnXTests.Name = "btnXTests"
        Me.btnXTests.Size = New System.Drawing.Size(139, 157)
        Me.btnXTests.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXTests.TabIndex = 8
        Me.btnXTests.Text = "Lab Test Results"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.BackColor = System.Drawing.Color.Transparent
        Me.ButtonX2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX2.Image = CType(resources.GetObject("ButtonX2.Image"), System.Drawing.Image)
        Me.ButtonX2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonX2.Location = New System.Drawing.Point(383, 225)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(101, 106)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TabIndex = 7
        Me.ButtonX2.Text = "Trading Names"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.BackColor = System.Drawing.Color.Transparent
        Me.ButtonX1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Image = My.Resources.Resources.custom_reports
        Me.ButtonX1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonX1.Location = New System.Drawing.Point(478, 42)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(154, 157)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 6
        Me.ButtonX1.Text = "Recommendations"
        '
        'btnXPO
        '
        Me.btnXPO.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXPO.BackColor = System.Drawing.Color.Transparent
        Me.btnXPO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnXPO.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXPO.Image = CType(resources.GetObject("btnXPO.Image"), System.Drawing.Image)
        Me.btnXPO.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXPO.Location = New System.Drawing.Point(35, 42)
        Me.btnXPO.Name = "btnXPO"
        Me.btnXPO.Size = New System.Drawing.Size(143, 157)
        Me.btnXPO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXPO.TabIndex = 5
        Me.btnXPO.Text = "Orders"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.gridLTStat)
        Me.Panel2.Location = New System.Drawing.Point(21, 362)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(337, 184)
        Me.Panel2.TabIndex = 10
        Me.Panel2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 14)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Task List"
        '
        'gridLTStat
        '
        Me.gridLTStat.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridLTStat.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridLTStat.AutoGenerateColumns = False
        Me.gridLTStat.BackColor = System.Drawing.Color.Transparent
        Me.gridLTStat.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.gridLTStat.ColumnInfo = resources.GetString("gridLTStat.ColumnInfo")
        Me.gridLTStat.ExtendLastCol = True
        Me.gridLTStat.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridLTStat.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridLTStat.Location = New System.Drawing.Point(3, 28)
        Me.gridLTStat.Name = "gridLTStat"
        Me.gridLTStat.Rows.Count = 7
        Me.gridLTStat.Rows.DefaultSize = 17
        Me.gridLTStat.Rows.Fixed = 0
        Me.gridLTStat.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.gridLTStat.ShowCursor = True
        Me.gridLTStat.ShowSort = False
        Me.gridLTStat.Size = New System.Drawing.Size(331, 119)
        Me.gridLTStat.StyleInfo = resources.GetString("gridLTStat.StyleInfo")
        Me.gridLTStat.TabIndex = 25
        Me.gridLTStat.Tree.Column = 0
        Me.gridLTStat.Tree.Indent = 15
        Me.gridLTStat.Tree.LineColor = System.Drawing.Color.DarkGreen
        Me.gridLTStat.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
        '
        'btnNew
        '
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New PO"
        '
        'btnEdit
        '
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "Modify PO"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "New PO"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "Modify PO"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "New PO"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "Modify PO"
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.Text = "New PO"
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.Text = "Modify PO"
        '
        'ipRecent
        '
        Me.ipRecent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ipRecent.BackColor = System.Drawing.Color.SeaGreen
        Me.ipRecent.BorderColor = System.Drawing.Color.Green
        Me.ipRecent.ErrorFrameColor = System.Drawing.Color.Green
        Me.ipRecent.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ipRecent.Location = New System.Drawing.Point(1, 0)
        Me.ipRecent.Margin = New System.Windows.Forms.Padding(0)
        Me.ipRecent.Name = "ipRecent"
        Me.ipRecent.Size = New System.Drawing.Size(310, 560)
        Me.ipRecent.TabIndex = 6
        '
        'C1SchemaRef1
        '
        Me.C1SchemaRef1.SchemaDef = ""
        '
        'frmWorkflow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = False
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1245, 572)
        Me.Controls.Add(Me.ipRecent)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimizeBox = False
        Me.Name = "frmWorkflow"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Main"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        CType(Me.chTests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.gridLTStat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ipRecent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnXTests As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXPO As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ipRecent As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gridLTStat As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chPO As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXCP As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chTests As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents btnXClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents C1SchemaRef1 As C1.Data.C1SchemaRef
    Friend WithEvents btnXMgmt As DevComponents.DotNetBar.ButtonX

End Class
