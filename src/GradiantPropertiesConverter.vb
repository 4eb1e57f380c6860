' Converts gradient settings to and from a "start,end,style" text and to an InstanceDescriptor, so
' the property grid can show and parse them as one line and the designer can emit a constructor
' call. ConvertTo and ConvertFrom share that comma layout, and the base ExpandableObjectConverter
' supplies the expandable sub-properties.
Imports System.ComponentModel

Friend Class GradiantPropertiesConverter
    Inherits ExpandableObjectConverter

    Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then
            Return True
        End If
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Or destinationType Is GetType(String) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)
    End Function
    ''' <summary>
    ''' The text needs at least three comma-separated parts. The colors go through
    ''' ColorTranslator.FromHtml and the third part through [Enum].Parse to LinearGradientMode. Failures
    ''' are not wrapped and reach the caller as thrown.
    ''' </summary>
    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        Dim s As String = CType(value, String)
        If Not IsDBNull(s) Then
            ' Fewer than three parts make the parts(2) index throw; any parts after the third are
            ' ignored.
            Dim parts As String() = s.Split(",")
            Return New GradiantProperties( _
               ColorTranslator.FromHtml(parts(0)), _
               ColorTranslator.FromHtml(parts(1)), _
               CType([Enum].Parse(GetType(Drawing2D.LinearGradientMode), parts(2)), Drawing2D.LinearGradientMode))
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function

    Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        ' value is typed Object, so startcolor, endcolor and gradiantstyle are read by late
        ' binding, and a value without those members fails at run time rather than at compile
        ' time.
        If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Then
            ' The descriptor names the (Color, Color, LinearGradientMode) constructor together
            ' with the current values, which the designer writes out as a New call.
            Return New System.ComponentModel.Design.Serialization.InstanceDescriptor( _
               GetType(GradiantProperties).GetConstructor(New Type() _
                    {GetType(Color), GetType(Color), GetType(Drawing2D.LinearGradientMode)}), _
               New Object() {value.startcolor, value.endcolor, value.gradiantstyle})
        ElseIf destinationType Is GetType(String) Then
            ' The style is formatted through ToString, which gives its name: a red-to-blue
            ' horizontal gradient yields "Red,Blue,Horizontal", and Enum.Parse in ConvertFrom
            ' reads that name back.
            Return String.Format("{0},{1},{2}", _
                                 ColorTranslator.ToHtml(value.startcolor), _
                                 ColorTranslator.ToHtml(value.endcolor), _
                                 value.gradiantstyle)
        Else
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End If
    End Function
End Class
