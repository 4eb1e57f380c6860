' Holds a text setting (string, font, color and alignment) for display in a property grid, with
' each setter storing the value and then raising the parameterless PropertyChanged event. The
' private constants feed the DefaultValue attributes for text and alignment, which tell the
' designer when to skip serialization and what Reset restores; the constructor does not apply
' them.
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' The attribute binds this class to TextPropertiesConverter for string and designer-code
''' conversion.
''' </summary>
<TypeConverter(GetType(TextPropertiesConverter))> _
Public Class TextProperties

    Private Const DEFAULT__TEXT As String = ""
    Private Const DEFAULT__TEXT_ALIGNMENT As ContentAlignment = ContentAlignment.TopCenter

    Sub New(ByVal Text As String, ByVal TextFont As Font, ByVal TextColor As Color, ByVal TextAlignment As ContentAlignment)
        ' The body is plain field assignment; any exception it raises is replaced by an
        ' ArgumentException without the original message.
        Try
            __Text = Text
            ' The Font reference is stored as passed, so the caller and this object share the same
            ' Font instance.
            __TextFont = TextFont
            __TextColor = TextColor
            __TextALignment = TextAlignment
        Catch ex As Exception
            Throw New System.ArgumentException
        End Try
    End Sub

    Private __Text As String
    <System.ComponentModel.DefaultValue(SoilMate.TextProperties.DEFAULT__TEXT), _
     Browsable(True), _
     Description("Set the text"), _
     NotifyParentProperty(True)> _
    Public Property Text() As String
        Get
            Return __Text
        End Get
        Set(ByVal value As String)
            __Text = value
            RaiseEvent PropertyChanged()
        End Set
    End Property


    Private __TextFont As Font
    <Browsable(True), _
     Description("Set the text font"), _
     NotifyParentProperty(True)> _
    Public Property TextFont() As Font
        Get
            Return __TextFont
        End Get
        Set(ByVal value As Font)
            __TextFont = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Private __TextColor As Color
    <Browsable(True), _
     Description("Set the text color"), _
     NotifyParentProperty(True)> _
    Public Property TextColor() As Color
        Get
            Return __TextColor
        End Get
        Set(ByVal value As Color)
            __TextColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Private __TextALignment As ContentAlignment
    <Browsable(True), _
     Description("Set the text alignment"), _
     NotifyParentProperty(True), _
     System.ComponentModel.DefaultValue(SoilMate.TextProperties.DEFAULT__TEXT_ALIGNMENT)> _
    Public Property TextAlignment() As ContentAlignment
        Get
            Return __TextALignment
        End Get
        Set(ByVal value As ContentAlignment)
            __TextALignment = value
            RaiseEvent PropertyChanged()
        End Set
    End Property


    Public Event PropertyChanged()
End Class
