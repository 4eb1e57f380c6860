' Holds one growth stage as three XML attributes: an Integer ID that is always written, a String
' description that is omitted when Nothing, and an optional Active flag.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_GrowthStage
    
    Private growthStageIDField As Integer
    
    Private descriptionField As String
    
    Private activeField As Boolean
    
    ''' <summary>
    ''' Controls whether Active is written: while this is False, even Active = True produces no
    ''' attribute. On reading, the serializer sets it True only when the attribute is present, which
    ''' lets a missing attribute be told apart from an explicit false.
    ''' </summary>
    Private activeFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrowthStageID() As Integer
        Get
            Return Me.growthStageIDField
        End Get
        Set
            Me.growthStageIDField = value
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
