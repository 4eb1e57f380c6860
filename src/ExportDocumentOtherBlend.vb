' Represents one other-blend record: its nutrient rows are repeated child elements and its scalar
' values are XML attributes. The two Double values are optional in the XML; each is paired with a
' Specified flag that XmlSerializer consults when writing and sets when reading. The Integer and
' Boolean attributes have no such flag and are written every time. The accessors only pass values
' through to the fields.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentOtherBlend
    
    ''' <summary>
    ''' Written as repeated OtherBlendNutrient elements without a wrapper. Each item carries its own
    ''' OtherBlendID, set independently, so nothing here keeps it equal to this blend's
    ''' OtherBlendID.
    ''' </summary>
    Private otherBlendNutrientField() As ExportDocumentOtherBlendOtherBlendNutrient
    
    Private otherBlendIDField As Integer
    
    Private otherBlendNameField As String
    
    Private finenessPercentField As Double
    
    ''' <summary>
    ''' This must be True for FinenessPercent to be written at all. After reading, False means the
    ''' attribute was missing, and finenessPercentField stays 0.0.
    ''' </summary>
    Private finenessPercentFieldSpecified As Boolean
    
    Private neutralisingValueField As Double
    
    ''' <summary>
    ''' The same rule applies to NeutralisingValue. For example, a value of 3.5 with this flag False
    ''' produces no attribute, so setting the value alone is not enough.
    ''' </summary>
    Private neutralisingValueFieldSpecified As Boolean
    
    Private fPDApplicationTypeIDField As Integer
    
    ''' <summary>
    ''' IsTestType has no Specified partner, so it is always written, as false when never set.
    ''' </summary>
    Private isTestTypeField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("OtherBlendNutrient")>  _
    Public Property OtherBlendNutrient() As ExportDocumentOtherBlendOtherBlendNutrient()
        Get
            Return Me.otherBlendNutrientField
        End Get
        Set
            Me.otherBlendNutrientField = value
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
    Public Property OtherBlendName() As String
        Get
            Return Me.otherBlendNameField
        End Get
        Set
            Me.otherBlendNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FinenessPercent() As Double
        Get
            Return Me.finenessPercentField
        End Get
        Set
            Me.finenessPercentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property FinenessPercentSpecified() As Boolean
        Get
            Return Me.finenessPercentFieldSpecified
        End Get
        Set
            Me.finenessPercentFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NeutralisingValue() As Double
        Get
            Return Me.neutralisingValueField
        End Get
        Set
            Me.neutralisingValueField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property NeutralisingValueSpecified() As Boolean
        Get
            Return Me.neutralisingValueFieldSpecified
        End Get
        Set
            Me.neutralisingValueFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FPDApplicationTypeID() As Integer
        Get
            Return Me.fPDApplicationTypeIDField
        End Get
        Set
            Me.fPDApplicationTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property IsTestType() As Boolean
        Get
            Return Me.isTestTypeField
        End Get
        Set
            Me.isTestTypeField = value
        End Set
    End Property
End Class
