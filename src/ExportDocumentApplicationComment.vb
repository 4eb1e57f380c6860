' Holds one application comment record as a single XML element whose four values are all
' attributes written and read by XmlSerializer. The type is anonymous in the schema, so its
' element name comes from whichever parent property holds it. Each property only reads or writes
' its backing field, with no checks.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentApplicationComment
    
    Private applicationCommentIDField As Integer
    
    Private adviserIDField As Integer
    
    ''' <summary>
    ''' A Nothing string here makes the serializer leave the Abbreviation attribute out. The two
    ''' Integer fields have no Specified flag, so they are always written, and an unset ID goes out
    ''' as 0.
    ''' </summary>
    Private abbreviationField As String
    
    Private applicationCommentNameField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ApplicationCommentID() As Integer
        Get
            Return Me.applicationCommentIDField
        End Get
        Set
            Me.applicationCommentIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdviserID() As Integer
        Get
            Return Me.adviserIDField
        End Get
        Set
            Me.adviserIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Abbreviation() As String
        Get
            Return Me.abbreviationField
        End Get
        Set
            Me.abbreviationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ApplicationCommentName() As String
        Get
            Return Me.applicationCommentNameField
        End Get
        Set
            Me.applicationCommentNameField = value
        End Set
    End Property
End Class
