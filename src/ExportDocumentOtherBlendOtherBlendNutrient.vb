' Holds one nutrient row of an other blend as four attribute values: its own ID, the owning
' blend's ID, a nutrient ID and a percentage. All four are value types with no Specified flags, so
' every attribute is always written, and a missing attribute reads back as 0.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentOtherBlendOtherBlendNutrient
    
    Private otherBlendNutrientIDField As Integer
    
    Private otherBlendIDField As Integer
    
    Private nutrientIDField As Integer
    
    ''' <summary>
    ''' Stored as a Double with no range check, so a value outside 0 to 100 passes through
    ''' unchanged. The serializer writes it in the XML number format, independent of the current
    ''' culture.
    ''' </summary>
    Private nutrientPercentField As Double
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OtherBlendNutrientID() As Integer
        Get
            Return Me.otherBlendNutrientIDField
        End Get
        Set
            Me.otherBlendNutrientIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OtherBlendID() As Integer
        Get
            Return Me.otherBlendIDField
        End Get
        Set
            Me.otherBlendIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NutrientID() As Integer
        Get
            Return Me.nutrientIDField
        End Get
        Set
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
            Me.nutrientPercentField = value
        End Set
    End Property
End Class
