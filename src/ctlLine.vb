' A WinForms control that draws one straight line across its own bounds, with an optional
' arrowhead at either end. Each property setter stores its value and invalidates the control, so
' the next OnPaint redraws it from the current fields. OnPaint builds a pen and a one-segment
' path, draws the path, then widens it and makes that outline the control's Region. Only the
' stroke and its arrowheads stay visible and take mouse input; the rest of the rectangle shows
' what lies behind.
Imports System.ComponentModel

Public Class ctlLine
    Inherits Control
#Region "  Private vars "
    Private m_lineType As LineTypes
    Private m_lineWidth As Integer
    Private m_arrowStart, m_arrowEnd, m_arrowFill As Boolean
    Private m_arrowSize As Integer

#End Region

#Region "  Constructor  "
    Public Sub New()
        ' The default 50 by 3 size gives a horizontal line room for its default width of 2.
        Size = New System.Drawing.Size(50, 3)
        Location = New System.Drawing.Point(50, 50)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        ' OnPaint takes its endpoints from Width and Height, so the control must repaint whenever
        ' it is resized.
        SetStyle(ControlStyles.ResizeRedraw, True)
        ' WinForms only accepts Color.Transparent as BackColor once this style is on, so this call
        ' has to come before the assignment below.
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        BackColor = Color.Transparent
        ''Set defaults
        m_lineType = LineTypes.Horizontal
        m_lineWidth = 2
        m_arrowStart = False
        m_arrowEnd = False
        m_arrowSize = 5
        m_arrowFill = True
    End Sub
#End Region

#Region "  Methods  "
    <Description("Determine the line direction"), DefaultValue(LineTypes.Horizontal), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property LineType() As LineTypes
        Get
            Return m_lineType
        End Get
        Set(ByVal value As LineTypes)
            m_lineType = value
            ' A setting change takes effect only on the next paint, which this invalidation
            ' requests.
            Invalidate(ClientRectangle)
        End Set
    End Property
    <Description("set or get the width of the line"), DefaultValue(2), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
     Public Property LineWidth() As Integer
        Get
            Return m_lineWidth
        End Get
        Set(ByVal value As Integer)
            m_lineWidth = value
            Invalidate(ClientRectangle)
        End Set
    End Property
    <Description("Add arrow to start of line"), DefaultValue(False), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
       Public Property ArrowStart() As Boolean
        Get
            Return m_arrowStart
        End Get
        Set(ByVal value As Boolean)
            m_arrowStart = value
            Invalidate(ClientRectangle)
        End Set
    End Property
    <Description("Add arrow to End of line"), DefaultValue(False), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property ArrowEnd() As Boolean
        Get
            Return m_arrowEnd
        End Get
        Set(ByVal value As Boolean)
            m_arrowEnd = value
            Invalidate(ClientRectangle)
        End Set
    End Property
    <Description("Set size of arrow head"), DefaultValue(5), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
     Public Property ArrowSize() As Integer
        Get
            Return m_arrowSize
        End Get
        Set(ByVal value As Integer)
            m_arrowSize = value
            Invalidate(ClientRectangle)
        End Set
    End Property
    <Description("Set if arrow head is to be filled"), DefaultValue(True), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)> _
      Public Property ArrowFill() As Boolean
        Get
            Return m_arrowFill
        End Get
        Set(ByVal value As Boolean)
            m_arrowFill = value
            Invalidate(ClientRectangle)
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim gr As Drawing.Graphics = e.Graphics
        Dim p As New Pen(ForeColor, CSng(m_lineWidth))
        ' One cap object serves both ends, so both arrowheads share the same size and fill. Its
        ' width and height both come from ArrowSize.
        Dim ac As New Drawing2D.AdjustableArrowCap(CSng(m_arrowSize), CSng(m_arrowSize), m_arrowFill)
        If m_arrowStart Then
            p.StartCap = Drawing2D.LineCap.Custom
            p.CustomStartCap = ac
        Else
            p.StartCap = Drawing2D.LineCap.Flat
        End If
        If m_arrowEnd Then
            p.EndCap = Drawing2D.LineCap.Custom
            p.CustomEndCap = ac
        Else
            p.EndCap = Drawing2D.LineCap.Flat
        End If
        ' The diagonal lines in particular would look jagged without anti-aliasing.
        gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim startPt, endPt As Point
        ' Integer division centres the straight lines. With the default 50 by 3 size, Horizontal
        ' runs from (0,1) to (50,1). Case Else catches Horizontal and any other value.
        Select Case m_lineType
            Case LineTypes.Down
                startPt = New Point(0, 0)
                endPt = New Point(Width, Height)
            Case LineTypes.Up
                startPt = New Point(Width, 0)
                endPt = New Point(0, Height)
            Case LineTypes.Vertical
                startPt = New Point(Width \ 2, 0)
                endPt = New Point(Width \ 2, Height)
            Case Else
                startPt = New Point(0, Height \ 2)
                endPt = New Point(Width, Height \ 2)
        End Select
        Dim pth As New Drawing2D.GraphicsPath
        pth.AddLine(startPt, endPt)
        gr.DrawPath(p, pth)
        ' Widen turns the thin path into the outline of the area the pen covers, so the Region
        ' follows the drawn stroke rather than a zero-width line.
        pth.Widen(p)
        ' The Region is rebuilt on every paint, so it follows changes to size, direction, width
        ' and arrows.
        Me.Region = New Region(pth)
        p.Dispose()
        pth.Dispose()
        ac.Dispose()
    End Sub
#End Region

End Class
