' Holds one timing comment as five XML attributes. It mirrors ExportDocumentApplicationComment,
' with the same ID, AdviserID, Abbreviation and name layout plus a ReportSequence. All accessors
' pass values straight through; Integers are always written, and Strings are left out when
' Nothing.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentTimingComment
    
    Private timingCommentIDField As Integer
    
    ''' <summary>
    ''' An Integer with no Specified flag, so a comment that was never assigned an adviser is
    ''' written with AdviserID 0. That is indistinguishable from an adviser whose ID really is 0.
    ''' </summary>
    Private adviserIDField As Integer
    
    Private abbreviationField As String
    
    Private timingCommentNameField As String
    
    ''' <summary>
    ''' Nothing here sorts by or checks this value, so duplicates and gaps are kept exactly as
    ''' given.
    ''' </summary>
    Private reportSequenceField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TimingCommentID() As Integer
        Get
            Return Me.timingCommentIDField
        End Get
        Set
            Me.timingCommentIDField = value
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
    Public Property TimingCommentName() As String
        Get
            Return Me.timingCommentNameField
        End Get
        Set
            Me.timingCommentNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ReportSequence() As Integer
        Get
            Return Me.reportSequenceField
        End Get
        Set
            Me.reportSequenceField = value
        End Set
    End Property
End Class
