Imports System.Xml.Serialization

<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentLabTestPrelogged

    Private labTestPreloggedIDField As Integer
    Private parentLabTestPreloggedIDField As Integer
    Private parentLabTestPreloggedIDFieldSpecified As Boolean
    Private sequenceField As Integer
    Private descriptionField As String
    Private barcodeField As String
    Private labTestIDField As Integer
    Private labTestIDFieldSpecified As Boolean
    Private paddockSectionIDField As Integer
    Private paddockSectionIDFieldSpecified As Boolean
    Private evaluationIDField As Integer
    Private evaluationIDFieldSpecified As Boolean
    Private locationIDField As Integer
    Private locationIDFieldSpecified As Boolean
    Private locationSoilIDField As Integer
    Private locationSoilIDFieldSpecified As Boolean
    Private sampleDateField As Date
    Private sampleDateFieldSpecified As Boolean
    Private plantingDateField As Date
    Private plantingDateFieldSpecified As Boolean
    Private harvestDateField As Date
    Private harvestDateFieldSpecified As Boolean
    Private sampleDepthFromField As Decimal
    Private sampleDepthFromFieldSpecified As Boolean
    Private sampleDepthToField As Decimal
    Private sampleDepthToFieldSpecified As Boolean
    Private bulkDensityField As Decimal
    Private bulkDensityFieldSpecified As Boolean
    Private targetYieldField As Decimal
    Private targetYieldFieldSpecified As Boolean
    Private targetProteinField As Decimal
    Private targetProteinFieldSpecified As Boolean
    Private pUm1PastPaddockCropIDField As Integer
    Private pUm1PastPaddockCropIDFieldSpecified As Boolean
    Private pUm2PastPaddockCropIDField As Integer
    Private pUm2PastPaddockCropIDFieldSpecified As Boolean
    Private pUm3PastPaddockCropIDField As Integer
    Private pUm3PastPaddockCropIDFieldSpecified As Boolean
    Private pUm1ManureTypeIDField As Integer
    Private pUm1ManureTypeIDFieldSpecified As Boolean
    Private pUm1ManureApplicationIDField As Integer
    Private pUm1ManureApplicationIDFieldSpecified As Boolean
    Private pUm1ManureRateField As Decimal
    Private pUm1ManureRateFieldSpecified As Boolean
    Private pUm2ManureTypeIDField As Integer
    Private pUm2ManureTypeIDFieldSpecified As Boolean
    Private pUm2ManureApplicationIDField As Integer
    Private pUm2ManureApplicationIDFieldSpecified As Boolean
    Private pUm2ManureRateField As Decimal
    Private pUm2ManureRateFieldSpecified As Boolean
    Private pUm3ManureTypeIDField As Integer
    Private pUm3ManureTypeIDFieldSpecified As Boolean
    Private pUm3ManureApplicationIDField As Integer
    Private pUm3ManureApplicationIDFieldSpecified As Boolean
    Private pUm3ManureRateField As Decimal
    Private pUm3ManureRateFieldSpecified As Boolean
    Private pUm4ManureTypeIDField As Integer
    Private pUm4ManureTypeIDFieldSpecified As Boolean
    Private pUm4ManureApplicationIDField As Integer
    Private pUm4ManureApplicationIDFieldSpecified As Boolean
    Private pUm4ManureRateField As Decimal
    Private pUm4ManureRateFieldSpecified As Boolean
    Private uniqueRefLocalField As String
    Private dateCreatedField As Date
    Private dateModifiedField As Date
    Private cottonCropTypeIDField As Integer
    Private cottonCropTypeIDFieldSpecified As Boolean
    Private cottonCompactionFactorIDField As Integer
    Private cottonCompactionFactorIDFieldSpecified As Boolean
    Private cottonNAppliedPreplantField As Integer
    Private cottonNAppliedPreplantFieldSpecified As Boolean
    Private labIDField As Integer
    Private labIDFieldSpecified As Boolean
    Private testTypeIDField As Integer
    Private testTypeIDFieldSpecified As Boolean
    Private purchaseOrderNoField As String
    Private districtIDField As Integer
    Private districtIDFieldSpecified As Boolean
    Private districtYieldPotentialField As Decimal
    Private districtYieldPotentialFieldSpecified As Boolean
    Private avgBlockYieldField As Decimal
    Private avgBlockYieldFieldSpecified As Boolean
    Private adjustedYieldPotentialField As Decimal
    Private adjustedYieldPotentialFieldSpecified As Boolean
    Private nonTestedNitricKField As Decimal
    Private nonTestedNitricKFieldSpecified As Boolean
    Private sugar_CropClassIDField As Integer
    Private sugar_CropClassIDFieldSpecified As Boolean
    Private sugar_PlantTypeIDField As Integer
    Private sugar_PlantTypeIDFieldSpecified As Boolean
    Private sugar_LegumeCropIDField As Integer
    Private sugar_LegumeCropIDFieldSpecified As Boolean
    Private legumeCropHarvestedField As Boolean
    Private legumeCropHarvestedFieldSpecified As Boolean
    Private sugar_DryMass_RateIDField As Integer
    Private sugar_DryMass_RateIDFieldSpecified As Boolean
    Private irrigationField As Boolean
    Private irrigationFieldSpecified As Boolean
    Private irrigationVolumeField As Decimal
    Private irrigationVolumeFieldSpecified As Boolean
    Private n_ConcentrationField As Decimal
    Private n_ConcentrationFieldSpecified As Boolean
    Private n_EstimateField As Decimal
    Private n_EstimateFieldSpecified As Boolean
    Private s_ConcentrationField As Decimal
    Private s_ConcentrationFieldSpecified As Boolean
    Private s_EstimateField As Decimal
    Private s_EstimateFieldSpecified As Boolean
    Private k_ConcentrationField As Decimal
    Private k_ConcentrationFieldSpecified As Boolean
    Private k_EstimateField As Decimal
    Private k_EstimateFieldSpecified As Boolean
    Private sugar_MillByProductIDField As Integer
    Private sugar_MillByProductIDFieldSpecified As Boolean
    Private sugar_MillByProduct_AppRateField As Decimal
    Private sugar_MillByProduct_AppRateFieldSpecified As Boolean
    Private latitudeGPSField As Double
    Private latitudeGPSFieldSpecified As Boolean
    Private longitudeGPSField As Double
    Private longitudeGPSFieldSpecified As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestPreloggedID() As Integer
        Get
            Return Me.labTestPreloggedIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestPreloggedIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ParentLabTestPreloggedID() As Integer
        Get
            Return Me.parentLabTestPreloggedIDField
        End Get
        Set(ByVal value As Integer)
            Me.parentLabTestPreloggedIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ParentLabTestPreloggedIDSpecified() As Boolean
        Get
            Return Me.parentLabTestPreloggedIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.parentLabTestPreloggedIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set(ByVal value As Integer)
            Me.sequenceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Barcode() As String
        Get
            Return Me.barcodeField
        End Get
        Set(ByVal value As String)
            Me.barcodeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LabTestIDSpecified() As Boolean
        Get
            Return Me.labTestIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.labTestIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionID() As Integer
        Get
            Return Me.paddockSectionIDField
        End Get
        Set(ByVal value As Integer)
            Me.paddockSectionIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PaddockSectionIDSpecified() As Boolean
        Get
            Return Me.paddockSectionIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.paddockSectionIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property EvaluationID() As Integer
        Get
            Return Me.evaluationIDField
        End Get
        Set(ByVal value As Integer)
            Me.evaluationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EvaluationIDSpecified() As Boolean
        Get
            Return Me.evaluationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.evaluationIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LocationID() As Integer
        Get
            Return Me.locationIDField
        End Get
        Set(ByVal value As Integer)
            Me.locationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LocationIDSpecified() As Boolean
        Get
            Return Me.locationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.locationIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LocationSoilID() As Integer
        Get
            Return Me.locationSoilIDField
        End Get
        Set(ByVal value As Integer)
            Me.locationSoilIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LocationSoilIDSpecified() As Boolean
        Get
            Return Me.locationSoilIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.locationSoilIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleDate() As Date
        Get
            Return Me.sampleDateField
        End Get
        Set(ByVal value As Date)
            Me.sampleDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SampleDateSpecified() As Boolean
        Get
            Return Me.sampleDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleDateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PlantingDate() As Date
        Get
            Return Me.plantingDateField
        End Get
        Set(ByVal value As Date)
            Me.plantingDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PlantingDateSpecified() As Boolean
        Get
            Return Me.plantingDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.plantingDateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property HarvestDate() As Date
        Get
            Return Me.harvestDateField
        End Get
        Set(ByVal value As Date)
            Me.harvestDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property HarvestDateSpecified() As Boolean
        Get
            Return Me.harvestDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.harvestDateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleDepthFrom() As Decimal
        Get
            Return Me.sampleDepthFromField
        End Get
        Set(ByVal value As Decimal)
            Me.sampleDepthFromField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SampleDepthFromSpecified() As Boolean
        Get
            Return Me.sampleDepthFromFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleDepthFromFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleDepthTo() As Decimal
        Get
            Return Me.sampleDepthToField
        End Get
        Set(ByVal value As Decimal)
            Me.sampleDepthToField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SampleDepthToSpecified() As Boolean
        Get
            Return Me.sampleDepthToFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleDepthToFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BulkDensity() As Decimal
        Get
            Return Me.bulkDensityField
        End Get
        Set(ByVal value As Decimal)
            Me.bulkDensityField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property BulkDensitySpecified() As Boolean
        Get
            Return Me.bulkDensityFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.bulkDensityFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TargetYield() As Decimal
        Get
            Return Me.targetYieldField
        End Get
        Set(ByVal value As Decimal)
            Me.targetYieldField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TargetYieldSpecified() As Boolean
        Get
            Return Me.targetYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.targetYieldFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TargetProtein() As Decimal
        Get
            Return Me.targetProteinField
        End Get
        Set(ByVal value As Decimal)
            Me.targetProteinField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TargetProteinSpecified() As Boolean
        Get
            Return Me.targetProteinFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.targetProteinFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1PastPaddockCropID() As Integer
        Get
            Return Me.pUm1PastPaddockCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1PastPaddockCropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm1PastPaddockCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1PastPaddockCropIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2PastPaddockCropID() As Integer
        Get
            Return Me.pUm2PastPaddockCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2PastPaddockCropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm2PastPaddockCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2PastPaddockCropIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm3PastPaddockCropID() As Integer
        Get
            Return Me.pUm3PastPaddockCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm3PastPaddockCropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm3PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm3PastPaddockCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3PastPaddockCropIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1ManureTypeID() As Integer
        Get
            Return Me.pUm1ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1ManureTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1ManureTypeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1ManureApplicationID() As Integer
        Get
            Return Me.pUm1ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1ManureApplicationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1ManureRate() As Decimal
        Get
            Return Me.pUm1ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm1ManureRateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1ManureRateSpecified() As Boolean
        Get
            Return Me.pUm1ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1ManureRateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2ManureTypeID() As Integer
        Get
            Return Me.pUm2ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2ManureTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2ManureTypeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2ManureApplicationID() As Integer
        Get
            Return Me.pUm2ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2ManureApplicationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2ManureRate() As Decimal
        Get
            Return Me.pUm2ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm2ManureRateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2ManureRateSpecified() As Boolean
        Get
            Return Me.pUm2ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2ManureRateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm3ManureTypeID() As Integer
        Get
            Return Me.pUm3ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm3ManureTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm3ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3ManureTypeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm3ManureApplicationID() As Integer
        Get
            Return Me.pUm3ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm3ManureApplicationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm3ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm3ManureRate() As Decimal
        Get
            Return Me.pUm3ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm3ManureRateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm3ManureRateSpecified() As Boolean
        Get
            Return Me.pUm3ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3ManureRateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm4ManureTypeID() As Integer
        Get
            Return Me.pUm4ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm4ManureTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm4ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm4ManureTypeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm4ManureApplicationID() As Integer
        Get
            Return Me.pUm4ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm4ManureApplicationIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm4ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm4ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm4ManureRate() As Decimal
        Get
            Return Me.pUm4ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm4ManureRateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm4ManureRateSpecified() As Boolean
        Get
            Return Me.pUm4ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm4ManureRateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(ByVal value As String)
            Me.uniqueRefLocalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(ByVal value As Date)
            Me.dateCreatedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(ByVal value As Date)
            Me.dateModifiedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CottonCropTypeID() As Integer
        Get
            Return Me.cottonCropTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.cottonCropTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CottonCropTypeIDSpecified() As Boolean
        Get
            Return Me.cottonCropTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cottonCropTypeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CottonCompactionFactorID() As Integer
        Get
            Return Me.cottonCompactionFactorIDField
        End Get
        Set(ByVal value As Integer)
            Me.cottonCompactionFactorIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CottonCompactionFactorIDSpecified() As Boolean
        Get
            Return Me.cottonCompactionFactorIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cottonCompactionFactorIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CottonNAppliedPreplant() As Integer
        Get
            Return Me.cottonNAppliedPreplantField
        End Get
        Set(ByVal value As Integer)
            Me.cottonNAppliedPreplantField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CottonNAppliedPreplantSpecified() As Boolean
        Get
            Return Me.cottonNAppliedPreplantFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cottonNAppliedPreplantFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabID() As Integer
        Get
            Return Me.labIDField
        End Get
        Set(ByVal value As Integer)
            Me.labIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LabIDSpecified() As Boolean
        Get
            Return Me.labIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.labIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TestTypeID() As Integer
        Get
            Return Me.testTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.testTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TestTypeIDSpecified() As Boolean
        Get
            Return Me.testTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.testTypeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PurchaseOrderNo() As String
        Get
            Return Me.purchaseOrderNoField
        End Get
        Set(ByVal value As String)
            Me.purchaseOrderNoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DistrictID() As Integer
        Get
            Return Me.districtIDField
        End Get
        Set(ByVal value As Integer)
            Me.districtIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property DistrictIDSpecified() As Boolean
        Get
            Return Me.districtIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.districtIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DistrictYieldPotential() As Decimal
        Get
            Return Me.districtYieldPotentialField
        End Get
        Set(ByVal value As Decimal)
            Me.districtYieldPotentialField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property DistrictYieldPotentialSpecified() As Boolean
        Get
            Return Me.districtYieldPotentialFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.districtYieldPotentialFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AvgBlockYield() As Decimal
        Get
            Return Me.avgBlockYieldField
        End Get
        Set(ByVal value As Decimal)
            Me.avgBlockYieldField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AvgBlockYieldSpecified() As Boolean
        Get
            Return Me.avgBlockYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.avgBlockYieldFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdjustedYieldPotential() As Decimal
        Get
            Return Me.adjustedYieldPotentialField
        End Get
        Set(ByVal value As Decimal)
            Me.adjustedYieldPotentialField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AdjustedYieldPotentialSpecified() As Boolean
        Get
            Return Me.adjustedYieldPotentialFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.adjustedYieldPotentialFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NonTestedNitricK() As Decimal
        Get
            Return Me.nonTestedNitricKField
        End Get
        Set(ByVal value As Decimal)
            Me.nonTestedNitricKField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property NonTestedNitricKSpecified() As Boolean
        Get
            Return Me.nonTestedNitricKFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.nonTestedNitricKFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sugar_CropClassID() As Integer
        Get
            Return Me.sugar_CropClassIDField
        End Get
        Set(ByVal value As Integer)
            Me.sugar_CropClassIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property Sugar_CropClassIDSpecified() As Boolean
        Get
            Return Me.sugar_CropClassIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sugar_CropClassIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sugar_PlantTypeID() As Integer
        Get
            Return Me.sugar_PlantTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.sugar_PlantTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property Sugar_PlantTypeIDSpecified() As Boolean
        Get
            Return Me.sugar_PlantTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sugar_PlantTypeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sugar_LegumeCropID() As Integer
        Get
            Return Me.sugar_LegumeCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.sugar_LegumeCropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property Sugar_LegumeCropIDSpecified() As Boolean
        Get
            Return Me.sugar_LegumeCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sugar_LegumeCropIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LegumeCropHarvested() As Boolean
        Get
            Return Me.legumeCropHarvestedField
        End Get
        Set(ByVal value As Boolean)
            Me.legumeCropHarvestedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LegumeCropHarvestedSpecified() As Boolean
        Get
            Return Me.legumeCropHarvestedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.legumeCropHarvestedFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sugar_DryMass_RateID() As Integer
        Get
            Return Me.sugar_DryMass_RateIDField
        End Get
        Set(ByVal value As Integer)
            Me.sugar_DryMass_RateIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property Sugar_DryMass_RateIDSpecified() As Boolean
        Get
            Return Me.sugar_DryMass_RateIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sugar_DryMass_RateIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Irrigation() As Boolean
        Get
            Return Me.irrigationField
        End Get
        Set(ByVal value As Boolean)
            Me.irrigationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IrrigationSpecified() As Boolean
        Get
            Return Me.irrigationFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.irrigationFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property IrrigationVolume() As Decimal
        Get
            Return Me.irrigationVolumeField
        End Get
        Set(ByVal value As Decimal)
            Me.irrigationVolumeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IrrigationVolumeSpecified() As Boolean
        Get
            Return Me.irrigationVolumeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.irrigationVolumeFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property N_Concentration() As Decimal
        Get
            Return Me.n_ConcentrationField
        End Get
        Set(ByVal value As Decimal)
            Me.n_ConcentrationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property N_ConcentrationSpecified() As Boolean
        Get
            Return Me.n_ConcentrationFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.n_ConcentrationFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property N_Estimate() As Decimal
        Get
            Return Me.n_EstimateField
        End Get
        Set(ByVal value As Decimal)
            Me.n_EstimateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property N_EstimateSpecified() As Boolean
        Get
            Return Me.n_EstimateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.n_EstimateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property S_Concentration() As Decimal
        Get
            Return Me.s_ConcentrationField
        End Get
        Set(ByVal value As Decimal)
            Me.s_ConcentrationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property S_ConcentrationSpecified() As Boolean
        Get
            Return Me.s_ConcentrationFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.s_ConcentrationFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property S_Estimate() As Decimal
        Get
            Return Me.s_EstimateField
        End Get
        Set(ByVal value As Decimal)
            Me.s_EstimateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property S_EstimateSpecified() As Boolean
        Get
            Return Me.s_EstimateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.s_EstimateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property K_Concentration() As Decimal
        Get
            Return Me.k_ConcentrationField
        End Get
        Set(ByVal value As Decimal)
            Me.k_ConcentrationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property K_ConcentrationSpecified() As Boolean
        Get
            Return Me.k_ConcentrationFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.k_ConcentrationFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property K_Estimate() As Decimal
        Get
            Return Me.k_EstimateField
        End Get
        Set(ByVal value As Decimal)
            Me.k_EstimateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property K_EstimateSpecified() As Boolean
        Get
            Return Me.k_EstimateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.k_EstimateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sugar_MillByProductID() As Integer
        Get
            Return Me.sugar_MillByProductIDField
        End Get
        Set(ByVal value As Integer)
            Me.sugar_MillByProductIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property Sugar_MillByProductIDSpecified() As Boolean
        Get
            Return Me.sugar_MillByProductIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sugar_MillByProductIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sugar_MillByProduct_AppRate() As Decimal
        Get
            Return Me.sugar_MillByProduct_AppRateField
        End Get
        Set(ByVal value As Decimal)
            Me.sugar_MillByProduct_AppRateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property Sugar_MillByProduct_AppRateSpecified() As Boolean
        Get
            Return Me.sugar_MillByProduct_AppRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sugar_MillByProduct_AppRateFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LatitudeGPS() As Double
        Get
            Return Me.latitudeGPSField
        End Get
        Set(ByVal value As Double)
            Me.latitudeGPSField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LatitudeGPSSpecified() As Boolean
        Get
            Return Me.latitudeGPSFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.latitudeGPSFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LongitudeGPS() As Double
        Get
            Return Me.longitudeGPSField
        End Get
        Set(ByVal value As Double)
            Me.longitudeGPSField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LongitudeGPSSpecified() As Boolean
        Get
            Return Me.longitudeGPSFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.longitudeGPSFieldSpecified = value
        End Set
    End Property

End Class
