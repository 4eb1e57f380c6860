' Holds a shadow setting (color, position and width) that a property grid shows as one expandable
' entry. Each setter stores its value and then raises the parameterless PropertyChanged event.
Imports System.ComponentModel

''' <summary>
''' The converter is named through the SoilMate namespace; its InstanceDescriptor calls this
''' constructor with Color, Shadowpositions and Short arguments in that order.
''' </summary>
<System.ComponentModel.TypeConverter(GetType(SoilMate.ShadowPropertiesConverter))> _
Public Class ShadowProperties

    Sub New(ByVal ShadowColor As Color, ByVal ShadowPosition As Shadowpositions, ByVal ShadowWidth As Short)
        __ShadowColor = ShadowColor
        __ShadowPostion = ShadowPosition
        __ShadowWidth = ShadowWidth
    End Sub

    Private __ShadowWidth As Short
    ''' <summary>
    ''' DefaultValue 5 only guides designer serialization and Reset; the constructor always takes
    ''' the width from its argument.
    ''' </summary>
    <Browsable(True), _
     System.ComponentModel.DefaultValue(CShort(5)), _
     Description("Set the border width for shadow"), _
     NotifyParentProperty(True)> _
    Public Property ShadowWidth() As Short
        Get
            Return __ShadowWidth
        End Get
        Set(ByVal Value As Short)
            __ShadowWidth = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Private __ShadowColor As Color
    <Browsable(True), _
     Description("Select the shadow color"), _
     NotifyParentProperty(True)> _
    Public Property ShadowColor() As Color
        Get
            Return __ShadowColor
        End Get
        Set(ByVal value As Color)
            __ShadowColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property


    Private __ShadowPostion As Shadowpositions
    ''' <summary>
    ''' The default is written as the integer 0. Like the width default, it only affects designer
    ''' serialization and Reset, not construction.
    ''' </summary>
    <Browsable(True), _
           System.ComponentModel.DefaultValue(0), _
           Description("Select the shadow position"), _
           NotifyParentProperty(True)> _
    Public Property ShadowPostion() As Shadowpositions
        Get
            Return __ShadowPostion
        End Get
        Set(ByVal Value As Shadowpositions)
            __ShadowPostion = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Public Event PropertyChanged()

End Class
