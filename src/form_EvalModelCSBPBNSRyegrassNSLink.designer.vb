<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_EvalModelCSBPBNSRyegrassNSLink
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_EvalModelCSBPBNSRyegrassNSLink))
        Me.chart_PastureRequirements = New C1.Win.C1Chart.C1Chart
        Me.grid_PastureRequirements = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label5 = New System.Windows.Forms.Label
        Me.combo_PaddockSection = New System.Windows.Forms.ComboBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.button_Close = New System.Windows.Forms.Button
        Me.lblNote = New System.Windows.Forms.Label
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        CType(Me.chart_PastureRequirements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_PastureRequirements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chart_PastureRequirements
        '
        Me.chart_PastureRequirements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.chart_PastureRequirements.Location = New System.Drawing.Point(3, 3)
        Me.chart_PastureRequirements.Name = "chart_PastureRequirements"
        Me.chart_PastureRequirements.PropBag = resources.GetString("chart_PastureRequirements.PropBag")
        Me.chart_PastureRequirements.Size = New System.Drawing.Size(617, 125)
        Me.chart_PastureRequirements.TabIndex = 0
        '
        'grid_PastureRequirements
        '
        Me.grid_PastureRequirements.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        Me.grid_PastureRequirements.ColumnInfo = resources.GetString("grid_PastureRequirements.ColumnInfo")
        Me.grid_PastureRequirements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_PastureRequirements.Location = New System.Drawing.Point(0, 0)
        Me.grid_PastureRequirements.Name = "grid_PastureRequirements"
        Me.grid_PastureRequirements.Rows.Count = 5
        Me.grid_PastureRequirements.Rows.DefaultSize = 17
        Me.grid_PastureRequirements.Size = New System.Drawing.Size(833, 252)
        Me.grid_PastureRequirements.StyleInfo = resources.GetString("grid_PastureRequirements.StyleInfo")
        Me.grid_PastureRequirements.TabIndex = 2
        Me.grid_PastureRequirements.Tree.Column = 0
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(626, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 21)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Paddock Section"
        '
        'combo_PaddockSection
        '
        Me.combo_PaddockSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PaddockSection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PaddockSection.Location = New System.Drawing.Point(718, 15)
        Me.combo_PaddockSection.Name = "combo_PaddockSection"
        Me.combo_PaddockSection.Size = New System.Drawing.Size(108, 21)
        Me.combo_PaddockSection.TabIndex = 4
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.button_Close)
        Me.SplitContainer1.Panel1.Controls.Add(Me.combo_PaddockSection)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chart_PastureRequirements)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblNote)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grid_PastureRequirements)
        Me.SplitContainer1.Size = New System.Drawing.Size(833, 385)
        Me.SplitContainer1.SplitterDistance = 129
        Me.SplitContainer1.TabIndex = 5
        '
        'button_Close
        '
        Me.button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Close.Location = New System.Drawing.Point(751, 63)
        Me.button_Close.Name = "button_Close"
        Me.button_Close.Size = New System.Drawing.Size(75, 23)
        Me.button_Close.TabIndex = 6
        Me.button_Close.Text = "&Close"
        '
        'lblNote
        '
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblNote.Location = New System.Drawing.Point(70, 176)
        Me.lblNote.Margin = New System.Windows.Forms.Padding(3, 0, 5, 5)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Padding = New System.Windows.Forms.Padding(0, 0, 2, 2)
        Me.lblNote.Size = New System.Drawing.Size(449, 76)
        Me.lblNote.TabIndex = 3
        Me.lblNote.Text = "Label1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'form_EvalModelCSBPBNSRyegrassNSLink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(833, 385)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "form_EvalModelCSBPBNSRyegrassNSLink"
        Me.Text = "Ryegrass NS Link"
        CType(Me.chart_PastureRequirements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_PastureRequirements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chart_PastureRequirements As C1.Win.C1Chart.C1Chart
    Friend WithEvents grid_PastureRequirements As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents combo_PaddockSection As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents button_Close As System.Windows.Forms.Button
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
End Class
