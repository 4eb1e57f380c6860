' Converts hatch settings to and from "pen,back,style" text and to an InstanceDescriptor for
' designer code. The style travels as its integer value: VB's enum-to-string conversion writes it,
' and CType to Integer reads it back, so both directions must keep that numeric form. Failures
' inside either conversion are rethrown as ArgumentException.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Friend Class HatchPropertiesConverter
    Inherits ExpandableObjectConverter
    Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then
            Return True
        End If
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Or _
          destinationType Is GetType(String) Then

            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)
    End Function
    ''' <summary>
    ''' Empty fields fall back to defaults. For example, "Red,,3" gives a Red pen, a Transparent
    ''' back color and HatchStyle value 3, while ",," gives Black, Transparent and Horizontal.
    ''' </summary>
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
                    ' Fewer than three parts make parts(1) or parts(2) throw, and the Catch turns
                    ' that into an ArgumentException carrying the input text.
                    Dim parts As String() = s.Split(",")
                    Dim PenColor As Color
                    If IsNothing(parts(0)) OrElse parts(0) = "" Then
                        PenColor = Color.Black
                    Else
                        PenColor = ColorTranslator.FromHtml(parts(0))
                    End If

                    Dim BackColor As Color
                    If IsNothing(parts(1)) OrElse parts(1) = "" Then
                        BackColor = Color.Transparent
                    Else
                        BackColor = ColorTranslator.FromHtml(parts(1))
                    End If

                    Dim hatchStyleValue As HatchStyle
                    If IsNothing(parts(2)) OrElse parts(2) = "" Then
                        hatchStyleValue = HatchStyle.Horizontal
                    Else
                        ' A style name such as "Horizontal" fails this numeric conversion and so
                        ' ends as an ArgumentException.
                        hatchStyleValue = CType(parts(2), Integer)
                    End If


                    Return New HatchProperties(PenColor, BackColor, hatchStyleValue)
                End If
                ' Text that is blank after trimming goes to the base converter, which has no
                ' string handling, so its exception is also caught and reported as an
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
            ' Casting first means a value of another type throws before any branch, and the Catch
            ' turns that into a bare ArgumentException.
            Dim g As HatchProperties = CType(value, HatchProperties)
            If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Then
                Dim types As Type() = New Type(2) {GetType(Color), GetType(Color), GetType(HatchStyle)}
                Dim ctor As System.Reflection.ConstructorInfo = GetType(HatchProperties).GetConstructor(types)

                Dim values As Object() = New Object(2) {}
                values(0) = g.PenColor
                values(1) = g.BackColor
                values(2) = g.HatchStyle
                Return New System.ComponentModel.Design.Serialization.InstanceDescriptor(ctor, values)
            Else
                If destinationType Is GetType(String) Then
                    If culture Is Nothing Then culture = System.Globalization.CultureInfo.CurrentCulture
                    ' The array has four slots but only three are filled, so Join emits a trailing
                    ' comma, as in "Red,White,5,"; ConvertFrom reads only the first three parts.
                    Dim parts As String() = New String(3) {}
                    parts(0) = ColorTranslator.ToHtml(g.PenColor)
                    parts(1) = ColorTranslator.ToHtml(g.BackColor)
                    parts(2) = g.HatchStyle
                    Return Join(parts, ",")
                End If
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        Catch ex As Exception
            Throw New System.ArgumentException
        End Try
    End Function
End Class
