' Holds a hatch fill setting made of a pen color, a background color and a hatch pattern. Each
' setter raises the parameterless PropertyChanged event after storing the new value, and unlike
' the other setting classes these properties carry no Browsable, Description or DefaultValue
' attributes.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

''' <summary>
''' HatchPropertiesConverter rebuilds instances through the (Color, Color, HatchStyle) constructor,
''' so its parameter order must stay pen, back, style.
''' </summary>
<TypeConverter(GetType(HatchPropertiesConverter))> _
Public Class HatchProperties

    Sub New(ByVal penColor As Color, ByVal BackColor As Color, ByVal HatchStyle As HatchStyle)
        __PenColor = penColor
        __BackColor = BackColor
        __HatchStyle = HatchStyle
    End Sub

    Private __PenColor As Color
    Public Property PenColor() As Color
        Get
            Return __PenColor
        End Get
        Set(ByVal value As Color)
            __PenColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Private __BackColor As Color
    Public Property BackColor() As Color
        Get
            Return __BackColor
        End Get
        Set(ByVal Value As Color)
            __BackColor = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property


    Private __HatchStyle As HatchStyle
    Public Property HatchStyle() As HatchStyle
        Get
            Return __HatchStyle
        End Get
        Set(ByVal Value As HatchStyle)
            __HatchStyle = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property


    Public Event PropertyChanged()
End Class
