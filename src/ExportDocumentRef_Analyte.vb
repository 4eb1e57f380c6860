' Describes one analyte entry as an element whose ten values are all XML attributes. NutrientID is
' optional through its Specified flag, while the other value-type members are always written, and
' String members are left out only when Nothing. AnalyteTypeID and NutrientID hold Integers of the
' same kind as ExportDocumentRef_AnalyteType.AnalyteTypeID and
' ExportDocumentRef_Nutrient.NutrientID. No code here checks that the referenced entries exist.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_Analyte
    
    Private analyteIDField As Integer
    
    Private descriptionField As String
    
    Private analyteTypeIDField As Integer
    
    Private unitField As String
    
    ''' <summary>
    ''' Written only when nutrientIDFieldSpecified is True. This lets an analyte with no nutrient be
    ''' told apart from one whose NutrientID is 0, since both hold 0 in this field.
    ''' </summary>
    Private nutrientIDField As Integer
    
    ''' <summary>
    ''' On reading, the serializer sets this to show whether the NutrientID attribute was present.
    ''' Writers must set it themselves, because assigning NutrientID does not change it.
    ''' </summary>
    Private nutrientIDFieldSpecified As Boolean
    
    Private abbrNameField As String
    
    ''' <summary>
    ''' An Integer with no Specified flag, so it is always written. Nothing here enforces
    ''' uniqueness, so two analytes may carry the same order value.
    ''' </summary>
    Private analyteOrderField As Integer
    
    ''' <summary>
    ''' Always written, as false when unset, because this class has no ActiveSpecified flag, unlike
    ''' ExportDocumentRef_GrowthStage and ExportDocumentRef_Nutrient.
    ''' </summary>
    Private activeField As Boolean
    
    ''' <summary>
    ''' Kept as a plain Integer, and the setter accepts negative values without complaint.
    ''' </summary>
    Private reportDecimalPlacesField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalyteID() As Integer
        Get
            Return Me.analyteIDField
        End Get
        Set
            Me.analyteIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalyteTypeID() As Integer
        Get
            Return Me.analyteTypeIDField
        End Get
        Set
            Me.analyteTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Unit() As String
        Get
            Return Me.unitField
        End Get
        Set
            Me.unitField = value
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
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property NutrientIDSpecified() As Boolean
        Get
            Return Me.nutrientIDFieldSpecified
        End Get
        Set
            Me.nutrientIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AbbrName() As String
        Get
            Return Me.abbrNameField
        End Get
        Set
            Me.abbrNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalyteOrder() As Integer
        Get
            Return Me.analyteOrderField
        End Get
        Set
            Me.analyteOrderField = value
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
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ReportDecimalPlaces() As Integer
        Get
            Return Me.reportDecimalPlacesField
        End Get
        Set
            Me.reportDecimalPlacesField = value
        End Set
    End Property
End Class
