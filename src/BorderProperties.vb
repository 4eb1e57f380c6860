Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

''' <summary>
''' The outline of a ShapeEx: pen width, color and dash style. With GradiantBorder the pen runs
''' from GradiantStartColor to GradiantEndColor in GradiantMode. Border3DStyle is kept for the
''' designer.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class BorderProperties

    Sub New(ByVal BorderWidth As Integer, ByVal BorderColor As Color, ByVal GradiantBorder As Boolean, ByVal DashStyle As DashStyle, _
            ByVal Border3DStyle As Border3DStyle, ByVal GradiantStartColor As Color, ByVal GradiantEndColor As Color, ByVal GradiantMode As LinearGradientMode)
        Me.BorderWidth = BorderWidth
        Me.BorderColor = BorderColor
        Me.GradiantBorder = GradiantBorder
        Me.DashStyle = DashStyle
        Me.Border3DStyle = Border3DStyle
        Me.GradiantStartColor = GradiantStartColor
        Me.GradiantEndColor = GradiantEndColor
        Me.GradiantMode = GradiantMode
    End Sub

    Public Property BorderWidth() As Integer
    Public Property BorderColor() As Color
    Public Property GradiantBorder() As Boolean
    Public Property DashStyle() As DashStyle
    Public Property Border3DStyle() As Border3DStyle
    Public Property GradiantStartColor() As Color
    Public Property GradiantEndColor() As Color
    Public Property GradiantMode() As LinearGradientMode

End Class
