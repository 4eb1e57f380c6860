Partial Class ctlReportParameters
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents button_Down As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_Up As DevComponents.DotNetBar.ButtonX
    Friend WithEvents grdReport As C1.Win.C1FlexGrid.C1FlexGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlReportParameters))
        Me.grdReport = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.button_Down = New DevComponents.DotNetBar.ButtonX
        Me.button_Up = New DevComponents.DotNetBar.ButtonX
        CType(Me.grdReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdReport
        '
        Me.grdReport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdReport.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdReport.ColumnInfo = resources.GetString("grdReport.ColumnInfo")
        Me.grdReport.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.grdReport.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.grdReport.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdReport.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.grdReport.Location = New System.Drawing.Point(0, 0)
        Me.grdReport.Name = "grdReport"
        Me.grdReport.Rows.Count = 1
        Me.grdReport.Rows.DefaultSize = 18
        Me.grdReport.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdReport.Size = New System.Drawing.Size(502, 213)
        Me.grdReport.StyleInfo = resources.GetString("grdReport.StyleInfo")
        Me.grdReport.TabIndex = 5
        Me.grdReport.Tree.Column = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.button_Down, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.button_Up, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(505, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(28, 207)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'button_Down
        '
        Me.button_Down.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_Down.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.button_Down.AutoSize = True
        Me.button_Down.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_Down.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.button_Down.Image = CType(resources.GetObject("button_Down.Image"), System.Drawing.Image)
        Me.button_Down.Location = New System.Drawing.Point(3, 106)
        Me.button_Down.Name = "button_Down"
        Me.button_Down.Size = New System.Drawing.Size(25, 22)
        Me.button_Down.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_Down.TabIndex = 6
        '
        'button_Up
        '
        Me.button_Up.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_Up.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.button_Up.AutoSize = True
        Me.button_Up.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_Up.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.button_Up.Image = CType(resources.GetObject("button_Up.Image"), System.Drawing.Image)
        Me.button_Up.Location = New System.Drawing.Point(3, 78)
        Me.button_Up.Name = "button_Up"
        Me.button_Up.Size = New System.Drawing.Size(25, 22)
        Me.button_Up.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_Up.TabIndex = 5
        '
        'ctlReportParameters
        '
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.grdReport)
        Me.Name = "ctlReportParameters"
        Me.Size = New System.Drawing.Size(536, 213)
        CType(Me.grdReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
