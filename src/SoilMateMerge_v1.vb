' Defines the root MergeDocument type and its Organisation and Farm levels for XmlSerializer.
' MergeDocument is the root element in the schema's namespace and holds ten repeated lists of
' child records plus DateCreated and Version attributes. Each Organisation holds repeated Farm and
' OrganisationReference elements, and each Farm holds repeated Paddock elements and one
' GrowingSeasonComment element. The serializer builds this tree top-down on reading, and callers
' fill it the same way through the accessors before writing. Optional value attributes are
' governed by Specified flags that the serializer both reads and sets.
Imports System.Xml.Serialization

''' <summary>
''' Because this type carries XmlRoot, it is the one to give an XmlSerializer for a whole document.
''' IsNullable:=false declares that the root element is never written as an xsi:nil element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd", IsNullable:=false)>  _
Public Class MergeDocument
    
    ''' <summary>
    ''' Each array below maps to repeated child elements named after its property, with no wrapper
    ''' element, written in property declaration order. A Nothing array writes no elements, and a
    ''' list that is absent from the input reads back as Nothing rather than as an empty array.
    ''' </summary>
    Private organisationField() As MergeDocumentOrganisation
    
    ''' <summary>
    ''' LabTestGroup and LabTestPrelogged are separate lists of different types, and nothing here
    ''' links their items.
    ''' </summary>
    Private labTestGroupField() As MergeDocumentLabTestGroup
    
    Private labTestPreloggedField() As MergeDocumentLabTestPrelogged
    
    Private recommendationField() As MergeDocumentRecommendation
    
    Private adviserField() As MergeDocumentAdviser
    
    ''' <summary>
    ''' Contact records sit in this root list, apart from the organisations. A farm refers to one
    ''' only through its Integer ContactID.
    ''' </summary>
    Private contactField() As MergeDocumentContact
    
    Private evaluationModelParameterField() As MergeDocumentEvaluationModelParameter
    
    Private recommendationGroupField() As MergeDocumentRecommendationGroup
    
    Private seasonYearField() As MergeDocumentSeasonYear
    
    ''' <summary>
    ''' MergeDocumentOtherBlend is a different type from ExportDocumentOtherBlend, and nothing here
    ''' converts one into the other.
    ''' </summary>
    Private otherBlendField() As MergeDocumentOtherBlend
    
    ''' <summary>
    ''' Written as an xs:dateTime attribute only when dateCreatedFieldSpecified is True. Otherwise
    ''' the attribute is left out, and the field keeps Date's default value.
    ''' </summary>
    Private dateCreatedField As Date
    
    ''' <summary>
    ''' A writer sets this True before serializing to include DateCreated. On reading, the
    ''' serializer sets it to report whether the attribute was there.
    ''' </summary>
    Private dateCreatedFieldSpecified As Boolean
    
    ''' <summary>
    ''' Kept as a String although its attribute is mapped to the XML integer type, whose values can
    ''' be larger than any .NET Integer. The text is stored as given, with no parse or range check
    ''' in this class.
    ''' </summary>
    Private versionField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Organisation")>  _
    Public Property Organisation() As MergeDocumentOrganisation()
        Get
            Return Me.organisationField
        End Get
        Set
            Me.organisationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestGroup")>  _
    Public Property LabTestGroup() As MergeDocumentLabTestGroup()
        Get
            Return Me.labTestGroupField
        End Get
        Set
            Me.labTestGroupField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestPrelogged")>  _
    Public Property LabTestPrelogged() As MergeDocumentLabTestPrelogged()
        Get
            Return Me.labTestPreloggedField
        End Get
        Set
            Me.labTestPreloggedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Recommendation")>  _
    Public Property Recommendation() As MergeDocumentRecommendation()
        Get
            Return Me.recommendationField
        End Get
        Set
            Me.recommendationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Adviser")>  _
    Public Property Adviser() As MergeDocumentAdviser()
        Get
            Return Me.adviserField
        End Get
        Set
            Me.adviserField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Contact")>  _
    Public Property Contact() As MergeDocumentContact()
        Get
            Return Me.contactField
        End Get
        Set
            Me.contactField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("EvaluationModelParameter")>  _
    Public Property EvaluationModelParameter() As MergeDocumentEvaluationModelParameter()
        Get
            Return Me.evaluationModelParameterField
        End Get
        Set
            Me.evaluationModelParameterField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("RecommendationGroup")>  _
    Public Property RecommendationGroup() As MergeDocumentRecommendationGroup()
        Get
            Return Me.recommendationGroupField
        End Get
        Set
            Me.recommendationGroupField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("SeasonYear")>  _
    Public Property SeasonYear() As MergeDocumentSeasonYear()
        Get
            Return Me.seasonYearField
        End Get
        Set
            Me.seasonYearField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("OtherBlend")>  _
    Public Property OtherBlend() As MergeDocumentOtherBlend()
        Get
            Return Me.otherBlendField
        End Get
        Set
            Me.otherBlendField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            Me.dateCreatedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DateCreatedSpecified() As Boolean
        Get
            Return Me.dateCreatedFieldSpecified
        End Get
        Set
            Me.dateCreatedFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property Version() As String
        Get
            Return Me.versionField
        End Get
        Set
            Me.versionField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentOrganisation
    
    ''' <summary>
    ''' Written as repeated Farm elements. Each farm also carries its own OrganisationID, which
    ''' nothing here keeps equal to this organisation's OrganisationID.
    ''' </summary>
    Private farmField() As MergeDocumentOrganisationFarm
    
    ''' <summary>
    ''' Because of declaration order, the OrganisationReference elements follow all the Farm
    ''' elements in the output.
    ''' </summary>
    Private organisationReferenceField() As MergeDocumentOrganisationOrganisationReference
    
    ''' <summary>
    ''' Always written, as 0 if never set, because this Integer has no Specified flag.
    ''' </summary>
    Private organisationIDField As Integer
    
    Private organisationNameField As String
    
    ''' <summary>
    ''' UniqueRefGlobal and UniqueRefLocal are plain Strings with no uniqueness check here, and
    ''' either one is omitted from the XML when Nothing.
    ''' </summary>
    Private uniqueRefGlobalField As String
    
    Private uniqueRefLocalField As String
    
    ''' <summary>
    ''' These two Date attributes have no Specified flag, unlike MergeDocument.DateCreated, so they
    ''' are always written. An unset one goes out as the minimum Date value.
    ''' </summary>
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Farm")>  _
    Public Property Farm() As MergeDocumentOrganisationFarm()
        Get
            Return Me.farmField
        End Get
        Set
            Me.farmField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("OrganisationReference")>  _
    Public Property OrganisationReference() As MergeDocumentOrganisationOrganisationReference()
        Get
            Return Me.organisationReferenceField
        End Get
        Set
            Me.organisationReferenceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrganisationID() As Integer
        Get
            Return Me.organisationIDField
        End Get
        Set
            Me.organisationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrganisationName() As String
        Get
            Return Me.organisationNameField
        End Get
        Set
            Me.organisationNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UniqueRefGlobal() As String
        Get
            Return Me.uniqueRefGlobalField
        End Get
        Set
            Me.uniqueRefGlobalField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set
            Me.uniqueRefLocalField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            Me.dateCreatedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set
            Me.dateModifiedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentOrganisationFarm
    
    ''' <summary>
    ''' Written as repeated Paddock children in array order, with no wrapper element, and a Nothing
    ''' array writes none.
    ''' </summary>
    Private paddockField() As MergeDocumentOrganisationFarmPaddock
    
    ''' <summary>
    ''' This is a single reference, not an array. With no XmlElement attribute, it is written as one
    ''' child element named GrowingSeasonComment after the Paddock elements, and Nothing omits it.
    ''' </summary>
    Private growingSeasonCommentField As MergeDocumentOrganisationFarmGrowingSeasonComment
    
    ''' <summary>
    ''' FarmID and OrganisationID are Integers that are always written. OrganisationID repeats the
    ''' parent's ID as plain data, so moving a farm into another organisation's Farm array does not
    ''' change it.
    ''' </summary>
    Private farmIDField As Integer
    
    Private contactIDField As Integer
    
    ''' <summary>
    ''' ContactID is written only when this flag is True, which lets "no contact" be told apart from
    ''' ContactID 0. The serializer sets the flag on reading.
    ''' </summary>
    Private contactIDFieldSpecified As Boolean
    
    Private organisationIDField As Integer
    
    ''' <summary>
    ''' There is no required check on FarmName, so a Nothing name simply leaves the attribute out.
    ''' </summary>
    Private farmNameField As String
    
    Private generalNotesField As String
    
    Private fertilizerNotesField As String
    
    ''' <summary>
    ''' UniqueRefOther, UniqueRefGlobal and UniqueRefLocal are kept side by side as independent
    ''' Strings, and the class compares none of them.
    ''' </summary>
    Private uniqueRefOtherField As String
    
    Private uniqueRefGlobalField As String
    
    Private uniqueRefLocalField As String
    
    ''' <summary>
    ''' Always written, like the Organisation dates, because there is no Specified flag.
    ''' </summary>
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    Private gPSDatumIDField As Integer
    
    ''' <summary>
    ''' Each of the three GPS IDs has its own Specified flag, so they are optional independently.
    ''' For example, GPSGridID 2 with its flag True and the other two flags False writes only the
    ''' GPSGridID attribute.
    ''' </summary>
    Private gPSDatumIDFieldSpecified As Boolean
    
    Private gPSGridIDField As Integer
    
    Private gPSGridIDFieldSpecified As Boolean
    
    Private gPSFormatIDField As Integer
    
    Private gPSFormatIDFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Paddock")>  _
    Public Property Paddock() As MergeDocumentOrganisationFarmPaddock()
        Get
            Return Me.paddockField
        End Get
        Set
            ' Assigning stores the caller's array itself, so later changes to its items change
            ' what is serialized.
            Me.paddockField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property GrowingSeasonComment() As MergeDocumentOrganisationFarmGrowingSeasonComment
        Get
            Return Me.growingSeasonCommentField
        End Get
        Set
            Me.growingSeasonCommentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FarmID() As Integer
        Get
            Return Me.farmIDField
        End Get
        Set
            Me.farmIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ContactID() As Integer
        Get
            Return Me.contactIDField
        End Get
        Set
            ' Assigning ContactID does not set ContactIDSpecified, so both must be set for the
            ' attribute to appear.
            Me.contactIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ContactIDSpecified() As Boolean
        Get
            Return Me.contactIDFieldSpecified
        End Get
        Set
            Me.contactIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrganisationID() As Integer
        Get
            Return Me.organisationIDField
        End Get
        Set
            Me.organisationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FarmName() As String
        Get
            Return Me.farmNameField
        End Get
        Set
            Me.farmNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GeneralNotes() As String
        Get
            Return Me.generalNotesField
        End Get
        Set
            Me.generalNotesField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FertilizerNotes() As String
        Get
            Return Me.fertilizerNotesField
        End Get
        Set
            Me.fertilizerNotesField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UniqueRefOther() As String
        Get
            Return Me.uniqueRefOtherField
        End Get
        Set
            Me.uniqueRefOtherField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UniqueRefGlobal() As String
        Get
            Return Me.uniqueRefGlobalField
        End Get
        Set
            Me.uniqueRefGlobalField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set
            Me.uniqueRefLocalField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            Me.dateCreatedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set
            Me.dateModifiedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GPSDatumID() As Integer
        Get
            Return Me.gPSDatumIDField
        End Get
        Set
            ' Setting GPSDatumID alone leaves the attribute out; GPSDatumIDSpecified must also be
            ' True.
            Me.gPSDatumIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GPSDatumIDSpecified() As Boolean
        Get
            Return Me.gPSDatumIDFieldSpecified
        End Get
        Set
            Me.gPSDatumIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GPSGridID() As Integer
        Get
            Return Me.gPSGridIDField
        End Get
        Set
            Me.gPSGridIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GPSGridIDSpecified() As Boolean
        Get
            Return Me.gPSGridIDFieldSpecified
        End Get
        Set
            Me.gPSGridIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GPSFormatID() As Integer
        Get
            Return Me.gPSFormatIDField
        End Get
        Set
            Me.gPSFormatIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GPSFormatIDSpecified() As Boolean
        Get
            Return Me.gPSFormatIDFieldSpecified
        End Get
        Set
            ' On reading, the serializer sets this True only when a GPSFormatID attribute was
            ' present.
            Me.gPSFormatIDFieldSpecified = value
        End Set
    End Property
End Class
