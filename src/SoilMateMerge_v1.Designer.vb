Option Strict On
Option Explicit On


<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://tempuri.org/SoilMateMerge_v1.xsd"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class MergeDocumentLabTestGroupLabTest
    
    Private labTestRALTEVIAField() As MergeDocumentLabTestGroupLabTestLabTestRALTEVIA
    
    Private labTestRALTEVIAPlantField() As MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant
    
    Private labTestRALTEVIASoilField() As MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil
    
    Private labTestAnalyteField() As MergeDocumentLabTestGroupLabTestLabTestAnalyte
    
    Private labTestIDField As Integer
    
    Private labTestGroupIDField As Integer
    
    Private paddockSectionIDField As Integer
    
    Private sequenceField As Integer
    
    Private testTypeIDField As Integer
    
    Private reportRefField As String
    
    Private sampleBagRefField As String
    
    Private sampleDateField As Date
    
    Private plantingDateField As Date
    
    Private plantingDateFieldSpecified As Boolean
    
    Private cropIDField As Integer
    
    Private cropOtherField As String
    
    Private cropVarietyField As String
    
    Private growthStageIDField As Integer
    
    Private growthStageOtherField As String
    
    Private uniqueRefLocalField As String
    
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    Private resultSourceIDField As Integer
    
    Private resultSourceIDFieldSpecified As Boolean
    
    Private barcodeField As String
    
    Private analysisDateField As Date
    
    Private analysisDateFieldSpecified As Boolean
    
    Private receivedDateField As Date
    
    Private receivedDateFieldSpecified As Boolean
    
    Private lab_LatitudeGPSField As String
    
    Private lab_LongitudeGPSField As String
    
    Private lab_AltitudeField As String
    
    Private lab_GridReferenceField As String
    
    Private latitudeGPSField As Double
    
    Private latitudeGPSFieldSpecified As Boolean
    
    Private longitudeGPSField As Double
    
    Private longitudeGPSFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("LabTestRALTEVIA")>  _
    Public Property LabTestRALTEVIA() As MergeDocumentLabTestGroupLabTestLabTestRALTEVIA()
        Get
            Return Me.labTestRALTEVIAField
        End Get
        Set
            Me.labTestRALTEVIAField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("LabTestRALTEVIAPlant")>  _
    Public Property LabTestRALTEVIAPlant() As MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant()
        Get
            Return Me.labTestRALTEVIAPlantField
        End Get
        Set
            Me.labTestRALTEVIAPlantField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("LabTestRALTEVIASoil")>  _
    Public Property LabTestRALTEVIASoil() As MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil()
        Get
            Return Me.labTestRALTEVIASoilField
        End Get
        Set
            Me.labTestRALTEVIASoilField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("LabTestAnalyte")>  _
    Public Property LabTestAnalyte() As MergeDocumentLabTestGroupLabTestLabTestAnalyte()
        Get
            Return Me.labTestAnalyteField
        End Get
        Set
            Me.labTestAnalyteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set
            Me.labTestIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestGroupID() As Integer
        Get
            Return Me.labTestGroupIDField
        End Get
        Set
            Me.labTestGroupIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PaddockSectionID() As Integer
        Get
            Return Me.paddockSectionIDField
        End Get
        Set
            Me.paddockSectionIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set
            Me.sequenceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TestTypeID() As Integer
        Get
            Return Me.testTypeIDField
        End Get
        Set
            Me.testTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ReportRef() As String
        Get
            Return Me.reportRefField
        End Get
        Set
            Me.reportRefField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleBagRef() As String
        Get
            Return Me.sampleBagRefField
        End Get
        Set
            Me.sampleBagRefField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDate() As Date
        Get
            Return Me.sampleDateField
        End Get
        Set
            Me.sampleDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PlantingDate() As Date
        Get
            Return Me.plantingDateField
        End Get
        Set
            Me.plantingDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PlantingDateSpecified() As Boolean
        Get
            Return Me.plantingDateFieldSpecified
        End Get
        Set
            Me.plantingDateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropID() As Integer
        Get
            Return Me.cropIDField
        End Get
        Set
            Me.cropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropOther() As String
        Get
            Return Me.cropOtherField
        End Get
        Set
            Me.cropOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropVariety() As String
        Get
            Return Me.cropVarietyField
        End Get
        Set
            Me.cropVarietyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrowthStageID() As Integer
        Get
            Return Me.growthStageIDField
        End Get
        Set
            Me.growthStageIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrowthStageOther() As String
        Get
            Return Me.growthStageOtherField
        End Get
        Set
            Me.growthStageOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set
            Me.uniqueRefLocalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            Me.dateCreatedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set
            Me.dateModifiedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ResultSourceID() As Integer
        Get
            Return Me.resultSourceIDField
        End Get
        Set
            Me.resultSourceIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ResultSourceIDSpecified() As Boolean
        Get
            Return Me.resultSourceIDFieldSpecified
        End Get
        Set
            Me.resultSourceIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Barcode() As String
        Get
            Return Me.barcodeField
        End Get
        Set
            Me.barcodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalysisDate() As Date
        Get
            Return Me.analysisDateField
        End Get
        Set
            Me.analysisDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AnalysisDateSpecified() As Boolean
        Get
            Return Me.analysisDateFieldSpecified
        End Get
        Set
            Me.analysisDateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ReceivedDate() As Date
        Get
            Return Me.receivedDateField
        End Get
        Set
            Me.receivedDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ReceivedDateSpecified() As Boolean
        Get
            Return Me.receivedDateFieldSpecified
        End Get
        Set
            Me.receivedDateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lab_LatitudeGPS() As String
        Get
            Return Me.lab_LatitudeGPSField
        End Get
        Set
            Me.lab_LatitudeGPSField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lab_LongitudeGPS() As String
        Get
            Return Me.lab_LongitudeGPSField
        End Get
        Set
            Me.lab_LongitudeGPSField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lab_Altitude() As String
        Get
            Return Me.lab_AltitudeField
        End Get
        Set
            Me.lab_AltitudeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lab_GridReference() As String
        Get
            Return Me.lab_GridReferenceField
        End Get
        Set
            Me.lab_GridReferenceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LatitudeGPS() As Double
        Get
            Return Me.latitudeGPSField
        End Get
        Set
            Me.latitudeGPSField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LatitudeGPSSpecified() As Boolean
        Get
            Return Me.latitudeGPSFieldSpecified
        End Get
        Set
            Me.latitudeGPSFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LongitudeGPS() As Double
        Get
            Return Me.longitudeGPSField
        End Get
        Set
            Me.longitudeGPSField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LongitudeGPSSpecified() As Boolean
        Get
            Return Me.longitudeGPSFieldSpecified
        End Get
        Set
            Me.longitudeGPSFieldSpecified = value
        End Set
    End Property
End Class

<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://tempuri.org/SoilMateMerge_v1.xsd"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class MergeDocumentLabTestGroupLabTestLabTestRALTEVIA
    
    Private labTestIDField As Integer
    
    Private analysisDateField As Date
    
    Private receivedDateField As Date
    
    Private ralteViaSampleTypeIDField As Integer
    
    Private sampleTypeOtherField As String
    
    Private ralteViaBacreHortiTypeIDField As Integer
    
    Private bacreHortiTypeOtherField As String
    
    Private ralteViaZoneIDField As Integer
    
    Private pU0BacreCropIDField As Integer
    
    Private pU0BacreCropIDFieldSpecified As Boolean
    
    Private pU0BacreCropOtherField As String
    
    Private pU0HortiCropIDField As Integer
    
    Private pU0HortiCropIDFieldSpecified As Boolean
    
    Private pU0HortiCropOtherField As String
    
    Private pU1BacreCropIDField As Integer
    
    Private pU1BacreCropIDFieldSpecified As Boolean
    
    Private pU1BacreCropOtherField As String
    
    Private pU1HortiCropIDField As Integer
    
    Private pU1HortiCropIDFieldSpecified As Boolean
    
    Private pU1HortiCropOtherField As String
    
    Private pU0CropVarietyField As String
    
    Private pU0CropTargetYieldField As Double
    
    Private pU0CropTargetYieldFieldSpecified As Boolean
    
    Private pU0CropTargetQualityField As String
    
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set
            Me.labTestIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalysisDate() As Date
        Get
            Return Me.analysisDateField
        End Get
        Set
            Me.analysisDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ReceivedDate() As Date
        Get
            Return Me.receivedDateField
        End Get
        Set
            Me.receivedDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIASampleTypeID() As Integer
        Get
            Return Me.ralteViaSampleTypeIDField
        End Get
        Set
            Me.ralteViaSampleTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleTypeOther() As String
        Get
            Return Me.sampleTypeOtherField
        End Get
        Set
            Me.sampleTypeOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIABacreHortiTypeID() As Integer
        Get
            Return Me.ralteViaBacreHortiTypeIDField
        End Get
        Set
            Me.ralteViaBacreHortiTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BacreHortiTypeOther() As String
        Get
            Return Me.bacreHortiTypeOtherField
        End Get
        Set
            Me.bacreHortiTypeOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIAZoneID() As Integer
        Get
            Return Me.ralteViaZoneIDField
        End Get
        Set
            Me.ralteViaZoneIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0BacreCropID() As Integer
        Get
            Return Me.pU0BacreCropIDField
        End Get
        Set
            Me.pU0BacreCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU0BacreCropIDSpecified() As Boolean
        Get
            Return Me.pU0BacreCropIDFieldSpecified
        End Get
        Set
            Me.pU0BacreCropIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0BacreCropOther() As String
        Get
            Return Me.pU0BacreCropOtherField
        End Get
        Set
            Me.pU0BacreCropOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0HortiCropID() As Integer
        Get
            Return Me.pU0HortiCropIDField
        End Get
        Set
            Me.pU0HortiCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU0HortiCropIDSpecified() As Boolean
        Get
            Return Me.pU0HortiCropIDFieldSpecified
        End Get
        Set
            Me.pU0HortiCropIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0HortiCropOther() As String
        Get
            Return Me.pU0HortiCropOtherField
        End Get
        Set
            Me.pU0HortiCropOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU1BacreCropID() As Integer
        Get
            Return Me.pU1BacreCropIDField
        End Get
        Set
            Me.pU1BacreCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU1BacreCropIDSpecified() As Boolean
        Get
            Return Me.pU1BacreCropIDFieldSpecified
        End Get
        Set
            Me.pU1BacreCropIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU1BacreCropOther() As String
        Get
            Return Me.pU1BacreCropOtherField
        End Get
        Set
            Me.pU1BacreCropOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU1HortiCropID() As Integer
        Get
            Return Me.pU1HortiCropIDField
        End Get
        Set
            Me.pU1HortiCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU1HortiCropIDSpecified() As Boolean
        Get
            Return Me.pU1HortiCropIDFieldSpecified
        End Get
        Set
            Me.pU1HortiCropIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU1HortiCropOther() As String
        Get
            Return Me.pU1HortiCropOtherField
        End Get
        Set
            Me.pU1HortiCropOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0CropVariety() As String
        Get
            Return Me.pU0CropVarietyField
        End Get
        Set
            Me.pU0CropVarietyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0CropTargetYield() As Double
        Get
            Return Me.pU0CropTargetYieldField
        End Get
        Set
            Me.pU0CropTargetYieldField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU0CropTargetYieldSpecified() As Boolean
        Get
            Return Me.pU0CropTargetYieldFieldSpecified
        End Get
        Set
            Me.pU0CropTargetYieldFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0CropTargetQuality() As String
        Get
            Return Me.pU0CropTargetQualityField
        End Get
        Set
            Me.pU0CropTargetQualityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            Me.dateCreatedField = value
        End Set
    End Property
    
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

<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://tempuri.org/SoilMateMerge_v1.xsd"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant
    
    Private labTestIDField As Integer
    
    Private plantWeightField As Double
    
    Private plantWeightFieldSpecified As Boolean
    
    Private plantCountField As Integer
    
    Private plantCountFieldSpecified As Boolean
    
    Private plantingDateField As Date
    
    Private plantingDateFieldSpecified As Boolean
    
    Private emergenceDateField As Date
    
    Private emergenceDateFieldSpecified As Boolean
    
    Private emergenceDayField As Integer
    
    Private emergenceDayFieldSpecified As Boolean
    
    Private emergenceDaySinceField As Integer
    
    Private emergenceDaySinceFieldSpecified As Boolean
    
    Private ralteViaBacrePlantPartIDField As Integer
    
    Private ralteViaBacrePlantPartIDFieldSpecified As Boolean
    
    Private bacrePlantPartOtherField As String
    
    Private ralteViaHortiPlantPartIDField As Integer
    
    Private ralteViaHortiPlantPartIDFieldSpecified As Boolean
    
    Private hortiPlantPartOtherField As String
    
    Private ralteViaPlantGrowthStageIDField As Integer
    
    Private ralteViaPlantGrowthStageIDFieldSpecified As Boolean
    
    Private growthStageOtherField As String
    
    Private ralteViaPlantGrowthComparativeIDField As Integer
    
    Private ralteViaPlantGrowthComparativeIDFieldSpecified As Boolean
    
    Private ralteViaPlantSoilTypeIDField As Integer
    
    Private ralteViaPlantSoilTypeIDFieldSpecified As Boolean
    
    Private gravelPresentField As Boolean
    
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set
            Me.labTestIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PlantWeight() As Double
        Get
            Return Me.plantWeightField
        End Get
        Set
            Me.plantWeightField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PlantWeightSpecified() As Boolean
        Get
            Return Me.plantWeightFieldSpecified
        End Get
        Set
            Me.plantWeightFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PlantCount() As Integer
        Get
            Return Me.plantCountField
        End Get
        Set
            Me.plantCountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PlantCountSpecified() As Boolean
        Get
            Return Me.plantCountFieldSpecified
        End Get
        Set
            Me.plantCountFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PlantingDate() As Date
        Get
            Return Me.plantingDateField
        End Get
        Set
            Me.plantingDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PlantingDateSpecified() As Boolean
        Get
            Return Me.plantingDateFieldSpecified
        End Get
        Set
            Me.plantingDateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EmergenceDate() As Date
        Get
            Return Me.emergenceDateField
        End Get
        Set
            Me.emergenceDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EmergenceDateSpecified() As Boolean
        Get
            Return Me.emergenceDateFieldSpecified
        End Get
        Set
            Me.emergenceDateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EmergenceDay() As Integer
        Get
            Return Me.emergenceDayField
        End Get
        Set
            Me.emergenceDayField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EmergenceDaySpecified() As Boolean
        Get
            Return Me.emergenceDayFieldSpecified
        End Get
        Set
            Me.emergenceDayFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EmergenceDaySince() As Integer
        Get
            Return Me.emergenceDaySinceField
        End Get
        Set
            Me.emergenceDaySinceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EmergenceDaySinceSpecified() As Boolean
        Get
            Return Me.emergenceDaySinceFieldSpecified
        End Get
        Set
            Me.emergenceDaySinceFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIABacrePlantPartID() As Integer
        Get
            Return Me.ralteViaBacrePlantPartIDField
        End Get
        Set
            Me.ralteViaBacrePlantPartIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RALTEVIABacrePlantPartIDSpecified() As Boolean
        Get
            Return Me.ralteViaBacrePlantPartIDFieldSpecified
        End Get
        Set
            Me.ralteViaBacrePlantPartIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BacrePlantPartOther() As String
        Get
            Return Me.bacrePlantPartOtherField
        End Get
        Set
            Me.bacrePlantPartOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIAHortiPlantPartID() As Integer
        Get
            Return Me.ralteViaHortiPlantPartIDField
        End Get
        Set
            Me.ralteViaHortiPlantPartIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RALTEVIAHortiPlantPartIDSpecified() As Boolean
        Get
            Return Me.ralteViaHortiPlantPartIDFieldSpecified
        End Get
        Set
            Me.ralteViaHortiPlantPartIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property HortiPlantPartOther() As String
        Get
            Return Me.hortiPlantPartOtherField
        End Get
        Set
            Me.hortiPlantPartOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIAPlantGrowthStageID() As Integer
        Get
            Return Me.ralteViaPlantGrowthStageIDField
        End Get
        Set
            Me.ralteViaPlantGrowthStageIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RALTEVIAPlantGrowthStageIDSpecified() As Boolean
        Get
            Return Me.ralteViaPlantGrowthStageIDFieldSpecified
        End Get
        Set
            Me.ralteViaPlantGrowthStageIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrowthStageOther() As String
        Get
            Return Me.growthStageOtherField
        End Get
        Set
            Me.growthStageOtherField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIAPlantGrowthComparativeID() As Integer
        Get
            Return Me.ralteViaPlantGrowthComparativeIDField
        End Get
        Set
            Me.ralteViaPlantGrowthComparativeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RALTEVIAPlantGrowthComparativeIDSpecified() As Boolean
        Get
            Return Me.ralteViaPlantGrowthComparativeIDFieldSpecified
        End Get
        Set
            Me.ralteViaPlantGrowthComparativeIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIAPlantSoilTypeID() As Integer
        Get
            Return Me.ralteViaPlantSoilTypeIDField
        End Get
        Set
            Me.ralteViaPlantSoilTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RALTEVIAPlantSoilTypeIDSpecified() As Boolean
        Get
            Return Me.ralteViaPlantSoilTypeIDFieldSpecified
        End Get
        Set
            Me.ralteViaPlantSoilTypeIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GravelPresent() As Boolean
        Get
            Return Me.gravelPresentField
        End Get
        Set
            Me.gravelPresentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            Me.dateCreatedField = value
        End Set
    End Property
    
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
