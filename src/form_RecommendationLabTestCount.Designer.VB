<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_RecommendationLabTestCount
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
        Me.date_DateFrom = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.label_DateFrom = New System.Windows.Forms.Label
        Me.date_DateTo = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.label_DateTo = New System.Windows.Forms.Label
        Me.button_Extract = New System.Windows.Forms.Button
        Me.group_DateRange = New System.Windows.Forms.GroupBox
        Me.button_SubtractMonth = New System.Windows.Forms.Button
        Me.button_AddMonth = New System.Windows.Forms.Button
        CType(Me.date_DateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_DateTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_DateRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'date_DateFrom
        '
        Me.date_DateFrom.AllowEmptyState = False
        '
        '
        '
        Me.date_DateFrom.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_DateFrom.ButtonDropDown.Visible = True
        Me.date_DateFrom.Location = New System.Drawing.Point(85, 19)
        '
        '
        '
        Me.date_DateFrom.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_DateFrom.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_DateFrom.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_DateFrom.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_DateFrom.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_DateFrom.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_DateFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_DateFrom.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_DateFrom.MonthCalendar.DisplayMonth = New Date(2009, 10, 1, 0, 0, 0, 0)
        Me.date_DateFrom.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_DateFrom.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_DateFrom.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_DateFrom.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_DateFrom.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_DateFrom.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_DateFrom.MonthCalendar.TodayButtonVisible = True
        Me.date_DateFrom.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_DateFrom.Name = "date_DateFrom"
        Me.date_DateFrom.Size = New System.Drawing.Size(132, 20)
        Me.date_DateFrom.TabIndex = 1
        '
        'label_DateFrom
        '
        Me.label_DateFrom.AutoSize = True
        Me.label_DateFrom.BackColor = System.Drawing.SystemColors.Control
        Me.label_DateFrom.Location = New System.Drawing.Point(7, 23)
        Me.label_DateFrom.Name = "label_DateFrom"
        Me.label_DateFrom.Size = New System.Drawing.Size(56, 13)
        Me.label_DateFrom.TabIndex = 0
        Me.label_DateFrom.Text = "Date From"
        '
        'date_DateTo
        '
        Me.date_DateTo.AllowEmptyState = False
        '
        '
        '
        Me.date_DateTo.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_DateTo.ButtonDropDown.Visible = True
        Me.date_DateTo.Location = New System.Drawing.Point(85, 45)
        '
        '
        '
        Me.date_DateTo.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_DateTo.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_DateTo.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_DateTo.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_DateTo.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_DateTo.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_DateTo.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_DateTo.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_DateTo.MonthCalendar.DisplayMonth = New Date(2009, 10, 1, 0, 0, 0, 0)
        Me.date_DateTo.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_DateTo.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_DateTo.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_DateTo.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_DateTo.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_DateTo.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_DateTo.MonthCalendar.TodayButtonVisible = True
        Me.date_DateTo.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_DateTo.Name = "date_DateTo"
        Me.date_DateTo.Size = New System.Drawing.Size(132, 20)
        Me.date_DateTo.TabIndex = 3
        '
        'label_DateTo
        '
        Me.label_DateTo.AutoSize = True
        Me.label_DateTo.BackColor = System.Drawing.SystemColors.Control
        Me.label_DateTo.Location = New System.Drawing.Point(7, 49)
        Me.label_DateTo.Name = "label_DateTo"
        Me.label_DateTo.Size = New System.Drawing.Size(46, 13)
        Me.label_DateTo.TabIndex = 2
        Me.label_DateTo.Text = "Date To"
        '
        'button_Extract
        '
        Me.button_Extract.Location = New System.Drawing.Point(226, 96)
        Me.button_Extract.Name = "button_Extract"
        Me.button_Extract.Size = New System.Drawing.Size(75, 23)
        Me.button_Extract.TabIndex = 1
        Me.button_Extract.Text = "Extract"
        Me.button_Extract.UseVisualStyleBackColor = True
        '
        'group_DateRange
        '
        Me.group_DateRange.Controls.Add(Me.button_SubtractMonth)
        Me.group_DateRange.Controls.Add(Me.button_AddMonth)
        Me.group_DateRange.Controls.Add(Me.date_DateFrom)
        Me.group_DateRange.Controls.Add(Me.label_DateFrom)
        Me.group_DateRange.Controls.Add(Me.date_DateTo)
        Me.group_DateRange.Controls.Add(Me.label_DateTo)
        Me.group_DateRange.Location = New System.Drawing.Point(3, 12)
        Me.group_DateRange.Name = "group_DateRange"
        Me.group_DateRange.Size = New System.Drawing.Size(308, 78)
        Me.group_DateRange.TabIndex = 0
        Me.group_DateRange.TabStop = False
        Me.group_DateRange.Text = "Enter date range for Extract"
        '
        'button_SubtractMonth
        '
        Me.button_SubtractMonth.Location = New System.Drawing.Point(223, 18)
        Me.button_SubtractMonth.Name = "button_SubtractMonth"
        Me.button_SubtractMonth.Size = New System.Drawing.Size(75, 23)
        Me.button_SubtractMonth.TabIndex = 4
        Me.button_SubtractMonth.Text = "- Month"
        Me.button_SubtractMonth.UseVisualStyleBackColor = True
        '
        'button_AddMonth
        '
        Me.button_AddMonth.Location = New System.Drawing.Point(223, 44)
        Me.button_AddMonth.Name = "button_AddMonth"
        Me.button_AddMonth.Size = New System.Drawing.Size(75, 23)
        Me.button_AddMonth.TabIndex = 5
        Me.button_AddMonth.Text = "+ Month"
        Me.button_AddMonth.UseVisualStyleBackColor = True
        '
        'form_RecommendationLabTestCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 126)
        Me.Controls.Add(Me.group_DateRange)
        Me.Controls.Add(Me.button_Extract)
        Me.Name = "form_RecommendationLabTestCount"
        Me.Text = "Extract Recommendation LabTest Counts"
        CType(Me.date_DateFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_DateTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_DateRange.ResumeLayout(False)
        Me.group_DateRange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents date_DateFrom As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents label_DateFrom As System.Windows.Forms.Label
    Friend WithEvents date_DateTo As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents label_DateTo As System.Windows.Forms.Label
    Friend WithEvents button_Extract As System.Windows.Forms.Button
    Friend WithEvents group_DateRange As System.Windows.Forms.GroupBox
    Friend WithEvents button_SubtractMonth As System.Windows.Forms.Button
    Friend WithEvents button_AddMonth As System.Windows.Forms.Button
End Class
