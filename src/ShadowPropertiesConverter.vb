' Converts shadow settings to and from "color,position,width" text and to an InstanceDescriptor
' for designer code. Position and width travel as numbers: ConvertTo writes them through VB's
' implicit conversion to String, and ConvertFrom reads them back with CType to Integer and Short.
' Errors in the two conversion methods are rethrown as ArgumentException, while the two capability
' checks show a message box instead.
Imports System.ComponentModel

Friend Class ShadowPropertiesConverter
    Inherits ExpandableObjectConverter

    Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        Try
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        Catch ex As Exception
            ' Any exception is shown in a message box, after which the function ends without a
            ' Return and so yields False.
            MsgBox(ex.ToString)
        End Try
    End Function

    Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        Try
            If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Or destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertTo(context, destinationType)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        Dim s As String = Nothing
        Try
            s = CType(value, String)
            If Not s Is Nothing Then
                s = s.Trim()
                If s.Length <> 0 Then
                    If culture Is Nothing Then
                        culture = System.Globalization.CultureInfo.CurrentCulture
                    End If
                    ' For example, "Black,2,5" gives a Black color, position value 2 and width 5.
                    ' Fewer than three parts, a non-numeric field, or a width outside the Short
                    ' range throws and becomes an ArgumentException with the input text.
                    Dim parts As String() = s.Split(",")
                    Dim ShadowColor As Color = ColorTranslator.FromHtml(parts(0))
                    Dim ShadowPosition As Shadowpositions = CType(parts(1), Integer)
                    Dim ShadowWidth As Short = CType(parts(2), Short)
                    Return New ShadowProperties(ShadowColor, ShadowPosition, ShadowWidth)
                End If
                ' Blank text goes to the base converter, whose failure is likewise turned into an
                ' ArgumentException.
                Return MyBase.ConvertFrom(context, culture, value)
            End If
        Catch ex As Exception
            Throw New System.ArgumentException("Invalid string for conversion - " & s)
        End Try
        ' Reached only when value is Nothing.
        Return Nothing
    End Function

    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        Try
            ' A value of another type fails this cast and surfaces as a bare ArgumentException
            ' from the Catch.
            Dim g As ShadowProperties = CType(value, ShadowProperties)
            If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Then
                Dim types As Type() = New Type(2) {GetType(Color), GetType(Shadowpositions), GetType(Short)}
                Dim ctor As System.Reflection.ConstructorInfo = GetType(ShadowProperties).GetConstructor(types)

                Dim values As Object() = New Object(2) {}
                values(0) = g.ShadowColor
                values(1) = g.ShadowPostion
                values(2) = g.ShadowWidth
                Return New System.ComponentModel.Design.Serialization.InstanceDescriptor(ctor, values)
            Else
                If destinationType Is GetType(String) Then
                    If culture Is Nothing Then culture = System.Globalization.CultureInfo.CurrentCulture
                    ' Four slots with three filled make Join add a trailing comma, as in
                    ' "Black,2,5,"; ConvertFrom reads only the first three parts.
                    Dim parts As String() = New String(3) {}
                    parts(0) = ColorTranslator.ToHtml(g.ShadowColor)
                    parts(1) = g.ShadowPostion
                    parts(2) = g.ShadowWidth
                    Return Join(parts, ",")
                End If
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        Catch ex As Exception
            Throw New System.ArgumentException
        End Try
    End Function
End Class
