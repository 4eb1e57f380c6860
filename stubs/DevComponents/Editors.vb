' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): DateTimeInput, CheckBoxX,
' ProgressBarX and DataGridViewX, each on the matching WinForms control.
Namespace DevComponents.Editors

    ''' <summary>Settings of a button inside an input control.</summary>
    Public Class InputButtonSettings
        Public Property Visible As Boolean
    End Class

End Namespace

Namespace DevComponents.Editors.DateTimeAdv

    ''' <summary>The drop-down calendar's settings.</summary>
    Public Class MonthCalendarItem
        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property CommandsBackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property NavigationBackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        ''' <summary>
        ''' MarkedDates, AnnuallyMarkedDates, MonthlyMarkedDates, WeeklyMarkedDays, DisplayMonth,
        ''' FirstDayOfWeek and the Today and Clear button settings are only stored in this stub,
        ''' because the drop-down is the WinForms DateTimePicker calendar. DotNetBar's calendar
        ''' marks those dates and shows those buttons.
        ''' </summary>
        Public Property AnnuallyMarkedDates As Date()
        Public Property MarkedDates As Date()
        Public Property MonthlyMarkedDates As Date()
        Public Property WeeklyMarkedDays As DayOfWeek()
        Public Property DisplayMonth As Date
        Public Property FirstDayOfWeek As DayOfWeek
        Public Property TodayButtonVisible As Boolean
        Public Property ClearButtonVisible As Boolean
    End Class

    ''' <summary>A date picker that can also be empty (its check box cleared): Value is then Date.MinValue and ValueObject Nothing.</summary>
    Public Class DateTimeInput
        Inherits DateTimePicker
        Implements ISupportInitialize

        Public Sub New()
            ShowCheckBox = True
            Checked = False
        End Sub

        Public ReadOnly Property MonthCalendar As New MonthCalendarItem
        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property ButtonDropDown As New DevComponents.Editors.InputButtonSettings
        Public ReadOnly Property ButtonClear As New DevComponents.Editors.InputButtonSettings
        ''' <summary>
        ''' This is only stored: the check box is always shown, so the control can always be
        ''' emptied. In DotNetBar, setting this to False keeps the control from becoming empty.
        ''' </summary>
        Public Property AllowEmptyState As Boolean = True

        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return Not Checked
            End Get
        End Property

        Public Shadows Property Value As Date
            Get
                If Not Checked Then Return Date.MinValue
                Return MyBase.Value
            End Get
            Set(ByVal value As Date)
                If value = Date.MinValue Then
                    Checked = False
                Else
                    If value < MinDate Then value = MinDate
                    If value > MaxDate Then value = MaxDate
                    MyBase.Value = value
                    Checked = True
                End If
            End Set
        End Property

        ''' <summary>The date, or Nothing when empty; setting Nothing empties the control.</summary>
        Public Property ValueObject As Object
            Get
                If Not Checked Then Return Nothing
                Return MyBase.Value
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    Checked = False
                Else
                    Me.Value = CDate(value)
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class CheckBoxX
        Inherits CheckBox

        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
    End Class

    ''' <summary>A progress bar that can show its Text over the bar.</summary>
    Public Class ProgressBarX
        Inherits ProgressBar

        Private ReadOnly m_label As New Label()

        Public Sub New()
            m_label.Dock = DockStyle.Fill
            m_label.TextAlign = ContentAlignment.MiddleCenter
            m_label.BackColor = Color.Transparent
            m_label.Visible = False
            Controls.Add(m_label)
        End Sub

        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public Shadows Property Style As DevComponents.DotNetBar.eDotNetBarStyle

        Public Property TextVisible As Boolean
            Get
                Return m_label.Visible
            End Get
            Set(ByVal value As Boolean)
                m_label.Visible = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return m_label.Text
            End Get
            Set(ByVal value As String)
                m_label.Text = value
            End Set
        End Property
    End Class

    Public Class DataGridViewX
        Inherits DataGridView
    End Class

    Public Class DataGridViewLabelXColumn
        Inherits DataGridViewTextBoxColumn
    End Class

End Namespace
