' Holds one analyte type as an element with an Integer ID and a String description, both XML
' attributes. The ID is always written, as 0 if never set, and the description only when it is not
' Nothing. ExportDocumentRef_Analyte refers to these entries through its own AnalyteTypeID.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_AnalyteType
    
    Private analyteTypeIDField As Integer
    
    Private descriptionField As String
    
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
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
End Class
