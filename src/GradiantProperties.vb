' Holds a two-color linear gradient setting (start color, end color and direction) as one object
' that a designer property grid can expand and edit. Each setter stores its value and then raises
' the parameterless PropertyChanged event, so a listener is told about every single change, even
' when the same value is set again.
Imports System.ComponentModel

''' <summary>
''' The attribute routes string and designer-code conversions through GradiantPropertiesConverter,
''' whose InstanceDescriptor path calls this three-argument constructor with the arguments in this
''' order.
''' </summary>
<System.ComponentModel.TypeConverter(GetType(GradiantPropertiesConverter))> _
Public Class GradiantProperties
    Sub New(ByVal Start_Color As Color, ByVal End_Color As Color, ByVal Options As Drawing2D.LinearGradientMode)
        __StartColor = Start_Color
        __EndColor = End_Color
        __GradiantStyle = Options
    End Sub

    Private __StartColor As Color
    <Browsable(True), _
     Description("Select the starting color for gradiant"), _
     NotifyParentProperty(True)> _
    Public Property StartColor() As Color
        Get
            Return __StartColor
        End Get
        Set(ByVal Value As Color)
            __StartColor = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Private __EndColor As Color
    <Browsable(True), _
     Description("Select the end color for gradiant"), _
     NotifyParentProperty(True)> _
    Public Property EndColor() As Color
        Get
            Return __EndColor
        End Get
        Set(ByVal Value As Color)
            __EndColor = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Private __GradiantStyle As System.Drawing.Drawing2D.LinearGradientMode
    ''' <summary>
    ''' DefaultValue only tells the designer when to skip serializing the property and what Reset
    ''' restores; the constructor always takes the style from its argument.
    ''' </summary>
    <Browsable(True), _
      System.ComponentModel.DefaultValue(System.Drawing.Drawing2D.LinearGradientMode.Horizontal), _
      Description("Select the gradiant style"), _
       NotifyParentProperty(True)> _
    Public Property GradiantStyle() As System.Drawing.Drawing2D.LinearGradientMode
        Get
            Return __GradiantStyle
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.LinearGradientMode)
            __GradiantStyle = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Public Event PropertyChanged()

End Class
