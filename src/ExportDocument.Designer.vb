Imports System.Xml.Serialization

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Partial Public Class ExportDocument
    
    Private organisationField() As ExportDocumentOrganisation
    
    Private recommendationField() As ExportDocumentRecommendation
    
    Private labTestGroupField() As ExportDocumentLabTestGroup
    
    Private labTestPreloggedField() As ExportDocumentLabTestPrelogged
    
    Private seasonYearField() As ExportDocumentSeasonYear
    
    Private ref_SeasonField() As ExportDocumentRef_Season
    
    Private contactField() As ExportDocumentContact
    
    Private ref_CropField() As ExportDocumentRef_Crop
    
    Private ref_CropTypeField() As ExportDocumentRef_CropType
    
    Private testTypeField() As ExportDocumentTestType
    
    Private ref_TestTypeTypeField() As ExportDocumentRef_TestTypeType
    
    Private ref_SampleTypeField() As ExportDocumentRef_SampleType
    
    Private ref_GrowthStageField() As ExportDocumentRef_GrowthStage
    
    Private ref_AnalyteField() As ExportDocumentRef_Analyte
    
    Private ref_AnalyteTypeField() As ExportDocumentRef_AnalyteType
    
    Private ref_NutrientField() As ExportDocumentRef_Nutrient
    
    Private ref_ResultSourceField() As ExportDocumentRef_ResultSource
    
    Private applicationCommentField() As ExportDocumentApplicationComment
    
    Private timingCommentField() As ExportDocumentTimingComment
    
    Private fPD_BlendField() As ExportDocumentFPD_Blend
    
    Private otherBlendField() As ExportDocumentOtherBlend
    
    Private fPD_StatusField() As ExportDocumentFPD_Status
    
    Private fPD_ApplicationTypeField() As ExportDocumentFPD_ApplicationType
    
    Private dateCreatedField As Date
    
    Private versionField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Organisation")>  _
    Public Property Organisation() As ExportDocumentOrganisation()
        Get
            Return Me.organisationField
        End Get
        Set
            Me.organisationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Recommendation")>  _
    Public Property Recommendation() As ExportDocumentRecommendation()
        Get
            Return Me.recommendationField
        End Get
        Set
            Me.recommendationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestGroup")>  _
    Public Property LabTestGroup() As ExportDocumentLabTestGroup()
        Get
            Return Me.labTestGroupField
        End Get
        Set
            Me.labTestGroupField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestPrelogged")>  _
    Public Property LabTestPrelogged() As ExportDocumentLabTestPrelogged()
        Get
            Return Me.labTestPreloggedField
        End Get
        Set
            Me.labTestPreloggedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("SeasonYear")>  _
    Public Property SeasonYear() As ExportDocumentSeasonYear()
        Get
            Return Me.seasonYearField
        End Get
        Set
            Me.seasonYearField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_Season")>  _
    Public Property Ref_Season() As ExportDocumentRef_Season()
        Get
            Return Me.ref_SeasonField
        End Get
        Set
            Me.ref_SeasonField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Contact")>  _
    Public Property Contact() As ExportDocumentContact()
        Get
            Return Me.contactField
        End Get
        Set
            Me.contactField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_Crop")>  _
    Public Property Ref_Crop() As ExportDocumentRef_Crop()
        Get
            Return Me.ref_CropField
        End Get
        Set
            Me.ref_CropField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_CropType")>  _
    Public Property Ref_CropType() As ExportDocumentRef_CropType()
        Get
            Return Me.ref_CropTypeField
        End Get
        Set
            Me.ref_CropTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("TestType")>  _
    Public Property TestType() As ExportDocumentTestType()
        Get
            Return Me.testTypeField
        End Get
        Set
            Me.testTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_TestTypeType")>  _
    Public Property Ref_TestTypeType() As ExportDocumentRef_TestTypeType()
        Get
            Return Me.ref_TestTypeTypeField
        End Get
        Set
            Me.ref_TestTypeTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_SampleType")>  _
    Public Property Ref_SampleType() As ExportDocumentRef_SampleType()
        Get
            Return Me.ref_SampleTypeField
        End Get
        Set
            Me.ref_SampleTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_GrowthStage")>  _
    Public Property Ref_GrowthStage() As ExportDocumentRef_GrowthStage()
        Get
            Return Me.ref_GrowthStageField
        End Get
        Set
            Me.ref_GrowthStageField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_Analyte")>  _
    Public Property Ref_Analyte() As ExportDocumentRef_Analyte()
        Get
            Return Me.ref_AnalyteField
        End Get
        Set
            Me.ref_AnalyteField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_AnalyteType")>  _
    Public Property Ref_AnalyteType() As ExportDocumentRef_AnalyteType()
        Get
            Return Me.ref_AnalyteTypeField
        End Get
        Set
            Me.ref_AnalyteTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_Nutrient")>  _
    Public Property Ref_Nutrient() As ExportDocumentRef_Nutrient()
        Get
            Return Me.ref_NutrientField
        End Get
        Set
            Me.ref_NutrientField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Ref_ResultSource")>  _
    Public Property Ref_ResultSource() As ExportDocumentRef_ResultSource()
        Get
            Return Me.ref_ResultSourceField
        End Get
        Set
            Me.ref_ResultSourceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ApplicationComment")>  _
    Public Property ApplicationComment() As ExportDocumentApplicationComment()
        Get
            Return Me.applicationCommentField
        End Get
        Set
            Me.applicationCommentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("TimingComment")>  _
    Public Property TimingComment() As ExportDocumentTimingComment()
        Get
            Return Me.timingCommentField
        End Get
        Set
            Me.timingCommentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("FPD_Blend")>  _
    Public Property FPD_Blend() As ExportDocumentFPD_Blend()
        Get
            Return Me.fPD_BlendField
        End Get
        Set
            Me.fPD_BlendField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("OtherBlend")>  _
    Public Property OtherBlend() As ExportDocumentOtherBlend()
        Get
            Return Me.otherBlendField
        End Get
        Set
            Me.otherBlendField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("FPD_Status")>  _
    Public Property FPD_Status() As ExportDocumentFPD_Status()
        Get
            Return Me.fPD_StatusField
        End Get
        Set
            Me.fPD_StatusField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("FPD_ApplicationType")>  _
    Public Property FPD_ApplicationType() As ExportDocumentFPD_ApplicationType()
        Get
            Return Me.fPD_ApplicationTypeField
        End Get
        Set
            Me.fPD_ApplicationTypeField = value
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
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisation
    
    Private farmField() As ExportDocumentOrganisationFarm
    
    Private organisationReferenceField() As ExportDocumentOrganisationOrganisationReference
    
    Private organisationIDField As Integer
    
    Private organisationNameField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Farm")>  _
    Public Property Farm() As ExportDocumentOrganisationFarm()
        Get
            Return Me.farmField
        End Get
        Set
            Me.farmField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("OrganisationReference")>  _
    Public Property OrganisationReference() As ExportDocumentOrganisationOrganisationReference()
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
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisationFarm
    
    Private paddockField() As ExportDocumentOrganisationFarmPaddock
    
    Private growingSeasonCommentField() As ExportDocumentOrganisationFarmGrowingSeasonComment
    
    Private farmIDField As Integer
    
    Private organisationIDField As Integer
    
    Private contactIDField As Integer
    
    Private farmNameField As String
    
    Private uniqueRefOtherField As String
    
    Private gPSDatumIDField As Integer
    
    Private gPSDatumIDFieldSpecified As Boolean
    
    Private gPSGridIDField As Integer
    
    Private gPSGridIDFieldSpecified As Boolean
    
    Private gPSFormatIDField As Integer
    
    Private gPSFormatIDFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Paddock")>  _
    Public Property Paddock() As ExportDocumentOrganisationFarmPaddock()
        Get
            Return Me.paddockField
        End Get
        Set
            Me.paddockField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("GrowingSeasonComment")>  _
    Public Property GrowingSeasonComment() As ExportDocumentOrganisationFarmGrowingSeasonComment()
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
    Public Property ContactID() As Integer
        Get
            Return Me.contactIDField
        End Get
        Set
            Me.contactIDField = value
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
    Public Property GPSDatumID() As Integer
        Get
            Return Me.gPSDatumIDField
        End Get
        Set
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
            Me.gPSFormatIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisationFarmPaddock
    
    Private managementZoneField() As ExportDocumentOrganisationFarmPaddockManagementZone
    
    Private paddockPlanField() As ExportDocumentOrganisationFarmPaddockPaddockPlan
    
    Private paddockIDField As Integer
    
    Private farmIDField As Integer
    
    Private paddockNameField As String
    
    Private areaField As Double
    
    Private areaFieldSpecified As Boolean
    
    Private orderIDField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ManagementZone")>  _
    Public Property ManagementZone() As ExportDocumentOrganisationFarmPaddockManagementZone()
        Get
            Return Me.managementZoneField
        End Get
        Set
            Me.managementZoneField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("PaddockPlan")>  _
    Public Property PaddockPlan() As ExportDocumentOrganisationFarmPaddockPaddockPlan()
        Get
            Return Me.paddockPlanField
        End Get
        Set
            Me.paddockPlanField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaddockID() As Integer
        Get
            Return Me.paddockIDField
        End Get
        Set
            Me.paddockIDField = value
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
    Public Property PaddockName() As String
        Get
            Return Me.paddockNameField
        End Get
        Set
            Me.paddockNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Area() As Double
        Get
            Return Me.areaField
        End Get
        Set
            Me.areaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AreaSpecified() As Boolean
        Get
            Return Me.areaFieldSpecified
        End Get
        Set
            Me.areaFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrderID() As Integer
        Get
            Return Me.orderIDField
        End Get
        Set
            Me.orderIDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisationFarmPaddockManagementZone
    
    Private paddockSectionField() As ExportDocumentOrganisationFarmPaddockManagementZonePaddockSection
    
    Private managementZoneIDField As Integer
    
    Private paddockIDField As Integer
    
    Private seasonYearIDField As Integer
    
    Private managementZoneNameField As String
    
    Private areaField As Double
    
    Private areaFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("PaddockSection")>  _
    Public Property PaddockSection() As ExportDocumentOrganisationFarmPaddockManagementZonePaddockSection()
        Get
            Return Me.paddockSectionField
        End Get
        Set
            Me.paddockSectionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ManagementZoneID() As Integer
        Get
            Return Me.managementZoneIDField
        End Get
        Set
            Me.managementZoneIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaddockID() As Integer
        Get
            Return Me.paddockIDField
        End Get
        Set
            Me.paddockIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set
            Me.seasonYearIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ManagementZoneName() As String
        Get
            Return Me.managementZoneNameField
        End Get
        Set
            Me.managementZoneNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Area() As Double
        Get
            Return Me.areaField
        End Get
        Set
            Me.areaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AreaSpecified() As Boolean
        Get
            Return Me.areaFieldSpecified
        End Get
        Set
            Me.areaFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisationFarmPaddockManagementZonePaddockSection
    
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
    
    Private soilTextureIDField As Integer
    
    Private soilTextureIDFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaddockSectionID() As Integer
        Get
            Return Me.paddockSectionIDField
        End Get
        Set
            Me.paddockSectionIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ManagementZoneID() As Integer
        Get
            Return Me.managementZoneIDField
        End Get
        Set
            Me.managementZoneIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaddockSectionName() As String
        Get
            Return Me.paddockSectionNameField
        End Get
        Set
            Me.paddockSectionNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropID() As Integer
        Get
            Return Me.cropIDField
        End Get
        Set
            Me.cropIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropOther() As String
        Get
            Return Me.cropOtherField
        End Get
        Set
            Me.cropOtherField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropVariety() As String
        Get
            Return Me.cropVarietyField
        End Get
        Set
            Me.cropVarietyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LatitudeGPS() As String
        Get
            Return Me.latitudeGPSField
        End Get
        Set
            Me.latitudeGPSField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LongitudeGPS() As String
        Get
            Return Me.longitudeGPSField
        End Get
        Set
            Me.longitudeGPSField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Altitude() As String
        Get
            Return Me.altitudeField
        End Get
        Set
            Me.altitudeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GridReference() As String
        Get
            Return Me.gridReferenceField
        End Get
        Set
            Me.gridReferenceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Area() As Double
        Get
            Return Me.areaField
        End Get
        Set
            Me.areaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AreaSpecified() As Boolean
        Get
            Return Me.areaFieldSpecified
        End Get
        Set
            Me.areaFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AreaPercent() As Double
        Get
            Return Me.areaPercentField
        End Get
        Set
            Me.areaPercentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AreaPercentSpecified() As Boolean
        Get
            Return Me.areaPercentFieldSpecified
        End Get
        Set
            Me.areaPercentFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SoilTextureID() As Integer
        Get
            Return Me.soilTextureIDField
        End Get
        Set
            Me.soilTextureIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SoilTextureIDSpecified() As Boolean
        Get
            Return Me.soilTextureIDFieldSpecified
        End Get
        Set
            Me.soilTextureIDFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisationFarmPaddockPaddockPlan
    
    Private paddockPlanIDField As Integer
    
    Private paddockIDField As Integer
    
    Private seasonYearIDField As Integer
    
    Private commentField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaddockPlanID() As Integer
        Get
            Return Me.paddockPlanIDField
        End Get
        Set
            Me.paddockPlanIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaddockID() As Integer
        Get
            Return Me.paddockIDField
        End Get
        Set
            Me.paddockIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set
            Me.seasonYearIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Comment() As String
        Get
            Return Me.commentField
        End Get
        Set
            Me.commentField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisationFarmGrowingSeasonComment
    
    Private growingSeasonCommentIDField As Integer
    
    Private farmIDField As Integer
    
    Private seasonYearIDField As Integer
    
    Private commentsField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrowingSeasonCommentID() As Integer
        Get
            Return Me.growingSeasonCommentIDField
        End Get
        Set
            Me.growingSeasonCommentIDField = value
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
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set
            Me.seasonYearIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Comments() As String
        Get
            Return Me.commentsField
        End Get
        Set
            Me.commentsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentOrganisationOrganisationReference
    
    Private organisationReferenceIDField As Integer
    
    Private organisationIDField As Integer
    
    Private referenceField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OrganisationReferenceID() As Integer
        Get
            Return Me.organisationReferenceIDField
        End Get
        Set
            Me.organisationReferenceIDField = value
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
    Public Property Reference() As String
        Get
            Return Me.referenceField
        End Get
        Set
            Me.referenceField = value
        End Set
    End Property
End Class
