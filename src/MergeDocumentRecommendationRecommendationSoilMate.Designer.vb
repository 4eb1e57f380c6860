Option Strict Off
Option Explicit On

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/SoilMateMerge_v1.xsd", AnonymousType:=true)>  _
Public Class MergeDocumentRecommendationRecommendationSoilMate
    
    Private recommendationSoilMateIDField As Integer
    
    Private recommendationIDField As Integer
    
    Private sequenceField As Integer
    
    Private labTestPreloggedIDField As Integer
    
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
    
    Private nonTestedOrganicCField As Decimal
    
    Private nonTestedOrganicCFieldSpecified As Boolean
    
    Private overrideNTransferEfficiencyField As Decimal
    
    Private overrideNTransferEfficiencyFieldSpecified As Boolean
    
    Private cottonCropTypeIDField As Integer
    
    Private cottonCropTypeIDFieldSpecified As Boolean
    
    Private cottonCompactionFactorIDField As Integer
    
    Private cottonCompactionFactorIDFieldSpecified As Boolean
    
    Private cottonNAppliedPreplantField As Integer
    
    Private cottonNAppliedPreplantFieldSpecified As Boolean
    
    Private commentsField As String
    
    Private soilTextureIDField As Integer
    
    Private soilTextureIDFieldSpecified As Boolean
    
    Private overwriteSoilTextureField As Boolean
    
    Private targetpHField As Decimal
    
    Private targetpHFieldSpecified As Boolean
    
    Private pH_CaCl2_H2O_DiffField As Decimal
    
    Private pH_CaCl2_H2O_DiffFieldSpecified As Boolean
    
    Private usepHCaCl2Field As Boolean
    
    Private usepHCaCl2FieldSpecified As Boolean
    
    Private forceCalcLimeMateField As Boolean
    
    Private forceCalcLimeMateFieldSpecified As Boolean
    
    Private limeEffectiveNeutralisingValueField As Decimal
    
    Private limeEffectiveNeutralisingValueFieldSpecified As Boolean
    
    Private sodiCalcProductIDField As Integer
    
    Private sodiCalcProductIDFieldSpecified As Boolean
    
    Private baseESPField As Decimal
    
    Private baseESPFieldSpecified As Boolean
    
    Private baseEMPField As Decimal
    
    Private baseEMPFieldSpecified As Boolean
    
    Private gypsumPurityField As Decimal
    
    Private gypsumPurityFieldSpecified As Boolean
    
    Private gypsumProductCostField As Decimal
    
    Private gypsumProductCostFieldSpecified As Boolean
    
    Private gypsumDeliveryCostField As Decimal
    
    Private gypsumDeliveryCostFieldSpecified As Boolean
    
    Private gypsumSpreadCostField As Decimal
    
    Private gypsumSpreadCostFieldSpecified As Boolean
    
    Private gypsumBlendCostField As Decimal
    
    Private gypsumBlendCostFieldSpecified As Boolean
    
    Private soilAdjustmentCommentsField As String
    
    Private lime_ProductNameField As String
    
    Private lime_Range1PcntField As Decimal
    
    Private lime_Range1PcntFieldSpecified As Boolean
    
    Private lime_Range2PcntField As Decimal
    
    Private lime_Range2PcntFieldSpecified As Boolean
    
    Private lime_Range3PcntField As Decimal
    
    Private lime_Range3PcntFieldSpecified As Boolean
    
    Private lime_Range4PcntField As Decimal
    
    Private lime_Range4PcntFieldSpecified As Boolean
    
    Private lime_Range5PcntField As Decimal
    
    Private lime_Range5PcntFieldSpecified As Boolean
    
    Private lime_Range1NVField As Decimal
    
    Private lime_Range1NVFieldSpecified As Boolean
    
    Private lime_Range2NVField As Decimal
    
    Private lime_Range2NVFieldSpecified As Boolean
    
    Private lime_Range3NVField As Decimal
    
    Private lime_Range3NVFieldSpecified As Boolean
    
    Private lime_Range4NVField As Decimal
    
    Private lime_Range4NVFieldSpecified As Boolean
    
    Private lime_Range5NVField As Decimal
    
    Private lime_Range5NVFieldSpecified As Boolean
    
    Private limeProductCostField As Decimal
    
    Private limeProductCostFieldSpecified As Boolean
    
    Private limeDeliveryCostField As Decimal
    
    Private limeDeliveryCostFieldSpecified As Boolean
    
    Private limeSpreadCostField As Decimal
    
    Private limeSpreadCostFieldSpecified As Boolean
    
    Private lime_ProductName2Field As String
    
    Private lime_Range1Pcnt2Field As Decimal
    
    Private lime_Range1Pcnt2FieldSpecified As Boolean
    
    Private lime_Range2Pcnt2Field As Decimal
    
    Private lime_Range2Pcnt2FieldSpecified As Boolean
    
    Private lime_Range3Pcnt2Field As Decimal
    
    Private lime_Range3Pcnt2FieldSpecified As Boolean
    
    Private lime_Range4Pcnt2Field As Decimal
    
    Private lime_Range4Pcnt2FieldSpecified As Boolean
    
    Private lime_Range5Pcnt2Field As Decimal
    
    Private lime_Range5Pcnt2FieldSpecified As Boolean
    
    Private lime_Range1NV2Field As Decimal
    
    Private lime_Range1NV2FieldSpecified As Boolean
    
    Private lime_Range2NV2Field As Decimal
    
    Private lime_Range2NV2FieldSpecified As Boolean
    
    Private lime_Range3NV2Field As Decimal
    
    Private lime_Range3NV2FieldSpecified As Boolean
    
    Private lime_Range4NV2Field As Decimal
    
    Private lime_Range4NV2FieldSpecified As Boolean
    
    Private lime_Range5NV2Field As Decimal
    
    Private lime_Range5NV2FieldSpecified As Boolean
    
    Private limeProductCost2Field As Decimal
    
    Private limeProductCost2FieldSpecified As Boolean
    
    Private limeDeliveryCost2Field As Decimal
    
    Private limeDeliveryCost2FieldSpecified As Boolean
    
    Private limeSpreadCost2Field As Decimal
    
    Private limeSpreadCost2FieldSpecified As Boolean
    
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationSoilMateID() As Integer
        Get
            Return Me.recommendationSoilMateIDField
        End Get
        Set
            Me.recommendationSoilMateIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set
            Me.recommendationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set
            Me.sequenceField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestPreloggedID() As Integer
        Get
            Return Me.labTestPreloggedIDField
        End Get
        Set
            Me.labTestPreloggedIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LocationID() As Integer
        Get
            Return Me.locationIDField
        End Get
        Set
            Me.locationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LocationIDSpecified() As Boolean
        Get
            Return Me.locationIDFieldSpecified
        End Get
        Set
            Me.locationIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LocationSoilID() As Integer
        Get
            Return Me.locationSoilIDField
        End Get
        Set
            Me.locationSoilIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LocationSoilIDSpecified() As Boolean
        Get
            Return Me.locationSoilIDFieldSpecified
        End Get
        Set
            Me.locationSoilIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDate() As Date
        Get
            Return Me.sampleDateField
        End Get
        Set
            Me.sampleDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SampleDateSpecified() As Boolean
        Get
            Return Me.sampleDateFieldSpecified
        End Get
        Set
            Me.sampleDateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PlantingDate() As Date
        Get
            Return Me.plantingDateField
        End Get
        Set
            Me.plantingDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PlantingDateSpecified() As Boolean
        Get
            Return Me.plantingDateFieldSpecified
        End Get
        Set
            Me.plantingDateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property HarvestDate() As Date
        Get
            Return Me.harvestDateField
        End Get
        Set
            Me.harvestDateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property HarvestDateSpecified() As Boolean
        Get
            Return Me.harvestDateFieldSpecified
        End Get
        Set
            Me.harvestDateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDepthFrom() As Decimal
        Get
            Return Me.sampleDepthFromField
        End Get
        Set
            Me.sampleDepthFromField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SampleDepthFromSpecified() As Boolean
        Get
            Return Me.sampleDepthFromFieldSpecified
        End Get
        Set
            Me.sampleDepthFromFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDepthTo() As Decimal
        Get
            Return Me.sampleDepthToField
        End Get
        Set
            Me.sampleDepthToField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SampleDepthToSpecified() As Boolean
        Get
            Return Me.sampleDepthToFieldSpecified
        End Get
        Set
            Me.sampleDepthToFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BulkDensity() As Decimal
        Get
            Return Me.bulkDensityField
        End Get
        Set
            Me.bulkDensityField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BulkDensitySpecified() As Boolean
        Get
            Return Me.bulkDensityFieldSpecified
        End Get
        Set
            Me.bulkDensityFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TargetYield() As Decimal
        Get
            Return Me.targetYieldField
        End Get
        Set
            Me.targetYieldField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TargetYieldSpecified() As Boolean
        Get
            Return Me.targetYieldFieldSpecified
        End Get
        Set
            Me.targetYieldFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TargetProtein() As Decimal
        Get
            Return Me.targetProteinField
        End Get
        Set
            Me.targetProteinField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TargetProteinSpecified() As Boolean
        Get
            Return Me.targetProteinFieldSpecified
        End Get
        Set
            Me.targetProteinFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1PastPaddockCropID() As Integer
        Get
            Return Me.pUm1PastPaddockCropIDField
        End Get
        Set
            Me.pUm1PastPaddockCropIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm1PastPaddockCropIDFieldSpecified
        End Get
        Set
            Me.pUm1PastPaddockCropIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2PastPaddockCropID() As Integer
        Get
            Return Me.pUm2PastPaddockCropIDField
        End Get
        Set
            Me.pUm2PastPaddockCropIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm2PastPaddockCropIDFieldSpecified
        End Get
        Set
            Me.pUm2PastPaddockCropIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3PastPaddockCropID() As Integer
        Get
            Return Me.pUm3PastPaddockCropIDField
        End Get
        Set
            Me.pUm3PastPaddockCropIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm3PastPaddockCropIDFieldSpecified
        End Get
        Set
            Me.pUm3PastPaddockCropIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1ManureTypeID() As Integer
        Get
            Return Me.pUm1ManureTypeIDField
        End Get
        Set
            Me.pUm1ManureTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm1ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1ManureApplicationID() As Integer
        Get
            Return Me.pUm1ManureApplicationIDField
        End Get
        Set
            Me.pUm1ManureApplicationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm1ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1ManureRate() As Decimal
        Get
            Return Me.pUm1ManureRateField
        End Get
        Set
            Me.pUm1ManureRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1ManureRateSpecified() As Boolean
        Get
            Return Me.pUm1ManureRateFieldSpecified
        End Get
        Set
            Me.pUm1ManureRateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2ManureTypeID() As Integer
        Get
            Return Me.pUm2ManureTypeIDField
        End Get
        Set
            Me.pUm2ManureTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm2ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2ManureApplicationID() As Integer
        Get
            Return Me.pUm2ManureApplicationIDField
        End Get
        Set
            Me.pUm2ManureApplicationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm2ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2ManureRate() As Decimal
        Get
            Return Me.pUm2ManureRateField
        End Get
        Set
            Me.pUm2ManureRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2ManureRateSpecified() As Boolean
        Get
            Return Me.pUm2ManureRateFieldSpecified
        End Get
        Set
            Me.pUm2ManureRateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3ManureTypeID() As Integer
        Get
            Return Me.pUm3ManureTypeIDField
        End Get
        Set
            Me.pUm3ManureTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm3ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3ManureApplicationID() As Integer
        Get
            Return Me.pUm3ManureApplicationIDField
        End Get
        Set
            Me.pUm3ManureApplicationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm3ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3ManureRate() As Decimal
        Get
            Return Me.pUm3ManureRateField
        End Get
        Set
            Me.pUm3ManureRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3ManureRateSpecified() As Boolean
        Get
            Return Me.pUm3ManureRateFieldSpecified
        End Get
        Set
            Me.pUm3ManureRateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm4ManureTypeID() As Integer
        Get
            Return Me.pUm4ManureTypeIDField
        End Get
        Set
            Me.pUm4ManureTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm4ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm4ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm4ManureApplicationID() As Integer
        Get
            Return Me.pUm4ManureApplicationIDField
        End Get
        Set
            Me.pUm4ManureApplicationIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm4ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm4ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm4ManureRate() As Decimal
        Get
            Return Me.pUm4ManureRateField
        End Get
        Set
            Me.pUm4ManureRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm4ManureRateSpecified() As Boolean
        Get
            Return Me.pUm4ManureRateFieldSpecified
        End Get
        Set
            Me.pUm4ManureRateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NonTestedOrganicC() As Decimal
        Get
            Return Me.nonTestedOrganicCField
        End Get
        Set
            Me.nonTestedOrganicCField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property NonTestedOrganicCSpecified() As Boolean
        Get
            Return Me.nonTestedOrganicCFieldSpecified
        End Get
        Set
            Me.nonTestedOrganicCFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OverrideNTransferEfficiency() As Decimal
        Get
            Return Me.overrideNTransferEfficiencyField
        End Get
        Set
            Me.overrideNTransferEfficiencyField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property OverrideNTransferEfficiencySpecified() As Boolean
        Get
            Return Me.overrideNTransferEfficiencyFieldSpecified
        End Get
        Set
            Me.overrideNTransferEfficiencyFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CottonCropTypeID() As Integer
        Get
            Return Me.cottonCropTypeIDField
        End Get
        Set
            Me.cottonCropTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CottonCropTypeIDSpecified() As Boolean
        Get
            Return Me.cottonCropTypeIDFieldSpecified
        End Get
        Set
            Me.cottonCropTypeIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CottonCompactionFactorID() As Integer
        Get
            Return Me.cottonCompactionFactorIDField
        End Get
        Set
            Me.cottonCompactionFactorIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CottonCompactionFactorIDSpecified() As Boolean
        Get
            Return Me.cottonCompactionFactorIDFieldSpecified
        End Get
        Set
            Me.cottonCompactionFactorIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CottonNAppliedPreplant() As Integer
        Get
            Return Me.cottonNAppliedPreplantField
        End Get
        Set
            Me.cottonNAppliedPreplantField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CottonNAppliedPreplantSpecified() As Boolean
        Get
            Return Me.cottonNAppliedPreplantFieldSpecified
        End Get
        Set
            Me.cottonNAppliedPreplantFieldSpecified = value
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OverwriteSoilTexture() As Boolean
        Get
            Return Me.overwriteSoilTextureField
        End Get
        Set
            Me.overwriteSoilTextureField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TargetpH() As Decimal
        Get
            Return Me.targetpHField
        End Get
        Set
            Me.targetpHField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TargetpHSpecified() As Boolean
        Get
            Return Me.targetpHFieldSpecified
        End Get
        Set
            Me.targetpHFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property pH_CaCl2_H2O_Diff() As Decimal
        Get
            Return Me.pH_CaCl2_H2O_DiffField
        End Get
        Set
            Me.pH_CaCl2_H2O_DiffField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property pH_CaCl2_H2O_DiffSpecified() As Boolean
        Get
            Return Me.pH_CaCl2_H2O_DiffFieldSpecified
        End Get
        Set
            Me.pH_CaCl2_H2O_DiffFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property UsepHCaCl2() As Boolean
        Get
            Return Me.usepHCaCl2Field
        End Get
        Set
            Me.usepHCaCl2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property UsepHCaCl2Specified() As Boolean
        Get
            Return Me.usepHCaCl2FieldSpecified
        End Get
        Set
            Me.usepHCaCl2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ForceCalcLimeMate() As Boolean
        Get
            Return Me.forceCalcLimeMateField
        End Get
        Set
            Me.forceCalcLimeMateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ForceCalcLimeMateSpecified() As Boolean
        Get
            Return Me.forceCalcLimeMateFieldSpecified
        End Get
        Set
            Me.forceCalcLimeMateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LimeEffectiveNeutralisingValue() As Decimal
        Get
            Return Me.limeEffectiveNeutralisingValueField
        End Get
        Set
            Me.limeEffectiveNeutralisingValueField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LimeEffectiveNeutralisingValueSpecified() As Boolean
        Get
            Return Me.limeEffectiveNeutralisingValueFieldSpecified
        End Get
        Set
            Me.limeEffectiveNeutralisingValueFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SodiCalcProductID() As Integer
        Get
            Return Me.sodiCalcProductIDField
        End Get
        Set
            Me.sodiCalcProductIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SodiCalcProductIDSpecified() As Boolean
        Get
            Return Me.sodiCalcProductIDFieldSpecified
        End Get
        Set
            Me.sodiCalcProductIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BaseESP() As Decimal
        Get
            Return Me.baseESPField
        End Get
        Set
            Me.baseESPField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BaseESPSpecified() As Boolean
        Get
            Return Me.baseESPFieldSpecified
        End Get
        Set
            Me.baseESPFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BaseEMP() As Decimal
        Get
            Return Me.baseEMPField
        End Get
        Set
            Me.baseEMPField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BaseEMPSpecified() As Boolean
        Get
            Return Me.baseEMPFieldSpecified
        End Get
        Set
            Me.baseEMPFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GypsumPurity() As Decimal
        Get
            Return Me.gypsumPurityField
        End Get
        Set
            Me.gypsumPurityField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GypsumPuritySpecified() As Boolean
        Get
            Return Me.gypsumPurityFieldSpecified
        End Get
        Set
            Me.gypsumPurityFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GypsumProductCost() As Decimal
        Get
            Return Me.gypsumProductCostField
        End Get
        Set
            Me.gypsumProductCostField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GypsumProductCostSpecified() As Boolean
        Get
            Return Me.gypsumProductCostFieldSpecified
        End Get
        Set
            Me.gypsumProductCostFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GypsumDeliveryCost() As Decimal
        Get
            Return Me.gypsumDeliveryCostField
        End Get
        Set
            Me.gypsumDeliveryCostField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GypsumDeliveryCostSpecified() As Boolean
        Get
            Return Me.gypsumDeliveryCostFieldSpecified
        End Get
        Set
            Me.gypsumDeliveryCostFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GypsumSpreadCost() As Decimal
        Get
            Return Me.gypsumSpreadCostField
        End Get
        Set
            Me.gypsumSpreadCostField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GypsumSpreadCostSpecified() As Boolean
        Get
            Return Me.gypsumSpreadCostFieldSpecified
        End Get
        Set
            Me.gypsumSpreadCostFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GypsumBlendCost() As Decimal
        Get
            Return Me.gypsumBlendCostField
        End Get
        Set
            Me.gypsumBlendCostField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GypsumBlendCostSpecified() As Boolean
        Get
            Return Me.gypsumBlendCostFieldSpecified
        End Get
        Set
            Me.gypsumBlendCostFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SoilAdjustmentComments() As String
        Get
            Return Me.soilAdjustmentCommentsField
        End Get
        Set
            Me.soilAdjustmentCommentsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_ProductName() As String
        Get
            Return Me.lime_ProductNameField
        End Get
        Set
            Me.lime_ProductNameField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range1Pcnt() As Decimal
        Get
            Return Me.lime_Range1PcntField
        End Get
        Set
            Me.lime_Range1PcntField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range1PcntSpecified() As Boolean
        Get
            Return Me.lime_Range1PcntFieldSpecified
        End Get
        Set
            Me.lime_Range1PcntFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range2Pcnt() As Decimal
        Get
            Return Me.lime_Range2PcntField
        End Get
        Set
            Me.lime_Range2PcntField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range2PcntSpecified() As Boolean
        Get
            Return Me.lime_Range2PcntFieldSpecified
        End Get
        Set
            Me.lime_Range2PcntFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range3Pcnt() As Decimal
        Get
            Return Me.lime_Range3PcntField
        End Get
        Set
            Me.lime_Range3PcntField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range3PcntSpecified() As Boolean
        Get
            Return Me.lime_Range3PcntFieldSpecified
        End Get
        Set
            Me.lime_Range3PcntFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range4Pcnt() As Decimal
        Get
            Return Me.lime_Range4PcntField
        End Get
        Set
            Me.lime_Range4PcntField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range4PcntSpecified() As Boolean
        Get
            Return Me.lime_Range4PcntFieldSpecified
        End Get
        Set
            Me.lime_Range4PcntFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range5Pcnt() As Decimal
        Get
            Return Me.lime_Range5PcntField
        End Get
        Set
            Me.lime_Range5PcntField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range5PcntSpecified() As Boolean
        Get
            Return Me.lime_Range5PcntFieldSpecified
        End Get
        Set
            Me.lime_Range5PcntFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range1NV() As Decimal
        Get
            Return Me.lime_Range1NVField
        End Get
        Set
            Me.lime_Range1NVField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range1NVSpecified() As Boolean
        Get
            Return Me.lime_Range1NVFieldSpecified
        End Get
        Set
            Me.lime_Range1NVFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range2NV() As Decimal
        Get
            Return Me.lime_Range2NVField
        End Get
        Set
            Me.lime_Range2NVField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range2NVSpecified() As Boolean
        Get
            Return Me.lime_Range2NVFieldSpecified
        End Get
        Set
            Me.lime_Range2NVFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range3NV() As Decimal
        Get
            Return Me.lime_Range3NVField
        End Get
        Set
            Me.lime_Range3NVField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range3NVSpecified() As Boolean
        Get
            Return Me.lime_Range3NVFieldSpecified
        End Get
        Set
            Me.lime_Range3NVFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range4NV() As Decimal
        Get
            Return Me.lime_Range4NVField
        End Get
        Set
            Me.lime_Range4NVField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range4NVSpecified() As Boolean
        Get
            Return Me.lime_Range4NVFieldSpecified
        End Get
        Set
            Me.lime_Range4NVFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range5NV() As Decimal
        Get
            Return Me.lime_Range5NVField
        End Get
        Set
            Me.lime_Range5NVField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range5NVSpecified() As Boolean
        Get
            Return Me.lime_Range5NVFieldSpecified
        End Get
        Set
            Me.lime_Range5NVFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LimeProductCost() As Decimal
        Get
            Return Me.limeProductCostField
        End Get
        Set
            Me.limeProductCostField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LimeProductCostSpecified() As Boolean
        Get
            Return Me.limeProductCostFieldSpecified
        End Get
        Set
            Me.limeProductCostFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LimeDeliveryCost() As Decimal
        Get
            Return Me.limeDeliveryCostField
        End Get
        Set
            Me.limeDeliveryCostField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LimeDeliveryCostSpecified() As Boolean
        Get
            Return Me.limeDeliveryCostFieldSpecified
        End Get
        Set
            Me.limeDeliveryCostFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LimeSpreadCost() As Decimal
        Get
            Return Me.limeSpreadCostField
        End Get
        Set
            Me.limeSpreadCostField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LimeSpreadCostSpecified() As Boolean
        Get
            Return Me.limeSpreadCostFieldSpecified
        End Get
        Set
            Me.limeSpreadCostFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_ProductName2() As String
        Get
            Return Me.lime_ProductName2Field
        End Get
        Set
            Me.lime_ProductName2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range1Pcnt2() As Decimal
        Get
            Return Me.lime_Range1Pcnt2Field
        End Get
        Set
            Me.lime_Range1Pcnt2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range1Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range1Pcnt2FieldSpecified
        End Get
        Set
            Me.lime_Range1Pcnt2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range2Pcnt2() As Decimal
        Get
            Return Me.lime_Range2Pcnt2Field
        End Get
        Set
            Me.lime_Range2Pcnt2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range2Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range2Pcnt2FieldSpecified
        End Get
        Set
            Me.lime_Range2Pcnt2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range3Pcnt2() As Decimal
        Get
            Return Me.lime_Range3Pcnt2Field
        End Get
        Set
            Me.lime_Range3Pcnt2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range3Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range3Pcnt2FieldSpecified
        End Get
        Set
            Me.lime_Range3Pcnt2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range4Pcnt2() As Decimal
        Get
            Return Me.lime_Range4Pcnt2Field
        End Get
        Set
            Me.lime_Range4Pcnt2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range4Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range4Pcnt2FieldSpecified
        End Get
        Set
            Me.lime_Range4Pcnt2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range5Pcnt2() As Decimal
        Get
            Return Me.lime_Range5Pcnt2Field
        End Get
        Set
            Me.lime_Range5Pcnt2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range5Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range5Pcnt2FieldSpecified
        End Get
        Set
            Me.lime_Range5Pcnt2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range1NV2() As Decimal
        Get
            Return Me.lime_Range1NV2Field
        End Get
        Set
            Me.lime_Range1NV2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range1NV2Specified() As Boolean
        Get
            Return Me.lime_Range1NV2FieldSpecified
        End Get
        Set
            Me.lime_Range1NV2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range2NV2() As Decimal
        Get
            Return Me.lime_Range2NV2Field
        End Get
        Set
            Me.lime_Range2NV2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range2NV2Specified() As Boolean
        Get
            Return Me.lime_Range2NV2FieldSpecified
        End Get
        Set
            Me.lime_Range2NV2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range3NV2() As Decimal
        Get
            Return Me.lime_Range3NV2Field
        End Get
        Set
            Me.lime_Range3NV2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range3NV2Specified() As Boolean
        Get
            Return Me.lime_Range3NV2FieldSpecified
        End Get
        Set
            Me.lime_Range3NV2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range4NV2() As Decimal
        Get
            Return Me.lime_Range4NV2Field
        End Get
        Set
            Me.lime_Range4NV2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range4NV2Specified() As Boolean
        Get
            Return Me.lime_Range4NV2FieldSpecified
        End Get
        Set
            Me.lime_Range4NV2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Lime_Range5NV2() As Decimal
        Get
            Return Me.lime_Range5NV2Field
        End Get
        Set
            Me.lime_Range5NV2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Lime_Range5NV2Specified() As Boolean
        Get
            Return Me.lime_Range5NV2FieldSpecified
        End Get
        Set
            Me.lime_Range5NV2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LimeProductCost2() As Decimal
        Get
            Return Me.limeProductCost2Field
        End Get
        Set
            Me.limeProductCost2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LimeProductCost2Specified() As Boolean
        Get
            Return Me.limeProductCost2FieldSpecified
        End Get
        Set
            Me.limeProductCost2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LimeDeliveryCost2() As Decimal
        Get
            Return Me.limeDeliveryCost2Field
        End Get
        Set
            Me.limeDeliveryCost2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LimeDeliveryCost2Specified() As Boolean
        Get
            Return Me.limeDeliveryCost2FieldSpecified
        End Get
        Set
            Me.limeDeliveryCost2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LimeSpreadCost2() As Decimal
        Get
            Return Me.limeSpreadCost2Field
        End Get
        Set
            Me.limeSpreadCost2Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LimeSpreadCost2Specified() As Boolean
        Get
            Return Me.limeSpreadCost2FieldSpecified
        End Get
        Set
            Me.limeSpreadCost2FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DistrictID() As Integer
        Get
            Return Me.districtIDField
        End Get
        Set
            Me.districtIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DistrictIDSpecified() As Boolean
        Get
            Return Me.districtIDFieldSpecified
        End Get
        Set
            Me.districtIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DistrictYieldPotential() As Decimal
        Get
            Return Me.districtYieldPotentialField
        End Get
        Set
            Me.districtYieldPotentialField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property DistrictYieldPotentialSpecified() As Boolean
        Get
            Return Me.districtYieldPotentialFieldSpecified
        End Get
        Set
            Me.districtYieldPotentialFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AvgBlockYield() As Decimal
        Get
            Return Me.avgBlockYieldField
        End Get
        Set
            Me.avgBlockYieldField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AvgBlockYieldSpecified() As Boolean
        Get
            Return Me.avgBlockYieldFieldSpecified
        End Get
        Set
            Me.avgBlockYieldFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdjustedYieldPotential() As Decimal
        Get
            Return Me.adjustedYieldPotentialField
        End Get
        Set
            Me.adjustedYieldPotentialField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AdjustedYieldPotentialSpecified() As Boolean
        Get
            Return Me.adjustedYieldPotentialFieldSpecified
        End Get
        Set
            Me.adjustedYieldPotentialFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NonTestedNitricK() As Decimal
        Get
            Return Me.nonTestedNitricKField
        End Get
        Set
            Me.nonTestedNitricKField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property NonTestedNitricKSpecified() As Boolean
        Get
            Return Me.nonTestedNitricKFieldSpecified
        End Get
        Set
            Me.nonTestedNitricKFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sugar_CropClassID() As Integer
        Get
            Return Me.sugar_CropClassIDField
        End Get
        Set
            Me.sugar_CropClassIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Sugar_CropClassIDSpecified() As Boolean
        Get
            Return Me.sugar_CropClassIDFieldSpecified
        End Get
        Set
            Me.sugar_CropClassIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sugar_PlantTypeID() As Integer
        Get
            Return Me.sugar_PlantTypeIDField
        End Get
        Set
            Me.sugar_PlantTypeIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Sugar_PlantTypeIDSpecified() As Boolean
        Get
            Return Me.sugar_PlantTypeIDFieldSpecified
        End Get
        Set
            Me.sugar_PlantTypeIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sugar_LegumeCropID() As Integer
        Get
            Return Me.sugar_LegumeCropIDField
        End Get
        Set
            Me.sugar_LegumeCropIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Sugar_LegumeCropIDSpecified() As Boolean
        Get
            Return Me.sugar_LegumeCropIDFieldSpecified
        End Get
        Set
            Me.sugar_LegumeCropIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LegumeCropHarvested() As Boolean
        Get
            Return Me.legumeCropHarvestedField
        End Get
        Set
            Me.legumeCropHarvestedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LegumeCropHarvestedSpecified() As Boolean
        Get
            Return Me.legumeCropHarvestedFieldSpecified
        End Get
        Set
            Me.legumeCropHarvestedFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sugar_DryMass_RateID() As Integer
        Get
            Return Me.sugar_DryMass_RateIDField
        End Get
        Set
            Me.sugar_DryMass_RateIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Sugar_DryMass_RateIDSpecified() As Boolean
        Get
            Return Me.sugar_DryMass_RateIDFieldSpecified
        End Get
        Set
            Me.sugar_DryMass_RateIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Irrigation() As Boolean
        Get
            Return Me.irrigationField
        End Get
        Set
            Me.irrigationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IrrigationSpecified() As Boolean
        Get
            Return Me.irrigationFieldSpecified
        End Get
        Set
            Me.irrigationFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property IrrigationVolume() As Decimal
        Get
            Return Me.irrigationVolumeField
        End Get
        Set
            Me.irrigationVolumeField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IrrigationVolumeSpecified() As Boolean
        Get
            Return Me.irrigationVolumeFieldSpecified
        End Get
        Set
            Me.irrigationVolumeFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property N_Concentration() As Decimal
        Get
            Return Me.n_ConcentrationField
        End Get
        Set
            Me.n_ConcentrationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property N_ConcentrationSpecified() As Boolean
        Get
            Return Me.n_ConcentrationFieldSpecified
        End Get
        Set
            Me.n_ConcentrationFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property N_Estimate() As Decimal
        Get
            Return Me.n_EstimateField
        End Get
        Set
            Me.n_EstimateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property N_EstimateSpecified() As Boolean
        Get
            Return Me.n_EstimateFieldSpecified
        End Get
        Set
            Me.n_EstimateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property S_Concentration() As Decimal
        Get
            Return Me.s_ConcentrationField
        End Get
        Set
            Me.s_ConcentrationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property S_ConcentrationSpecified() As Boolean
        Get
            Return Me.s_ConcentrationFieldSpecified
        End Get
        Set
            Me.s_ConcentrationFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property S_Estimate() As Decimal
        Get
            Return Me.s_EstimateField
        End Get
        Set
            Me.s_EstimateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property S_EstimateSpecified() As Boolean
        Get
            Return Me.s_EstimateFieldSpecified
        End Get
        Set
            Me.s_EstimateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property K_Concentration() As Decimal
        Get
            Return Me.k_ConcentrationField
        End Get
        Set
            Me.k_ConcentrationField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property K_ConcentrationSpecified() As Boolean
        Get
            Return Me.k_ConcentrationFieldSpecified
        End Get
        Set
            Me.k_ConcentrationFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property K_Estimate() As Decimal
        Get
            Return Me.k_EstimateField
        End Get
        Set
            Me.k_EstimateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property K_EstimateSpecified() As Boolean
        Get
            Return Me.k_EstimateFieldSpecified
        End Get
        Set
            Me.k_EstimateFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sugar_MillByProductID() As Integer
        Get
            Return Me.sugar_MillByProductIDField
        End Get
        Set
            Me.sugar_MillByProductIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Sugar_MillByProductIDSpecified() As Boolean
        Get
            Return Me.sugar_MillByProductIDFieldSpecified
        End Get
        Set
            Me.sugar_MillByProductIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Sugar_MillByProduct_AppRate() As Decimal
        Get
            Return Me.sugar_MillByProduct_AppRateField
        End Get
        Set
            Me.sugar_MillByProduct_AppRateField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property Sugar_MillByProduct_AppRateSpecified() As Boolean
        Get
            Return Me.sugar_MillByProduct_AppRateFieldSpecified
        End Get
        Set
            Me.sugar_MillByProduct_AppRateFieldSpecified = value
        End Set
    End Property
End Class
