' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports3.dll): the report controls. Positions and
' sizes are in inches from the top left of their section; each control adds what it draws to a band.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports.Document

Namespace Global.DataDynamics.ActiveReports

    ''' <summary>
    ''' Report controls that fill themselves from a report field in Bind and, in Render, append
    ''' their drawing items to a list and return their bottom edge, so the caller can size the
    ''' section. ControlCollection sets a control's Parent whenever it inserts or replaces that
    ''' control, and BringToFront relies on this. Border holds the four edge styles and colours that
    ''' TextLayout.AddBox draws.
    ''' </summary>
    Public Class Border
        Public Property TopStyle As BorderLineStyle
        Public Property BottomStyle As BorderLineStyle
        Public Property LeftStyle As BorderLineStyle
        Public Property RightStyle As BorderLineStyle
        Public Property TopColor As Color = Drawing.Color.Black
        Public Property BottomColor As Color = Drawing.Color.Black
        Public Property LeftColor As Color = Drawing.Color.Black
        Public Property RightColor As Color = Drawing.Color.Black

        ''' <summary>Sets the colour of all four edges.</summary>
        Public WriteOnly Property Color As Color
            Set(ByVal value As Color)
                TopColor = value : BottomColor = value : LeftColor = value : RightColor = value
            End Set
        End Property

        ''' <summary>Sets the line style of all four edges.</summary>
        Public WriteOnly Property Style As BorderLineStyle
            Set(ByVal value As BorderLineStyle)
                TopStyle = value : BottomStyle = value : LeftStyle = value : RightStyle = value
            End Set
        End Property
    End Class

    Public MustInherit Class ARControl
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String = ""
        Public Overridable Property Left As Single
        Public Overridable Property Top As Single
        Public Overridable Property Width As Single = 1.0!
        Public Overridable Property Height As Single = 0.2!
        Public Property Visible As Boolean = True
        Public ReadOnly Property Border As New Border
        Public Property Tag As Object
        Public Property BackColor As Color = Color.Transparent
        Friend Property Parent As Section

        Public Property Location As PointF
            Get
                Return New PointF(Left, Top)
            End Get
            Set(ByVal value As PointF)
                Left = value.X
                Top = value.Y
            End Set
        End Property

        Public Property Size As SizeF
            Get
                Return New SizeF(Width, Height)
            End Get
            Set(ByVal value As SizeF)
                Width = value.Width
                Height = value.Height
            End Set
        End Property

        Friend ReadOnly Property Box As RectangleF
            Get
                Return New RectangleF(Left, Top, Width, Height)
            End Get
        End Property

        ''' <summary>Fills the control from the field its DataField names.</summary>
        Friend Overridable Sub Bind(ByVal report As ActiveReport3)
        End Sub

        ''' <summary>Adds what the control draws (relative to its section) and returns its bottom edge.</summary>
        Friend MustOverride Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ControlCollection
        Inherits System.Collections.ObjectModel.Collection(Of ARControl)

        Private ReadOnly m_owner As Section

        Friend Sub New(ByVal owner As Section)
            m_owner = owner
        End Sub

        Public Sub AddRange(ByVal controls As ARControl())
            For Each c As ARControl In controls
                Add(c)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ARControl
            Get
                For Each c As ARControl In Me
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ARControl)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Parent = m_owner
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As ARControl)
            MyBase.SetItem(index, item)
            If item IsNot Nothing Then item.Parent = m_owner
        End Sub
    End Class

    ''' <summary>Common text-control logic: style string, bound value and formatting.</summary>
    Friend Module TextControls
        Public Function FormatValue(ByVal value As Object, ByVal outputFormat As String) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If Not String.IsNullOrEmpty(outputFormat) AndAlso (TypeOf value Is IFormattable) Then
                Try
                    Return Strings.Format(value, outputFormat)
                Catch
                End Try
            End If
            Return value.ToString()
        End Function
    End Module

    Public Class TextBox
        Inherits ARControl

        Private m_font As Font
        Private m_style As String = ""
        Private m_value As Object

        Public Property Text As String = ""
        Public Property DataField As String = ""
        Public Property OutputFormat As String = ""
        Public Property CanGrow As Boolean = True
        Public Property CanShrink As Boolean
        Public Property ForeColor As Color = Color.Black
        Public Property Alignment As TextAlignment
        Public Property VerticalAlignment As VerticalTextAlignment
        Public Property MultiLine As Boolean = True
        Public Property DistinctField As String = ""
        Public Property SummaryGroup As String = ""
        Public Property SummaryType As SummaryType
        Public Property SummaryRunning As SummaryRunning

        Public Property Font As Font
            Get
                Return If(m_font, TextLayout.DefaultFont)
            End Get
            Set(ByVal value As Font)
                m_font = value
            End Set
        End Property

        ''' <summary>CSS-like style; its font, alignment and colours set the matching properties.</summary>
        Public Property Style As String
            Get
                Return m_style
            End Get
            Set(ByVal value As String)
                m_style = If(value, "")
                ApplyStyle(TextLayout.ParseStyle(m_style))
            End Set
        End Property

        Friend Sub ApplyStyle(ByVal d As Dictionary(Of String, String))
            m_font = TextLayout.StyleFont(d, m_font)
            Dim v As String = Nothing
            If d.TryGetValue("text-align", v) Then
                Select Case v.ToLowerInvariant()
                    Case "right" : Alignment = TextAlignment.Right
                    Case "center" : Alignment = TextAlignment.Center
                    Case "justify" : Alignment = TextAlignment.Justify
                    Case "left" : Alignment = TextAlignment.Left
                End Select
            End If
            If d.TryGetValue("vertical-align", v) Then
                Select Case v.ToLowerInvariant()
                    Case "middle" : VerticalAlignment = VerticalTextAlignment.Middle
                    Case "bottom" : VerticalAlignment = VerticalTextAlignment.Bottom
                    Case "top" : VerticalAlignment = VerticalTextAlignment.Top
                End Select
            End If
            If d.TryGetValue("color", v) Then ForeColor = TextLayout.StyleColor(v)
            If d.TryGetValue("background-color", v) Then BackColor = TextLayout.StyleColor(v)
        End Sub

        ''' <summary>The bound value (the text when the box is not bound).</summary>
        Public ReadOnly Property Value As Object
            Get
                If DataField <> "" Then Return m_value
                Return Text
            End Get
        End Property

        Public Sub BringToFront()
            Dim s As Section = Parent
            If s IsNot Nothing Then
                s.Controls.Remove(Me)
                s.Controls.Add(Me)
            End If
        End Sub

        Friend Overrides Sub Bind(ByVal report As ActiveReport3)
            ' A page number or page count box holds its value when its section is formatted, so code
            ' that copies its Text gets the number; the pages fill the token in when they are known.
            If SummaryType = SummaryType.PageCount Then
                Text = If(SummaryRunning = SummaryRunning.None, "{PageCount}", "{PageNumber}")
                Return
            End If
            If DataField = "" Then Return
            Dim sum As Object = report.SummaryValue(Me)
            If sum IsNot Nothing Then
                m_value = sum
                Text = TextControls.FormatValue(sum, OutputFormat)
                Return
            End If
            Dim f As Field = report.FindField(DataField)
            If f Is Nothing Then Return
            m_value = f.Value
            Text = TextControls.FormatValue(m_value, OutputFormat)
        End Sub

        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            Dim t As String = Text
            If SummaryType = SummaryType.PageCount Then t = If(SummaryRunning = SummaryRunning.None, "{PageCount}", "{PageNumber}")
            Dim r As RectangleF = Box
            Dim own As New List(Of PageItem)
            r.Height = TextLayout.AddText(own, t, r, Font, ForeColor, Alignment, VerticalAlignment, MultiLine, CanGrow)
            If CanShrink AndAlso t = "" Then r.Height = 0
            TextLayout.AddBox(own, Border, r, BackColor)
            items.AddRange(own)
            Return r.Bottom
        End Function
    End Class

    Public Class Label
        Inherits ARControl

        Private m_font As Font
        Private m_style As String = ""

        Public Property Text As String = ""
        Public Property HyperLink As String = ""
        Public Property ForeColor As Color = Color.Black
        Public Property Alignment As TextAlignment
        Public Property VerticalAlignment As VerticalTextAlignment
        Public Property MultiLine As Boolean = True
        Public Property DataField As String = ""

        Public Property Font As Font
            Get
                Return If(m_font, TextLayout.DefaultFont)
            End Get
            Set(ByVal value As Font)
                m_font = value
            End Set
        End Property

        Public Property Style As String
            Get
                Return m_style
            End Get
            Set(ByVal value As String)
                m_style = If(value, "")
                Dim d As Dictionary(Of String, String) = TextLayout.ParseStyle(m_style)
                m_font = TextLayout.StyleFont(d, m_font)
                Dim v As String = Nothing
                If d.TryGetValue("text-align", v) Then
                    Select Case v.ToLowerInvariant()
                        Case "right" : Alignment = TextAlignment.Right
                        Case "center" : Alignment = TextAlignment.Center
                        Case "left" : Alignment = TextAlignment.Left
                    End Select
                End If
                If d.TryGetValue("vertical-align", v) Then
                    Select Case v.ToLowerInvariant()
                        Case "middle" : VerticalAlignment = VerticalTextAlignment.Middle
                        Case "bottom" : VerticalAlignment = VerticalTextAlignment.Bottom
                        Case "top" : VerticalAlignment = VerticalTextAlignment.Top
                    End Select
                End If
                If d.TryGetValue("color", v) Then ForeColor = TextLayout.StyleColor(v)
                If d.TryGetValue("background-color", v) Then BackColor = TextLayout.StyleColor(v)
            End Set
        End Property

        Friend Overrides Sub Bind(ByVal report As ActiveReport3)
            If DataField = "" Then Return
            Dim f As Field = report.FindField(DataField)
            If f IsNot Nothing Then Text = TextControls.FormatValue(f.Value, "")
        End Sub

        ''' <summary>
        ''' HyperLink is stored but never used when drawing, so no link is produced, unlike
        ''' ActiveReports, where a label with a HyperLink becomes a link in the exported output.
        ''' </summary>
        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            Dim own As New List(Of PageItem)
            TextLayout.AddText(own, Text, Box, Font, ForeColor, Alignment, VerticalAlignment, MultiLine, False)
            TextLayout.AddBox(own, Border, Box, BackColor)
            items.AddRange(own)
            Return Top + Height
        End Function
    End Class

    Public Class Line
        Inherits ARControl

        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single = 1.0!
        Public Property LineColor As Color = Color.Black
        Public Property LineStyle As BorderLineStyle = BorderLineStyle.Solid

        ' The box follows the end points; moving or sizing the box moves them.
        Public Overrides Property Left As Single
            Get
                Return Math.Min(X1, X2)
            End Get
            Set(ByVal value As Single)
                Dim d As Single = value - Math.Min(X1, X2)
                X1 += d : X2 += d
            End Set
        End Property

        Public Overrides Property Top As Single
            Get
                Return Math.Min(Y1, Y2)
            End Get
            Set(ByVal value As Single)
                Dim d As Single = value - Math.Min(Y1, Y2)
                Y1 += d : Y2 += d
            End Set
        End Property

        Public Overrides Property Width As Single
            Get
                Return Math.Abs(X2 - X1)
            End Get
            Set(ByVal value As Single)
                If X2 >= X1 Then X2 = X1 + value Else X1 = X2 + value
            End Set
        End Property

        Public Overrides Property Height As Single
            Get
                Return Math.Abs(Y2 - Y1)
            End Get
            Set(ByVal value As Single)
                If Y2 >= Y1 Then Y2 = Y1 + value Else Y1 = Y2 + value
            End Set
        End Property

        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            If LineStyle <> BorderLineStyle.None Then
                items.Add(New LineItem() With {.X1 = X1, .Y1 = Y1, .X2 = X2, .Y2 = Y2, .Color = LineColor, .Weight = LineWeight,
                                               .Dashed = LineStyle.ToString().Contains("Dash") OrElse LineStyle.ToString().Contains("Dot")})
            End If
            Return Math.Max(Y1, Y2)
        End Function
    End Class

    Public Class Picture
        Inherits ARControl

        Private m_imageData As IO.Stream

        Public Property Image As Image
        Public Property SizeMode As SizeModes
        Public Property PictureAlignment As PictureAlignment
        Public Property LineColor As Color = Color.Black
        Public Property LineWeight As Single = 1.0!

        ''' <summary>The picture as an image stream; setting it loads the image.</summary>
        Public Property ImageData As IO.Stream
            Get
                Return m_imageData
            End Get
            Set(ByVal value As IO.Stream)
                m_imageData = value
                If value Is Nothing Then
                    Image = Nothing
                Else
                    Image = Image.FromStream(value)
                End If
            End Set
        End Property

        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            If Image IsNot Nothing AndAlso Width > 0 AndAlso Height > 0 Then
                Dim natW As Single = Image.Width / Math.Max(1.0!, Image.HorizontalResolution)
                Dim natH As Single = Image.Height / Math.Max(1.0!, Image.VerticalResolution)
                Dim r As RectangleF = Box
                Dim img As Image = Image
                Select Case SizeMode
                    Case SizeModes.Stretch
                    Case SizeModes.Zoom
                        Dim k As Single = Math.Min(Width / natW, Height / natH)
                        r = Place(natW * k, natH * k)
                    Case Else
                        ' Clip: natural size, cut to the control's box.
                        Dim w As Single = Math.Min(natW, Width), h As Single = Math.Min(natH, Height)
                        If w < natW OrElse h < natH Then
                            Dim bmp As New Bitmap(Math.Max(1, CInt(Image.Width * w / natW)), Math.Max(1, CInt(Image.Height * h / natH)))
                            Using g As Graphics = Graphics.FromImage(bmp)
                                g.DrawImage(Image, 0, 0, Image.Width, Image.Height)
                            End Using
                            img = bmp
                        End If
                        r = Place(w, h)
                End Select
                items.Add(New ImageItem() With {.Image = img, .Rect = r})
            End If
            TextLayout.AddBox(items, Border, Box, Color.Empty)
            Return Top + Height
        End Function

        Private Function Place(ByVal w As Single, ByVal h As Single) As RectangleF
            Dim x As Single = Left, y As Single = Top
            Select Case PictureAlignment
                Case PictureAlignment.TopRight : x = Left + Width - w
                Case PictureAlignment.Center : x = Left + (Width - w) / 2 : y = Top + (Height - h) / 2
                Case PictureAlignment.BottomLeft : y = Top + Height - h
                Case PictureAlignment.BottomRight : x = Left + Width - w : y = Top + Height - h
            End Select
            Return New RectangleF(x, y, w, h)
        End Function
    End Class

    Public Class SubReport
        Inherits ARControl

        Public Property Report As ActiveReport3
        Public Property CloseBorder As Boolean

        ''' <summary>Runs the sub-report and lays its sections out below each other in this box.</summary>
        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            If Me.Report Is Nothing Then Return Top + Height
            Dim band As Band = Me.Report.RunAsBand(Width)
            For Each it As PageItem In band.Items
                it.Offset(Left, Top)
                items.Add(it)
            Next
            TextLayout.AddBox(items, Border, New RectangleF(Left, Top, Width, band.Height), Color.Empty)
            Return Top + band.Height
        End Function
    End Class

    Public Class RichTextBox
        Inherits ARControl

        Private m_rtf As String = ""
        Private m_text As String = ""

        Public Property Font As Font = New Font("Arial", 10.0!)
        Public Property ForeColor As Color = Color.Black
        Public Property DataField As String = ""
        ''' <summary>
        ''' AutoReplaceFields is only stored: Bind puts the whole field value into RTF and no field
        ''' names in the text are replaced, unlike ActiveReports, which replaces the field names
        ''' embedded in the text with their values when this is set.
        ''' </summary>
        Public Property AutoReplaceFields As Boolean
        ''' <summary>
        ''' All these selection properties are only stored and change nothing that is drawn, unlike
        ''' ActiveReports, where setting them formats the selected range of the rich text.
        ''' </summary>
        Public Property SelectionStart As Integer
        Public Property SelectionLength As Integer
        Public Property SelectedText As String = ""
        Public Property SelectionBackColor As Color
        Public Property SelectionBullet As Boolean
        Public Property SelectionCharOffset As Integer
        Public Property SelectionColor As Color
        Public Property SelectionHangingIndent As Integer
        Public Property SelectionIndent As Integer
        Public Property SelectionRightIndent As Integer

        ''' <summary>The font of the selection; the box draws its text in one font, so it is the box's font.</summary>
        Public Property SelectionFont As Font
            Get
                Return Font
            End Get
            Set(ByVal value As Font)
                If value IsNot Nothing Then Font = value
            End Set
        End Property

        ''' <summary>Rich text; the box keeps its plain text for drawing.</summary>
        Public Property RTF As String
            Get
                Return m_rtf
            End Get
            Set(ByVal value As String)
                m_rtf = If(value, "")
                m_text = RtfToText(m_rtf)
            End Set
        End Property

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                ' Setting Text leaves RTF holding the same plain text rather than a rich-text
                ' document, unlike the real control, whose RTF then returns rich-text markup.
                m_text = If(value, "")
                m_rtf = m_text
            End Set
        End Property

        Private Shared Function RtfToText(ByVal rtf As String) As String
            If Not rtf.TrimStart().StartsWith("{\rtf", StringComparison.Ordinal) Then Return rtf
            Try
                Using box As New System.Windows.Forms.RichTextBox()
                    box.Rtf = rtf
                    Return box.Text
                End Using
            Catch
                ' Without a working rich-text parser the control words are stripped.
                Dim s As String = System.Text.RegularExpressions.Regex.Replace(rtf, "\\par[d]?", vbLf)
                s = System.Text.RegularExpressions.Regex.Replace(s, "\{\\(fonttbl|colortbl|stylesheet)([^{}]|\{[^{}]*\})*\}", "")
                s = System.Text.RegularExpressions.Regex.Replace(s, "\\[a-z]+-?\d* ?|[{}]", "")
                Return s.Trim()
            End Try
        End Function

        Friend Overrides Sub Bind(ByVal report As ActiveReport3)
            If DataField = "" Then Return
            Dim f As Field = report.FindField(DataField)
            If f IsNot Nothing Then RTF = TextControls.FormatValue(f.Value, "")
        End Sub

        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            Dim r As RectangleF = Box
            Dim own As New List(Of PageItem)
            r.Height = TextLayout.AddText(own, m_text, r, Font, ForeColor, TextAlignment.Left, VerticalTextAlignment.Top, True, True)
            TextLayout.AddBox(own, Border, r, BackColor)
            items.AddRange(own)
            Return r.Bottom
        End Function
    End Class

    ''' <summary>Shows page numbers or the run date through FormatString ("Page {PageNumber} of {PageCount}").</summary>
    Public Class ReportInfo
        Inherits ARControl

        Private m_font As Font
        Private m_style As String = ""
        Private m_align As TextAlignment

        Public Property FormatString As String = "{RunDateTime:}"

        Public Property Style As String
            Get
                Return m_style
            End Get
            Set(ByVal value As String)
                m_style = If(value, "")
                Dim d As Dictionary(Of String, String) = TextLayout.ParseStyle(m_style)
                m_font = TextLayout.StyleFont(d, m_font)
                Dim v As String = Nothing
                If d.TryGetValue("text-align", v) Then
                    m_align = If(v.ToLowerInvariant() = "right", TextAlignment.Right, If(v.ToLowerInvariant() = "center", TextAlignment.Center, TextAlignment.Left))
                End If
            End Set
        End Property

        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            Dim t As String = FormatString
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(t, "\{RunDateTime:?([^}]*)\}")
            If m.Success Then t = t.Replace(m.Value, If(m.Groups(1).Value = "", report.RunDateTime.ToString(), report.RunDateTime.ToString(m.Groups(1).Value)))
            TextLayout.AddText(items, t, Box, If(m_font, TextLayout.DefaultFont), Color.Black, m_align, VerticalTextAlignment.Top, False, False)
            TextLayout.AddBox(items, Border, Box, BackColor)
            Return Top + Height
        End Function
    End Class

    Public Class CheckBox
        Inherits ARControl

        Public Property Text As String = ""
        Public Property DataField As String = ""
        Public Property CheckAlignment As ContentAlignment = ContentAlignment.MiddleLeft
        ''' <summary>
        ''' Checked is private in this stub and is set only by Bind from the data field, unlike
        ''' ActiveReports, where Checked is a public property that code can read and set.
        ''' </summary>
        Private Checked As Boolean

        Friend Overrides Sub Bind(ByVal report As ActiveReport3)
            If DataField = "" Then Return
            Dim f As Field = report.FindField(DataField)
            If f Is Nothing OrElse f.Value Is Nothing OrElse IsDBNull(f.Value) Then Checked = False : Return
            Try
                Checked = CBool(f.Value)
            Catch
                Checked = False
            End Try
        End Sub

        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            Dim s As Single = Math.Min(0.14!, Height)
            Dim y As Single = Top + (Height - s) / 2
            Dim b As New Border() With {.Style = BorderLineStyle.Solid}
            TextLayout.AddBox(items, b, New RectangleF(Left, y, s, s), Color.Empty)
            If Checked Then
                items.Add(New LineItem() With {.X1 = Left + s * 0.2!, .Y1 = y + s * 0.5!, .X2 = Left + s * 0.45!, .Y2 = y + s * 0.8!})
                items.Add(New LineItem() With {.X1 = Left + s * 0.45!, .Y1 = y + s * 0.8!, .X2 = Left + s * 0.85!, .Y2 = y + s * 0.15!})
            End If
            TextLayout.AddText(items, Text, New RectangleF(Left + s + 0.05!, Top, Math.Max(0, Width - s - 0.05!), Height), TextLayout.DefaultFont, Color.Black, TextAlignment.Left, VerticalTextAlignment.Middle, False, False)
            Return Top + Height
        End Function
    End Class

    Public Class Shape
        Inherits ARControl

        ''' <summary>
        ''' This always draws a solid rectangle outline, whatever Border holds, unlike the
        ''' ActiveReports Shape, which can also draw ellipses and rounded rectangles and has its own
        ''' line style and colour.
        ''' </summary>
        Friend Overrides Function Render(ByVal items As List(Of PageItem), ByVal report As ActiveReport3) As Single
            Dim b As New Border() With {.Style = BorderLineStyle.Solid}
            TextLayout.AddBox(items, b, Box, BackColor)
            Return Top + Height
        End Function
    End Class

End Namespace
