<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentOrganisationFarmPaddock

    Private managementZoneField() As MergeDocumentOrganisationFarmPaddockManagementZone

    Private paddockPlanField() As MergeDocumentOrganisationFarmPaddockPaddockPlan

    Private paddockIDField As Integer

    Private farmIDField As Integer

    Private paddockNameField As String

    Private generalNotesField As String

    Private fertilizerNotesField As String

    Private areaField As Double

    Private areaFieldSpecified As Boolean

    Private uniqueRefGlobalField As String

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    Private orderIDField As Integer

    <System.Xml.Serialization.XmlElementAttribute("ManagementZone")> _
    Public Property ManagementZone() As MergeDocumentOrganisationFarmPaddockManagementZone()
        Get
            Return Me.managementZoneField
        End Get
        Set(value As MergeDocumentOrganisationFarmPaddockManagementZone())
            Me.managementZoneField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("PaddockPlan")> _
    Public Property PaddockPlan() As MergeDocumentOrganisationFarmPaddockPaddockPlan()
        Get
            Return Me.paddockPlanField
        End Get
        Set(value As MergeDocumentOrganisationFarmPaddockPaddockPlan())
            Me.paddockPlanField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockID() As Integer
        Get
            Return Me.paddockIDField
        End Get
        Set(value As Integer)
            Me.paddockIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FarmID() As Integer
        Get
            Return Me.farmIDField
        End Get
        Set(value As Integer)
            Me.farmIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockName() As String
        Get
            Return Me.paddockNameField
        End Get
        Set(value As String)
            Me.paddockNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GeneralNotes() As String
        Get
            Return Me.generalNotesField
        End Get
        Set(value As String)
            Me.generalNotesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertilizerNotes() As String
        Get
            Return Me.fertilizerNotesField
        End Get
        Set(value As String)
            Me.fertilizerNotesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Area() As Double
        Get
            Return Me.areaField
        End Get
        Set(value As Double)
            Me.areaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AreaSpecified() As Boolean
        Get
            Return Me.areaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.areaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefGlobal() As String
        Get
            Return Me.uniqueRefGlobalField
        End Get
        Set(value As String)
            Me.uniqueRefGlobalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OrderID() As Integer
        Get
            Return Me.orderIDField
        End Get
        Set(value As Integer)
            Me.orderIDField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentOrganisationFarmPaddockManagementZone

    Private paddockSectionField() As MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection

    Private managementZoneIDField As Integer

    Private paddockIDField As Integer

    Private managementZoneNameField As String

    Private generalNotesField As String

    Private fertilizerNotesField As String

    Private areaField As Double

    Private areaFieldSpecified As Boolean

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    Private seasonYearIDField As Integer

    <System.Xml.Serialization.XmlElementAttribute("PaddockSection")> _
    Public Property PaddockSection() As MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection()
        Get
            Return Me.paddockSectionField
        End Get
        Set(value As MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection())
            Me.paddockSectionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ManagementZoneID() As Integer
        Get
            Return Me.managementZoneIDField
        End Get
        Set(value As Integer)
            Me.managementZoneIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockID() As Integer
        Get
            Return Me.paddockIDField
        End Get
        Set(value As Integer)
            Me.paddockIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ManagementZoneName() As String
        Get
            Return Me.managementZoneNameField
        End Get
        Set(value As String)
            Me.managementZoneNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GeneralNotes() As String
        Get
            Return Me.generalNotesField
        End Get
        Set(value As String)
            Me.generalNotesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertilizerNotes() As String
        Get
            Return Me.fertilizerNotesField
        End Get
        Set(value As String)
            Me.fertilizerNotesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Area() As Double
        Get
            Return Me.areaField
        End Get
        Set(value As Double)
            Me.areaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AreaSpecified() As Boolean
        Get
            Return Me.areaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.areaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set(value As Integer)
            Me.seasonYearIDField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection

    Private paddockSectionIDField As Integer

    Private managementZoneIDField As Integer

    Private paddockSectionNameField As String

    Private cropIDField As Integer

    Private cropOtherField As String

    Private cropVarietyField As String

    Private latitudeGPSField As String

    Private longitudeGPSField As String

    Private altitudeField As String

    Private gridReferenceField As String

    Private areaField As Double

    Private areaFieldSpecified As Boolean

    Private areaPercentField As Double

    Private areaPercentFieldSpecified As Boolean

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    Private soilTextureIDField As Integer

    Private soilTextureIDFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionID() As Integer
        Get
            Return Me.paddockSectionIDField
        End Get
        Set(value As Integer)
            Me.paddockSectionIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ManagementZoneID() As Integer
        Get
            Return Me.managementZoneIDField
        End Get
        Set(value As Integer)
            Me.managementZoneIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionName() As String
        Get
            Return Me.paddockSectionNameField
        End Get
        Set(value As String)
            Me.paddockSectionNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropID() As Integer
        Get
            Return Me.cropIDField
        End Get
        Set(value As Integer)
            Me.cropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropOther() As String
        Get
            Return Me.cropOtherField
        End Get
        Set(value As String)
            Me.cropOtherField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropVariety() As String
        Get
            Return Me.cropVarietyField
        End Get
        Set(value As String)
            Me.cropVarietyField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LatitudeGPS() As String
        Get
            Return Me.latitudeGPSField
        End Get
        Set(value As String)
            Me.latitudeGPSField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LongitudeGPS() As String
        Get
            Return Me.longitudeGPSField
        End Get
        Set(value As String)
            Me.longitudeGPSField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Altitude() As String
        Get
            Return Me.altitudeField
        End Get
        Set(value As String)
            Me.altitudeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GridReference() As String
        Get
            Return Me.gridReferenceField
        End Get
        Set(value As String)
            Me.gridReferenceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Area() As Double
        Get
            Return Me.areaField
        End Get
        Set(value As Double)
            Me.areaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AreaSpecified() As Boolean
        Get
            Return Me.areaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.areaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AreaPercent() As Double
        Get
            Return Me.areaPercentField
        End Get
        Set(value As Double)
            Me.areaPercentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AreaPercentSpecified() As Boolean
        Get
            Return Me.areaPercentFieldSpecified
        End Get
        Set(value As Boolean)
            Me.areaPercentFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SoilTextureID() As Integer
        Get
            Return Me.soilTextureIDField
        End Get
        Set(value As Integer)
            Me.soilTextureIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SoilTextureIDSpecified() As Boolean
        Get
            Return Me.soilTextureIDFieldSpecified
        End Get
        Set(value As Boolean)
            Me.soilTextureIDFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentOrganisationFarmPaddockPaddockPlan

    Private paddockPlanIDField As Integer

    Private paddockIDField As Integer

    Private commentField As String

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    Private seasonYearIDField As Integer

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockPlanID() As Integer
        Get
            Return Me.paddockPlanIDField
        End Get
        Set(value As Integer)
            Me.paddockPlanIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockID() As Integer
        Get
            Return Me.paddockIDField
        End Get
        Set(value As Integer)
            Me.paddockIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Comment() As String
        Get
            Return Me.commentField
        End Get
        Set(value As String)
            Me.commentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set(value As Integer)
            Me.seasonYearIDField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentOrganisationFarmGrowingSeasonComment

    Private growingSeasonCommentIDField As Integer

    Private farmIDField As Integer

    Private seasonYearIDField As Integer

    Private commentsField As String

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowingSeasonCommentID() As Integer
        Get
            Return Me.growingSeasonCommentIDField
        End Get
        Set(value As Integer)
            Me.growingSeasonCommentIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FarmID() As Integer
        Get
            Return Me.farmIDField
        End Get
        Set(value As Integer)
            Me.farmIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set(value As Integer)
            Me.seasonYearIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Comments() As String
        Get
            Return Me.commentsField
        End Get
        Set(value As String)
            Me.commentsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentOrganisationOrganisationReference

    Private organisationReferenceIDField As Integer

    Private organisationIDField As Integer

    Private organisationIDFieldSpecified As Boolean

    Private referenceField As String

    Private dateModifiedField As Date

    Private dateCreatedField As Date

    Private dateCreatedFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OrganisationReferenceID() As Integer
        Get
            Return Me.organisationReferenceIDField
        End Get
        Set(value As Integer)
            Me.organisationReferenceIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OrganisationID() As Integer
        Get
            Return Me.organisationIDField
        End Get
        Set(value As Integer)
            Me.organisationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OrganisationIDSpecified() As Boolean
        Get
            Return Me.organisationIDFieldSpecified
        End Get
        Set(value As Boolean)
            Me.organisationIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Reference() As String
        Get
            Return Me.referenceField
        End Get
        Set(value As String)
            Me.referenceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property DateCreatedSpecified() As Boolean
        Get
            Return Me.dateCreatedFieldSpecified
        End Get
        Set(value As Boolean)
            Me.dateCreatedFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentLabTestGroup

    Private labTestGroupRALTEVIAField() As MergeDocumentLabTestGroupLabTestGroupRALTEVIA

    Private labTestField() As MergeDocumentLabTestGroupLabTest

    Private labTestGroupIDField As Integer

    Private reportRefField As String

    Private sampleMonthField As Integer

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    <System.Xml.Serialization.XmlElementAttribute("LabTestGroupRALTEVIA")> _
    Public Property LabTestGroupRALTEVIA() As MergeDocumentLabTestGroupLabTestGroupRALTEVIA()
        Get
            Return Me.labTestGroupRALTEVIAField
        End Get
        Set(value As MergeDocumentLabTestGroupLabTestGroupRALTEVIA())
            Me.labTestGroupRALTEVIAField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("LabTest")> _
    Public Property LabTest() As MergeDocumentLabTestGroupLabTest()
        Get
            Return Me.labTestField
        End Get
        Set(value As MergeDocumentLabTestGroupLabTest())
            Me.labTestField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestGroupID() As Integer
        Get
            Return Me.labTestGroupIDField
        End Get
        Set(value As Integer)
            Me.labTestGroupIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ReportRef() As String
        Get
            Return Me.reportRefField
        End Get
        Set(value As String)
            Me.reportRefField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleMonth() As Integer
        Get
            Return Me.sampleMonthField
        End Get
        Set(value As Integer)
            Me.sampleMonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Public Class MergeDocumentLabTestGroupLabTestGroupRALTEVIA

    Private labTestGroupIDField As Integer

    Private growerAccountField As String

    Private vRTCompoundField As Boolean

    Private patchOutTDFertilizersField As Boolean

    Private patchOutTDAmendmentsField As Boolean

    Private vRTTDFertilizersField As Boolean

    Private vRTTDAmendmentsField As Boolean

    Private pastFertilizerUseField As String

    Private originalVegetationField As String

    Private irrigationUsedField As Boolean

    Private foliarSpray3MonthField As Boolean

    Private fertilizerAmendment3MonthField As Boolean

    Private growthProblemsObservedField As Boolean

    Private addFertField As Boolean

    Private addFertVRTField As Boolean

    Private foliarField As Boolean

    Private foliarPatchOutField As Boolean

    Private fertAmendThisSeasonField As String

    Private fertHerbInLastMonthField As String

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestGroupID() As Integer
        Get
            Return Me.labTestGroupIDField
        End Get
        Set(value As Integer)
            Me.labTestGroupIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowerAccount() As String
        Get
            Return Me.growerAccountField
        End Get
        Set(value As String)
            Me.growerAccountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTCompound() As Boolean
        Get
            Return Me.vRTCompoundField
        End Get
        Set(value As Boolean)
            Me.vRTCompoundField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PatchOutTDFertilizers() As Boolean
        Get
            Return Me.patchOutTDFertilizersField
        End Get
        Set(value As Boolean)
            Me.patchOutTDFertilizersField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PatchOutTDAmendments() As Boolean
        Get
            Return Me.patchOutTDAmendmentsField
        End Get
        Set(value As Boolean)
            Me.patchOutTDAmendmentsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTTDFertilizers() As Boolean
        Get
            Return Me.vRTTDFertilizersField
        End Get
        Set(value As Boolean)
            Me.vRTTDFertilizersField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTTDAmendments() As Boolean
        Get
            Return Me.vRTTDAmendmentsField
        End Get
        Set(value As Boolean)
            Me.vRTTDAmendmentsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PastFertilizerUse() As String
        Get
            Return Me.pastFertilizerUseField
        End Get
        Set(value As String)
            Me.pastFertilizerUseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OriginalVegetation() As String
        Get
            Return Me.originalVegetationField
        End Get
        Set(value As String)
            Me.originalVegetationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property IrrigationUsed() As Boolean
        Get
            Return Me.irrigationUsedField
        End Get
        Set(value As Boolean)
            Me.irrigationUsedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FoliarSpray3Month() As Boolean
        Get
            Return Me.foliarSpray3MonthField
        End Get
        Set(value As Boolean)
            Me.foliarSpray3MonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertilizerAmendment3Month() As Boolean
        Get
            Return Me.fertilizerAmendment3MonthField
        End Get
        Set(value As Boolean)
            Me.fertilizerAmendment3MonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowthProblemsObserved() As Boolean
        Get
            Return Me.growthProblemsObservedField
        End Get
        Set(value As Boolean)
            Me.growthProblemsObservedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AddFert() As Boolean
        Get
            Return Me.addFertField
        End Get
        Set(value As Boolean)
            Me.addFertField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AddFertVRT() As Boolean
        Get
            Return Me.addFertVRTField
        End Get
        Set(value As Boolean)
            Me.addFertVRTField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Foliar() As Boolean
        Get
            Return Me.foliarField
        End Get
        Set(value As Boolean)
            Me.foliarField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FoliarPatchOut() As Boolean
        Get
            Return Me.foliarPatchOutField
        End Get
        Set(value As Boolean)
            Me.foliarPatchOutField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertAmendThisSeason() As String
        Get
            Return Me.fertAmendThisSeasonField
        End Get
        Set(value As String)
            Me.fertAmendThisSeasonField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertHerbInLastMonth() As String
        Get
            Return Me.fertHerbInLastMonthField
        End Get
        Set(value As String)
            Me.fertHerbInLastMonthField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(value As Date)
            Me.dateModifiedField = value
        End Set
    End Property
End Class
