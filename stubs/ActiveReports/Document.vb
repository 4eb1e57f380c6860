' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports.Document.dll): the run report's pages,
' drawn as plain text, lines and pictures, printed through System.Drawing.Printing.
Imports System.Drawing.Printing

Namespace Global.DataDynamics.ActiveReports.Document

    Public Enum PageOrientation
        [Default] = 0
        Portrait = 1
        Landscape = 2
    End Enum

    ''' <summary>Page margins in inches.</summary>
    Public Class Margins
        Public Property Left As Single = 1.0!
        Public Property Right As Single = 1.0!
        Public Property Top As Single = 1.0!
        Public Property Bottom As Single = 1.0!
    End Class

    Public Class Printer
        Public Property PrinterName As String = ""
        Public Property PaperKind As PaperKind = PaperKind.A4
    End Class

    ''' <summary>One drawn element of a page; positions in inches from the page's top left.</summary>
    Friend MustInherit Class PageItem
        Public MustOverride Sub Draw(ByVal g As Graphics, ByVal ppi As Single)
        Public MustOverride Sub Offset(ByVal dx As Single, ByVal dy As Single)
        Public MustOverride ReadOnly Property Top As Single
    End Class

    Friend Class TextItem
        Inherits PageItem
        Public Lines As String()
        Public Rect As RectangleF
        Public FontName As String = "Arial"
        Public FontSize As Single = 10
        Public Bold As Boolean
        Public Italic As Boolean
        Public Underline As Boolean
        Public Color As Color = Color.Black
        Public Align As TextAlignment
        Public VAlign As VerticalTextAlignment

        ''' <summary>Line height in inches.</summary>
        Public ReadOnly Property LineHeight As Single
            Get
                Return FontSize * 1.15! / 72.0!
            End Get
        End Property

        ''' <summary>Top of the first line after vertical alignment.</summary>
        Public Function FirstLineTop() As Single
            Dim h As Single = LineHeight * Lines.Length
            Select Case VAlign
                Case VerticalTextAlignment.Middle
                    Return Rect.Top + Math.Max(0, (Rect.Height - h) / 2)
                Case VerticalTextAlignment.Bottom
                    Return Rect.Top + Math.Max(0, Rect.Height - h)
            End Select
            Return Rect.Top
        End Function

        Public Overrides Sub Offset(ByVal dx As Single, ByVal dy As Single)
            Rect.Offset(dx, dy)
        End Sub

        Public Overrides ReadOnly Property Top As Single
            Get
                Return Rect.Top
            End Get
        End Property

        Public Overrides Sub Draw(ByVal g As Graphics, ByVal ppi As Single)
            Dim style As FontStyle = FontStyle.Regular
            If Bold Then style = style Or FontStyle.Bold
            If Italic Then style = style Or FontStyle.Italic
            If Underline Then style = style Or FontStyle.Underline
            Using f As New Font(FontName, Math.Max(1.0!, FontSize * ppi / 72.0!), style, GraphicsUnit.Pixel), b As New SolidBrush(Color)
                Dim y As Single = FirstLineTop()
                For Each ln As String In Lines
                    Dim w As Single = g.MeasureString(ln, f, New PointF(0, 0), StringFormat.GenericTypographic).Width / ppi
                    Dim x As Single = Rect.Left
                    ' Any alignment other than Right or Center, Justify included, starts each line
                    ' at the left edge in this stub, whereas ActiveReports spreads a justified
                    ' line across the full width.
                    If Align = TextAlignment.Right Then
                        x = Rect.Right - w
                    ElseIf Align = TextAlignment.Center Then
                        x = Rect.Left + (Rect.Width - w) / 2
                    End If
                    g.DrawString(ln, f, b, x * ppi, y * ppi, StringFormat.GenericTypographic)
                    y += LineHeight
                Next
            End Using
        End Sub
    End Class

    Friend Class LineItem
        Inherits PageItem
        Public X1, Y1, X2, Y2 As Single
        Public Color As Color = Color.Black
        ''' <summary>Width in points.</summary>
        Public Weight As Single = 1
        Public Dashed As Boolean

        Public Overrides Sub Offset(ByVal dx As Single, ByVal dy As Single)
            X1 += dx : X2 += dx : Y1 += dy : Y2 += dy
        End Sub

        Public Overrides ReadOnly Property Top As Single
            Get
                Return Math.Min(Y1, Y2)
            End Get
        End Property

        Public Overrides Sub Draw(ByVal g As Graphics, ByVal ppi As Single)
            Using p As New Pen(Color, Math.Max(1.0!, Weight * ppi / 72.0!))
                If Dashed Then p.DashStyle = Drawing2D.DashStyle.Dot
                g.DrawLine(p, X1 * ppi, Y1 * ppi, X2 * ppi, Y2 * ppi)
            End Using
        End Sub
    End Class

    Friend Class FillItem
        Inherits PageItem
        Public Rect As RectangleF
        Public Color As Color

        Public Overrides Sub Offset(ByVal dx As Single, ByVal dy As Single)
            Rect.Offset(dx, dy)
        End Sub

        Public Overrides ReadOnly Property Top As Single
            Get
                Return Rect.Top
            End Get
        End Property

        Public Overrides Sub Draw(ByVal g As Graphics, ByVal ppi As Single)
            Using b As New SolidBrush(Color)
                g.FillRectangle(b, Rect.Left * ppi, Rect.Top * ppi, Rect.Width * ppi, Rect.Height * ppi)
            End Using
        End Sub
    End Class

    Friend Class ImageItem
        Inherits PageItem
        Public Image As Image
        Public Rect As RectangleF

        Public Overrides Sub Offset(ByVal dx As Single, ByVal dy As Single)
            Rect.Offset(dx, dy)
        End Sub

        Public Overrides ReadOnly Property Top As Single
            Get
                Return Rect.Top
            End Get
        End Property

        Public Overrides Sub Draw(ByVal g As Graphics, ByVal ppi As Single)
            g.DrawImage(Image, Rect.Left * ppi, Rect.Top * ppi, Rect.Width * ppi, Rect.Height * ppi)
        End Sub
    End Class

    ''' <summary>One laid-out page: its size in inches and what is drawn on it.</summary>
    Public Class Page
        Public Property Width As Single
        Public Property Height As Single
        Friend ReadOnly Items As New List(Of PageItem)

        ''' <summary>Draws the page at ppi units (pixels unless given) per inch with its top left at the origin.</summary>
        Public Sub Draw(ByVal g As Graphics, ByVal ppi As Single, Optional ByVal unit As GraphicsUnit = GraphicsUnit.Pixel)
            g.PageUnit = unit
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            For Each it As PageItem In Items
                it.Draw(g, ppi)
            Next
        End Sub
    End Class

    Public Class PagesCollection
        Inherits List(Of Page)
    End Class

    Public Class Document

        Public Property Name As String = ""
        Public ReadOnly Property Pages As New PagesCollection
        Public ReadOnly Property Printer As New Printer

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        ''' <summary>Orientation of the first page.</summary>
        Public ReadOnly Property PageOrientation As PageOrientation
            Get
                If Pages.Count = 0 Then Return PageOrientation.Default
                Return If(Pages(0).Width > Pages(0).Height, PageOrientation.Landscape, PageOrientation.Portrait)
            End Get
        End Property

        ''' <summary>Prints every page on the printer named in Printer (the default one when empty).</summary>
        Public Function Print(ByVal showPrintDialog As Boolean, ByVal showPrintProgressDialog As Boolean) As Boolean
            If Pages.Count = 0 Then Return False
            Using pd As New PrintDocument()
                pd.DocumentName = Name
                If Printer.PrinterName <> "" Then pd.PrinterSettings.PrinterName = Printer.PrinterName
                If Not showPrintProgressDialog Then pd.PrintController = New StandardPrintController()
                If showPrintDialog Then
                    Using dlg As New PrintDialog()
                        dlg.Document = pd
                        dlg.AllowSomePages = False
                        If dlg.ShowDialog() <> DialogResult.OK Then Return False
                    End Using
                End If
                Dim index As Integer = 0
                AddHandler pd.QueryPageSettings, Sub(s, e)
                                                     Dim pg As Page = Pages(index)
                                                     e.PageSettings.Landscape = pg.Width > pg.Height
                                                     For Each ps As PaperSize In pd.PrinterSettings.PaperSizes
                                                         If ps.Kind = Printer.PaperKind Then e.PageSettings.PaperSize = ps : Exit For
                                                     Next
                                                     e.PageSettings.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
                                                 End Sub
                AddHandler pd.PrintPage, Sub(s, e)
                                             Dim g As Graphics = e.Graphics
                                             ' In points: Mono's printer graphics places text at its coordinates taken as points
                                             ' whatever the page unit (in pixels it came out about twice too large or more).
                                             g.TranslateTransform(-e.PageSettings.HardMarginX * 0.72!, -e.PageSettings.HardMarginY * 0.72!)
                                             Pages(index).Draw(g, 72, GraphicsUnit.Point)
                                             index += 1
                                             e.HasMorePages = index < Pages.Count
                                         End Sub
                ' Mono prints every page on the default settings' paper, whatever QueryPageSettings sets, and
                ' hands their orientation to CUPS, which turned the pages after the first back to portrait: a
                ' landscape report goes on that paper turned sideways.
                If PageOrientation = PageOrientation.Landscape Then
                    Dim paper As PaperSize = pd.DefaultPageSettings.PaperSize
                    pd.DefaultPageSettings.PaperSize = New PaperSize(paper.PaperName, paper.Height, paper.Width)
                End If
                pd.Print()
            End Using
            Return True
        End Function
    End Class

End Namespace
