' Describes one blend record: five scalar values become XML attributes and the nutrient rows
' become repeated child elements. XmlSerializer fills and reads the fields through plain
' pass-through accessors, so nothing here checks the values it holds or how they relate to each
' other.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentFPD_Blend
    
    ''' <summary>
    ''' Each array item is written as its own FPD_BlendNutrient child element, with no wrapping
    ''' element around them. A Nothing array writes none. On reading, the serializer builds the
    ''' array from the repeated elements in document order.
    ''' </summary>
    Private fPD_BlendNutrientField() As ExportDocumentFPD_BlendFPD_BlendNutrient
    
    Private fPDBlendIDField As Integer
    
    Private enterpriseIDField As Integer
    
    Private blendCodeField As String
    
    Private blendNameField As String
    
    ''' <summary>
    ''' Although named like an ID, FPDStatusID is typed String, matching the String FPDStatusId of
    ''' ExportDocumentFPD_Status. It is written verbatim, left out when Nothing, and never converted
    ''' to a number, so any matching against a status is done as text.
    ''' </summary>
    Private fPDStatusIDField As String
    
    Private blendWarningField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("FPD_BlendNutrient")>  _
    Public Property FPD_BlendNutrient() As ExportDocumentFPD_BlendFPD_BlendNutrient()
        Get
            Return Me.fPD_BlendNutrientField
        End Get
        Set
            Me.fPD_BlendNutrientField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FPDBlendID() As Integer
        Get
            Return Me.fPDBlendIDField
        End Get
        Set
            Me.fPDBlendIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EnterpriseID() As Integer
        Get
            Return Me.enterpriseIDField
        End Get
        Set
            Me.enterpriseIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BlendCode() As String
        Get
            Return Me.blendCodeField
        End Get
        Set
            Me.blendCodeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BlendName() As String
        Get
            Return Me.blendNameField
        End Get
        Set
            Me.blendNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FPDStatusID() As String
        Get
            Return Me.fPDStatusIDField
        End Get
        Set
            Me.fPDStatusIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BlendWarning() As String
        Get
            Return Me.blendWarningField
        End Get
        Set
            Me.blendWarningField = value
        End Set
    End Property
End Class
