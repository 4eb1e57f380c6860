Imports System.Xml.Serialization

''' <summary>
''' Application type reference row. Both values are attributes, and the ID is always written, as 0
''' when unset.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentFPD_ApplicationType
    
    ''' <summary>
    ''' Backing value for the FPDApplicationTypeID attribute. As an Integer it can never be Nothing,
    ''' so an ID that was never set reads back as 0, the same as a real 0.
    ''' </summary>
    Private fPDApplicationTypeIDField As Integer
    
    ''' <summary>
    ''' When this string is Nothing the serializer leaves the ApplicationTypeName attribute out, so
    ''' a missing name and an empty name stay distinguishable.
    ''' </summary>
    Private applicationTypeNameField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FPDApplicationTypeID() As Integer
        Get
            Return Me.fPDApplicationTypeIDField
        End Get
        Set
            ' Any Integer is stored as given; negative IDs are accepted and written as they are.
            Me.fPDApplicationTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ApplicationTypeName() As String
        Get
            Return Me.applicationTypeNameField
        End Get
        Set
            ' Stored unchanged; characters such as & or < are escaped by the serializer on output,
            ' not here.
            Me.applicationTypeNameField = value
        End Set
    End Property
End Class
