' Holds one result source as an element with three attributes: an Integer ID, a String description
' and a Boolean Active. Active has no Specified flag here, unlike in the growth stage and nutrient
' classes, so it is always written, and a document without it reads back as False.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_ResultSource
    
    Private resultSourceIDField As Integer
    
    Private descriptionField As String
    
    ''' <summary>
    ''' The field defaults to False when an instance is constructed, so a new instance is written as
    ''' inactive unless the setter is called.
    ''' </summary>
    Private activeField As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ResultSourceID() As Integer
        Get
            Return Me.resultSourceIDField
        End Get
        Set
            Me.resultSourceIDField = value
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
End Class
