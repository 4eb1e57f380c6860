' Holds one status entry as an element with two String attributes, an identifier and a name, each
' written only when it is not Nothing. FPDStatusId is a String, like the FPDStatusID attribute of
' ExportDocumentFPD_Blend, so pairing a blend with its status is a text comparison.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentFPD_Status
    
    Private fPDStatusIdField As String
    
    Private statusNameField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FPDStatusId() As String
        Get
            Return Me.fPDStatusIdField
        End Get
        Set
            Me.fPDStatusIdField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property StatusName() As String
        Get
            Return Me.statusNameField
        End Get
        Set
            Me.statusNameField = value
        End Set
    End Property
End Class
