' Holds one nutrient entry as five XML attributes plus the hidden ActiveSpecified flag. The ID is
' always written; NutrientName, ApplyUnit and Info are each omitted when Nothing; Active is
' written only when ActiveSpecified is True. ExportDocumentRef_Analyte and
' ExportDocumentOtherBlendOtherBlendNutrient hold Integer NutrientID values of the same kind, but
' nothing here ties them together.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_Nutrient
    
    Private nutrientIDField As Integer
    
    Private nutrientNameField As String
    
    Private applyUnitField As String
    
    ''' <summary>
    ''' Info, like the other strings, is stored unchanged. The serializer escapes any characters
    ''' that cannot appear literally in an attribute value.
    ''' </summary>
    Private infoField As String
    
    Private activeField As Boolean
    
    ''' <summary>
    ''' A writer must set this True for Active to be emitted, because assigning Active alone leaves
    ''' the flag False.
    ''' </summary>
    Private activeFieldSpecified As Boolean
    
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
    Public Property NutrientName() As String
        Get
            Return Me.nutrientNameField
        End Get
        Set
            Me.nutrientNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ApplyUnit() As String
        Get
            Return Me.applyUnitField
        End Get
        Set
            Me.applyUnitField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Info() As String
        Get
            Return Me.infoField
        End Get
        Set
            Me.infoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set
            Me.activeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ActiveSpecified() As Boolean
        Get
            Return Me.activeFieldSpecified
        End Get
        Set
            Me.activeFieldSpecified = value
        End Set
    End Property
End Class
