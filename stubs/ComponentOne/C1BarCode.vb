' Stands in for ComponentOne C1.Win.C1BarCode (C1.Win.C1BarCode.2): a control that draws its Text as a
' Code 128 barcode (code set B, modulo-103 check symbol) and hands the drawing out as an Image.

Namespace C1.Win.C1BarCode

    ''' <summary>
    ''' Draws its Text as a Code 128 barcode in code set B. Encode turns the text into a string of
    ''' module widths made of a start symbol, one symbol per character, a modulo-103 check symbol
    ''' and a stop symbol. OnPaint and the Image property both pass those widths to Render, which
    ''' scales them to the given area and leaves ten modules of white at each side.
    ''' </summary>
    Public Enum CodeTypeEnum
        None
        Code128
    End Enum

    Public Class C1BarCode
        Inherits Control

        ' Code 128 symbol widths (bar, space, bar, space, bar, space), values 0 to 105, then the stop symbol.
        Private Shared ReadOnly Patterns() As String = {
            "212222", "222122", "222221", "121223", "121322", "131222", "122213", "122312", "132212", "221213",
            "221312", "231212", "112232", "122132", "122231", "113222", "123122", "123221", "223211", "221132",
            "221231", "213212", "223112", "312131", "311222", "321122", "321221", "312212", "322112", "322211",
            "212123", "212321", "232121", "111323", "131123", "131321", "112313", "132113", "132311", "211313",
            "231113", "231311", "112133", "112331", "132131", "113123", "113321", "133121", "313121", "211331",
            "231131", "213113", "213311", "213131", "311123", "311321", "331121", "312113", "312311", "332111",
            "314111", "221411", "431111", "111224", "111422", "121124", "121421", "141122", "141221", "112214",
            "112412", "122114", "122411", "142112", "142211", "241211", "221114", "413111", "241112", "134111",
            "111242", "121142", "121241", "114212", "124112", "124211", "411212", "421112", "421211", "212141",
            "214121", "412121", "111143", "111341", "131141", "114113", "114311", "411113", "411311", "113141",
            "114131", "311141", "411131", "211412", "211214", "211232", "2331112"}
        Private Const StartB As Integer = 104
        Private Const StopSymbol As Integer = 106

        ''' <summary>
        ''' Nothing reads CodeType in this stub, so every value, None included, gives the same Code
        ''' 128 drawing; the ComponentOne control picks its encoding from this property.
        ''' </summary>
        Public Property CodeType As CodeTypeEnum = CodeTypeEnum.Code128
        Public Property ShowText As Boolean
        Public Property BarHeight As Integer = 40
        Public Property ModuleSize As Integer = 1

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        ''' Module widths of the whole symbol (quiet zones not included); characters outside code set B are skipped.
        Private Function Encode() As String
            Dim values As New List(Of Integer)
            values.Add(StartB)
            For Each ch As Char In If(Text, "")
                Dim v As Integer = AscW(ch) - 32
                If v >= 0 AndAlso v <= 95 Then values.Add(v)
            Next
            Dim sum As Integer = values(0)
            For i As Integer = 1 To values.Count - 1
                sum += values(i) * i
            Next
            values.Add(sum Mod 103)
            values.Add(StopSymbol)
            Dim sb As New System.Text.StringBuilder
            For Each v As Integer In values
                sb.Append(Patterns(v))
            Next
            Return sb.ToString()
        End Function

        ''' The barcode as a picture, with its text below when ShowText is set.
        Public ReadOnly Property Image As Image
            Get
                Dim widths As String = Encode()
                Dim total As Integer = 20
                For Each c As Char In widths
                    total += (AscW(c) - 48)
                Next
                Dim textH As Integer = If(ShowText, Font.Height + 2, 0)
                Dim bmp As New Bitmap(total * ModuleSize, BarHeight + textH)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Render(g, New Rectangle(0, 0, bmp.Width, bmp.Height), widths)
                End Using
                Return bmp
            End Get
        End Property

        Private Sub Render(ByVal g As Graphics, ByVal area As Rectangle, ByVal widths As String)
            g.Clear(Color.White)
            Dim textH As Integer = If(ShowText, Font.Height + 2, 0)
            Dim total As Integer = 20
            For Each c As Char In widths
                total += (AscW(c) - 48)
            Next
            Dim m As Single = CSng(area.Width) / total
            Dim x As Single = area.X + 10 * m
            Dim bar As Boolean = True
            For Each c As Char In widths
                Dim w As Single = (AscW(c) - 48) * m
                If bar Then g.FillRectangle(Brushes.Black, x, area.Y, w, area.Height - textH)
                x += w
                bar = Not bar
            Next
            If ShowText Then TextRenderer.DrawText(g, Text, Font, New Rectangle(area.X, area.Bottom - textH, area.Width, textH), Color.Black, TextFormatFlags.HorizontalCenter)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics, ClientRectangle, Encode())
        End Sub
    End Class

End Namespace
