Imports System.Xml.Serialization

''' <summary>
''' AnonymousType marks this as an unnamed schema type, so it appears only as an element nested
''' inside its parent, never as a named XML type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentFPD_BlendFPD_BlendNutrient
    
    ''' <summary>
    ''' Backs the NutrientID attribute; an Integer has no empty state, so an unset ID is written as
    ''' 0.
    ''' </summary>
    Private nutrientIDField As Integer
    
    ''' <summary>
    ''' XmlSerializer writes a Double culture-invariantly, so 12.5 appears as "12.5" even where the
    ''' locale uses a decimal comma.
    ''' </summary>
    Private nutrientPercentField As Double
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NutrientID() As Integer
        Get
            Return Me.nutrientIDField
        End Get
        Set
            ' Stored without any range check.
            Me.nutrientIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NutrientPercent() As Double
        Get
            Return Me.nutrientPercentField
        End Get
        Set
            ' Not limited to 0 to 100: values such as 150, -1, NaN or Infinity are stored and
            ' written unchanged.
            Me.nutrientPercentField = value
        End Set
    End Property
End Class
