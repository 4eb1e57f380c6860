' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports.PdfExport.dll): writes the pages of a run
' report as a PDF file with the standard Type 1 fonts (Helvetica, Times), lines, fills and JPEG pictures.
Imports System.IO
Imports System.Globalization
Imports DataDynamics.ActiveReports.Document

Namespace Global.DataDynamics.ActiveReports.Export.Pdf

    Public Enum PdfVersion
        Pdf11 = 0
        Pdf12 = 1
        Pdf13 = 2
        Pdf14 = 3
        Version1_5 = 4
        Two = 2
    End Enum

    Public Class PdfExport

        Public Property Version As PdfVersion = PdfVersion.Pdf14

        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filePath As String)
            Using fs As New FileStream(filePath, FileMode.Create, FileAccess.Write)
                Export(document, fs)
            End Using
        End Sub

        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal stream As Stream)
            Dim w As New PdfWriter(stream)
            w.Write(document, VersionText())
        End Sub

        Private Function VersionText() As String
            Select Case Version
                Case PdfVersion.Pdf11 : Return "1.1"
                Case PdfVersion.Pdf12 : Return "1.2"
                Case PdfVersion.Pdf13 : Return "1.3"
                Case PdfVersion.Version1_5 : Return "1.5"
            End Select
            Return "1.4"
        End Function
    End Class

    Friend Class PdfWriter
        ''' <summary>
        ''' Every report font is mapped to one of these twelve standard Type 1 fonts, which are not
        ''' embedded, and text is written as WinAnsiEncoding bytes, so other faces are lost and
        ''' characters outside that encoding come out as "?"; ActiveReports' own PDF export writes
        ''' the report's TrueType fonts instead.
        ''' </summary>
        Private Shared ReadOnly s_fonts As String() = {"Helvetica", "Helvetica-Bold", "Helvetica-Oblique", "Helvetica-BoldOblique",
                                                       "Times-Roman", "Times-Bold", "Times-Italic", "Times-BoldItalic",
                                                       "Courier", "Courier-Bold", "Courier-Oblique", "Courier-BoldOblique"}
        Private ReadOnly m_out As Stream
        Private ReadOnly m_offsets As New List(Of Long)
        Private m_pos As Long

        Public Sub New(ByVal out As Stream)
            m_out = out
        End Sub

        Private Sub Raw(ByVal s As String)
            Dim b As Byte() = Latin1(s)
            m_out.Write(b, 0, b.Length)
            m_pos += b.Length
        End Sub

        Private Sub RawBytes(ByVal b As Byte())
            m_out.Write(b, 0, b.Length)
            m_pos += b.Length
        End Sub

        ' Characters that WinAnsiEncoding places at codes 128 to 159 (0 where the code is unused).
        Private Shared ReadOnly s_winAnsi80 As Integer() = {&H20AC, 0, &H201A, &H192, &H201E, &H2026, &H2020, &H2021, &H2C6, &H2030, &H160, &H2039, &H152, 0, &H17D, 0,
                                                            0, &H2018, &H2019, &H201C, &H201D, &H2022, &H2013, &H2014, &H2DC, &H2122, &H161, &H203A, &H153, 0, &H17E, &H178}

        ''' <summary>Text as WinAnsiEncoding bytes; characters outside it become "?".</summary>
        Private Shared Function Latin1(ByVal s As String) As Byte()
            Dim b(s.Length - 1) As Byte
            For i As Integer = 0 To s.Length - 1
                Dim c As Integer = AscW(s(i))
                If c >= 256 OrElse (c >= 128 AndAlso c < 160) Then
                    Dim k As Integer = Array.IndexOf(s_winAnsi80, c)
                    c = If(k >= 0, 128 + k, 63)
                End If
                b(i) = CByte(c)
            Next
            Return b
        End Function

        ''' <summary>Object numbers are reserved in order; objects are written with StartObj/EndObj.</summary>
        Private Function Reserve() As Integer
            m_offsets.Add(0)
            Return m_offsets.Count
        End Function

        Private Sub StartObj(ByVal n As Integer)
            m_offsets(n - 1) = m_pos
            Raw(n & " 0 obj" & vbLf)
        End Sub

        Private Sub EndObj()
            Raw(vbLf & "endobj" & vbLf)
        End Sub

        Private Shared Function N(ByVal v As Single) As String
            Return Math.Round(v, 3).ToString("0.###", CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Rgb(ByVal c As Color) As String
            Return N(c.R / 255.0!) & " " & N(c.G / 255.0!) & " " & N(c.B / 255.0!)
        End Function

        Private Shared Function Escape(ByVal s As String) As String
            Return s.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")
        End Function

        Private Shared Function FontIndex(ByVal t As TextItem) As Integer
            Dim family As Integer = 0
            Dim name As String = t.FontName.ToLowerInvariant()
            If name.Contains("times") OrElse name.Contains("serif") AndAlso Not name.Contains("sans") Then family = 4
            If name.Contains("courier") OrElse name.Contains("mono") Then family = 8
            Return family + If(t.Bold, 1, 0) + If(t.Italic, 2, 0)
        End Function

        Public Sub Write(ByVal doc As Global.DataDynamics.ActiveReports.Document.Document, ByVal version As String)
            Raw("%PDF-" & version & vbLf)
            RawBytes(New Byte() {37, 226, 227, 207, 211, 10})
            Dim catalog As Integer = Reserve()
            Dim pagesObj As Integer = Reserve()
            Dim fontObjs As New List(Of Integer)
            For Each f As String In s_fonts
                Dim fo As Integer = Reserve()
                fontObjs.Add(fo)
                StartObj(fo)
                Raw("<< /Type /Font /Subtype /Type1 /BaseFont /" & f & " /Encoding /WinAnsiEncoding >>")
                EndObj()
            Next
            Dim fontDict As New Text.StringBuilder("<< ")
            For i As Integer = 0 To fontObjs.Count - 1
                fontDict.Append("/F" & (i + 1) & " " & fontObjs(i) & " 0 R ")
            Next
            fontDict.Append(">>")

            Dim pageObjs As New List(Of Integer)
            For Each pg As Page In doc.Pages
                Dim h As Single = pg.Height * 72
                Dim content As New Text.StringBuilder()
                Dim images As New List(Of Tuple(Of Integer, Byte(), Integer, Integer))
                For Each it As PageItem In pg.Items
                    If TypeOf it Is TextItem Then
                        Dim t As TextItem = DirectCast(it, TextItem)
                        Dim y As Single = t.FirstLineTop()
                        Dim f As Integer = FontIndex(t)
                        For Each ln As String In t.Lines
                            Dim w As Single = TextLayout.MeasureWidth(ln, t.FontSize, t.Bold)
                            Dim x As Single = t.Rect.Left
                            ' Justify is written as left-aligned in this stub, unlike
                            ' ActiveReports, which stretches justified lines to the box's width.
                            If t.Align = TextAlignment.Right Then x = t.Rect.Right - w
                            If t.Align = TextAlignment.Center Then x = t.Rect.Left + (t.Rect.Width - w) / 2
                            Dim baseline As Single = y + t.FontSize * 0.905! / 72
                            If ln <> "" Then
                                content.Append("BT /F" & (f + 1) & " " & N(t.FontSize) & " Tf " & Rgb(t.Color) & " rg " &
                                               N(x * 72) & " " & N(h - baseline * 72) & " Td (" & Escape(ln) & ") Tj ET" & vbLf)
                                If t.Underline Then
                                    content.Append(Rgb(t.Color) & " RG 0.5 w [] 0 d " & N(x * 72) & " " & N(h - baseline * 72 - 1.5!) & " m " &
                                                   N((x + w) * 72) & " " & N(h - baseline * 72 - 1.5!) & " l S" & vbLf)
                                End If
                            End If
                            y += t.LineHeight
                        Next
                    ElseIf TypeOf it Is LineItem Then
                        Dim l As LineItem = DirectCast(it, LineItem)
                        content.Append(Rgb(l.Color) & " RG " & N(l.Weight) & " w " & If(l.Dashed, "[2 2] 0 d ", "[] 0 d ") &
                                       N(l.X1 * 72) & " " & N(h - l.Y1 * 72) & " m " & N(l.X2 * 72) & " " & N(h - l.Y2 * 72) & " l S" & vbLf)
                    ElseIf TypeOf it Is FillItem Then
                        Dim fi As FillItem = DirectCast(it, FillItem)
                        content.Append(Rgb(fi.Color) & " rg " & N(fi.Rect.Left * 72) & " " & N(h - fi.Rect.Bottom * 72) & " " &
                                       N(fi.Rect.Width * 72) & " " & N(fi.Rect.Height * 72) & " re f" & vbLf)
                    ElseIf TypeOf it Is ImageItem Then
                        Dim im As ImageItem = DirectCast(it, ImageItem)
                        Dim jpeg As Byte() = ToJpeg(im.Image)
                        Dim name As Integer = images.Count + 1
                        images.Add(Tuple.Create(Reserve(), jpeg, im.Image.Width, im.Image.Height))
                        content.Append("q " & N(im.Rect.Width * 72) & " 0 0 " & N(im.Rect.Height * 72) & " " & N(im.Rect.Left * 72) & " " &
                                       N(h - im.Rect.Bottom * 72) & " cm /Im" & name & " Do Q" & vbLf)
                    End If
                Next
                For Each img As Tuple(Of Integer, Byte(), Integer, Integer) In images
                    StartObj(img.Item1)
                    Raw("<< /Type /XObject /Subtype /Image /Width " & img.Item3 & " /Height " & img.Item4 &
                        " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & img.Item2.Length & " >>" & vbLf & "stream" & vbLf)
                    RawBytes(img.Item2)
                    Raw(vbLf & "endstream")
                    EndObj()
                Next
                Dim contentObj As Integer = Reserve()
                Dim bytes As Byte() = Latin1(content.ToString())
                StartObj(contentObj)
                Raw("<< /Length " & bytes.Length & " >>" & vbLf & "stream" & vbLf)
                RawBytes(bytes)
                Raw("endstream")
                EndObj()
                Dim xobjects As String = ""
                If images.Count > 0 Then
                    xobjects = " /XObject << "
                    For i As Integer = 0 To images.Count - 1
                        xobjects &= "/Im" & (i + 1) & " " & images(i).Item1 & " 0 R "
                    Next
                    xobjects &= ">>"
                End If
                Dim pageObj As Integer = Reserve()
                StartObj(pageObj)
                Raw("<< /Type /Page /Parent " & pagesObj & " 0 R /MediaBox [0 0 " & N(pg.Width * 72) & " " & N(h) & "] /Contents " & contentObj &
                    " 0 R /Resources << /Font " & fontDict.ToString() & xobjects & " >> >>")
                EndObj()
                pageObjs.Add(pageObj)
            Next

            StartObj(pagesObj)
            Raw("<< /Type /Pages /Kids [" & String.Join(" ", pageObjs.Select(Function(p) p & " 0 R")) & "] /Count " & pageObjs.Count & " >>")
            EndObj()
            StartObj(catalog)
            Raw("<< /Type /Catalog /Pages " & pagesObj & " 0 R >>")
            EndObj()

            Dim xref As Long = m_pos
            Raw("xref" & vbLf & "0 " & (m_offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o As Long In m_offsets
                Raw(o.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            Raw("trailer" & vbLf & "<< /Size " & (m_offsets.Count + 1) & " /Root " & catalog & " 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            m_out.Flush()
        End Sub

        ''' <summary>The picture on a white ground as JPEG bytes.</summary>
        Private Shared Function ToJpeg(ByVal img As Image) As Byte()
            Using bmp As New Bitmap(img.Width, img.Height, Imaging.PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.DrawImage(img, 0, 0, img.Width, img.Height)
                End Using
                Using ms As New MemoryStream()
                    bmp.Save(ms, Imaging.ImageFormat.Jpeg)
                    Return ms.ToArray()
                End Using
            End Using
        End Function
    End Class

End Namespace
