' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports3.dll): text measuring and wrapping
' for the page layout, with the widths of the standard Helvetica fonts that the PDF export uses.
Imports DataDynamics.ActiveReports.Document

Namespace Global.DataDynamics.ActiveReports

    ''' <summary>
    ''' Lays out text and borders as page items. Wrap splits text at line breaks, or joins all lines
    ''' into one when the text is not multi-line, then fits words onto each line in turn by
    ''' MeasureWidth and breaks any word wider than the box by characters. MeasureWidth adds fixed
    ''' widths per character from the two tables, uses 556 for characters outside codes 32 to 126,
    ''' and measures page-number placeholders as "999". AddText builds a TextItem inset 0.01 inch on
    ''' each side; it grows the box when the text can grow and otherwise keeps only the lines that
    ''' fit. It adds no item for empty text but still returns the box height. ParseStyle, StyleFont
    ''' and StyleColor read "name: value;" style strings, with an unreadable colour giving
    ''' Color.Empty, and AddBox puts any back fill at the start of the list and adds one line for
    ''' each bordered edge, of weight 1, 2 or 3 by style.
    ''' </summary>
    Friend Module TextLayout

        ' Advance widths (1/1000 em) of characters 32 to 126 in Helvetica and Helvetica-Bold.
        Private ReadOnly s_regular As Integer() = {278, 278, 355, 556, 556, 889, 667, 191, 333, 333, 389, 584, 278, 333, 278, 278,
            556, 556, 556, 556, 556, 556, 556, 556, 556, 556, 278, 278, 584, 584, 584, 556,
            1015, 667, 667, 722, 722, 667, 611, 778, 722, 278, 500, 667, 556, 833, 722, 778,
            667, 778, 722, 667, 611, 722, 667, 944, 667, 667, 611, 278, 278, 278, 469, 556,
            333, 556, 556, 500, 556, 556, 278, 556, 556, 222, 222, 500, 222, 833, 556, 556,
            556, 556, 333, 500, 278, 556, 500, 722, 500, 500, 500, 334, 260, 334, 584}
        Private ReadOnly s_bold As Integer() = {278, 333, 474, 556, 556, 889, 722, 238, 333, 333, 389, 584, 278, 333, 278, 278,
            556, 556, 556, 556, 556, 556, 556, 556, 556, 556, 333, 333, 584, 584, 584, 611,
            975, 722, 722, 722, 722, 667, 611, 778, 722, 278, 556, 722, 611, 833, 722, 778,
            667, 778, 722, 667, 611, 722, 667, 944, 667, 667, 611, 333, 278, 333, 584, 556,
            333, 556, 611, 556, 611, 556, 333, 611, 611, 278, 278, 556, 278, 889, 611, 611,
            611, 611, 389, 556, 333, 611, 556, 778, 556, 556, 500, 389, 280, 389, 584}

        ''' <summary>Width of s in inches at size points.</summary>
        Public Function MeasureWidth(ByVal s As String, ByVal size As Single, ByVal bold As Boolean) As Single
            Dim t As Integer = 0
            Dim table As Integer() = If(bold, s_bold, s_regular)
            ' Page number placeholders are measured as the numbers that replace them.
            If s.Contains("{Page") Then s = s.Replace("{PageNumber}", "999").Replace("{PageCount}", "999")
            For Each c As Char In s
                Dim code As Integer = AscW(c)
                If code >= 32 AndAlso code <= 126 Then t += table(code - 32) Else t += 556
            Next
            Return t / 1000.0! * size / 72.0!
        End Function

        ''' <summary>Splits text into the lines drawn in a box width inches wide.</summary>
        Public Function Wrap(ByVal text As String, ByVal width As Single, ByVal size As Single, ByVal bold As Boolean, ByVal multiLine As Boolean) As String()
            If text Is Nothing Then text = ""
            Dim result As New List(Of String)
            Dim paragraphs As String() = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
            If Not multiLine Then paragraphs = {String.Join(" ", paragraphs)}
            For Each para As String In paragraphs
                para = para.Replace(vbTab, "    ")
                If MeasureWidth(para, size, bold) <= width OrElse width <= 0 Then
                    result.Add(para)
                    Continue For
                End If
                Dim line As String = ""
                For Each word As String In para.Split(" "c)
                    Dim candidate As String = If(line = "", word, line & " " & word)
                    If line <> "" AndAlso MeasureWidth(candidate, size, bold) > width Then
                        result.Add(line)
                        line = word
                    Else
                        line = candidate
                    End If
                    ' A single word wider than the box is broken by characters.
                    While MeasureWidth(line, size, bold) > width AndAlso line.Length > 1
                        Dim n As Integer = line.Length - 1
                        While n > 1 AndAlso MeasureWidth(line.Substring(0, n), size, bold) > width
                            n -= 1
                        End While
                        result.Add(line.Substring(0, n))
                        line = line.Substring(n)
                    End While
                Next
                result.Add(line)
            Next
            Return result.ToArray()
        End Function

        ''' <summary>Adds the text item of a text control and returns the height its lines need.</summary>
        Public Function AddText(ByVal items As List(Of PageItem), ByVal text As String, ByVal rect As RectangleF, ByVal font As Font,
                                ByVal color As Color, ByVal align As TextAlignment, ByVal valign As VerticalTextAlignment,
                                ByVal multiLine As Boolean, ByVal canGrow As Boolean) As Single
            If font Is Nothing Then font = DefaultFont
            Dim ti As New TextItem()
            ti.FontName = font.Name
            ti.FontSize = font.SizeInPoints
            ti.Bold = font.Bold
            ti.Italic = font.Italic
            ti.Underline = font.Underline
            ti.Color = If(color.IsEmpty, Color.Black, color)
            ti.Align = align
            ti.VAlign = valign
            ti.Lines = Wrap(text, rect.Width - 0.02!, ti.FontSize, ti.Bold, multiLine)
            Dim needed As Single = ti.Lines.Length * ti.LineHeight
            If canGrow AndAlso needed > rect.Height Then rect.Height = needed
            If Not canGrow AndAlso needed > rect.Height AndAlso rect.Height > 0 Then
                ' Lines that do not fit the fixed box are cut off, as a fixed box clips them.
                Dim fit As Integer = Math.Max(1, CInt(Math.Floor(rect.Height / ti.LineHeight + 0.01)))
                If fit < ti.Lines.Length Then ti.Lines = ti.Lines.Take(fit).ToArray()
            End If
            ti.Rect = New RectangleF(rect.Left + 0.01!, rect.Top, rect.Width - 0.02!, rect.Height)
            If text <> "" Then items.Add(ti)
            Return rect.Height
        End Function

        Public ReadOnly Property DefaultFont As Font
            Get
                Static f As New Font("Arial", 10.0!)
                Return f
            End Get
        End Property

        ''' <summary>Reads the "name: value;" pairs of a style string.</summary>
        Public Function ParseStyle(ByVal style As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If style Is Nothing Then Return d
            For Each part As String In style.Split(";"c)
                Dim i As Integer = part.IndexOf(":"c)
                If i > 0 Then d(part.Substring(0, i).Trim()) = part.Substring(i + 1).Trim()
            Next
            Return d
        End Function

        ''' <summary>The font a style string describes, starting from the given one.</summary>
        Public Function StyleFont(ByVal d As Dictionary(Of String, String), ByVal baseFont As Font) As Font
            If baseFont Is Nothing Then baseFont = DefaultFont
            Dim name As String = baseFont.Name
            Dim size As Single = baseFont.SizeInPoints
            Dim fs As FontStyle = baseFont.Style
            Dim v As String = Nothing
            If d.TryGetValue("font-family", v) AndAlso v <> "" AndAlso Not v.Equals("inherit", StringComparison.OrdinalIgnoreCase) Then name = v.Trim(""""c, "'"c)
            If d.TryGetValue("font-size", v) Then
                Dim n As Single
                If Single.TryParse(v.Replace("pt", "").Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, n) AndAlso n > 0 Then size = n
            End If
            If d.TryGetValue("font-weight", v) Then
                If v.StartsWith("bold", StringComparison.OrdinalIgnoreCase) Then fs = fs Or FontStyle.Bold
                If v.Equals("normal", StringComparison.OrdinalIgnoreCase) Then fs = fs And Not FontStyle.Bold
            End If
            If d.TryGetValue("font-style", v) Then
                If v.Equals("italic", StringComparison.OrdinalIgnoreCase) Then fs = fs Or FontStyle.Italic
                If v.Equals("normal", StringComparison.OrdinalIgnoreCase) Then fs = fs And Not FontStyle.Italic
            End If
            If d.TryGetValue("text-decoration", v) AndAlso v.Equals("underline", StringComparison.OrdinalIgnoreCase) Then fs = fs Or FontStyle.Underline
            Return New Font(name, size, fs)
        End Function

        Public Function StyleColor(ByVal v As String) As Color
            v = v.Trim()
            Try
                If v.StartsWith("#") Then Return ColorTranslator.FromHtml(v)
                If v.StartsWith("rgb", StringComparison.OrdinalIgnoreCase) Then
                    Dim n As String() = v.Substring(v.IndexOf("("c) + 1).TrimEnd(")"c).Split(","c)
                    Return Color.FromArgb(CInt(n(0)), CInt(n(1)), CInt(n(2)))
                End If
                Return Color.FromName(v)
            Catch
                Return Color.Empty
            End Try
        End Function

        ''' <summary>Adds the four border lines (and a back fill) of a control's box.</summary>
        Public Sub AddBox(ByVal items As List(Of PageItem), ByVal b As Border, ByVal rect As RectangleF, ByVal backColor As Color)
            If Not backColor.IsEmpty AndAlso backColor.A > 0 AndAlso backColor <> Color.Transparent Then
                items.Insert(0, New FillItem() With {.Rect = rect, .Color = backColor})
            End If
            If b Is Nothing Then Return
            AddEdge(items, b.TopStyle, b.TopColor, rect.Left, rect.Top, rect.Right, rect.Top)
            AddEdge(items, b.BottomStyle, b.BottomColor, rect.Left, rect.Bottom, rect.Right, rect.Bottom)
            AddEdge(items, b.LeftStyle, b.LeftColor, rect.Left, rect.Top, rect.Left, rect.Bottom)
            AddEdge(items, b.RightStyle, b.RightColor, rect.Right, rect.Top, rect.Right, rect.Bottom)
        End Sub

        Public Sub AddEdge(ByVal items As List(Of PageItem), ByVal style As BorderLineStyle, ByVal color As Color, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            If style = BorderLineStyle.None Then Return
            Dim w As Single = 1
            Select Case style
                Case BorderLineStyle.ThickSolid, BorderLineStyle.ThickDash, BorderLineStyle.ThickDot, BorderLineStyle.ThickDashDot, BorderLineStyle.ThickDashDotDot, BorderLineStyle.ThickDouble
                    w = 2
                Case BorderLineStyle.ExtraThickSolid
                    w = 3
            End Select
            Dim dashed As Boolean = style.ToString().Contains("Dash") OrElse style.ToString().Contains("Dot")
            items.Add(New LineItem() With {.X1 = x1, .Y1 = y1, .X2 = x2, .Y2 = y2, .Color = If(color.IsEmpty, Color.Black, color), .Weight = w, .Dashed = dashed})
        End Sub

    End Module

End Namespace
