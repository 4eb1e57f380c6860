Option Strict Off
Option Explicit On

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentRecommendation
    
    Private recommendationRALTEVIAField() As MergeDocumentRecommendationRecommendationRALTEVIA
    
    Private recommendationEvaluationField() As MergeDocumentRecommendationRecommendationEvaluation
    
    Private recommendationBlendActualField() As MergeDocumentRecommendationRecommendationBlendActual
    
    Private recommendationBlendField() As MergeDocumentRecommendationRecommendationBlend
    
    Private recommendationSoilMateField() As MergeDocumentRecommendationRecommendationSoilMate
    
    Private recommendationIDField As Integer
    
    Private recommendationGroupIDField As Integer
    
    Private recommendationGroupIDFieldSpecified As Boolean
    
    Private adviserIDField As Integer
    
    Private recommendationStatusIDField As Integer
    
    Private baseRecommendationIDField As Integer
    
    Private baseRecommendationIDFieldSpecified As Boolean
    
    Private recommendationNameField As String
    
    Private evaluationCommentsField As String
    
    Private recommendationCommentsField As String
    
    Private implementationCommentsField As String
    
    Private recommendationVersionField As Integer
    
    Private uniqueRefLocalField As String
    
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    Private updatedRecommendationIDField As Integer
    
    Private updatedRecommendationIDFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationRALTEVIA")>  _
    Public Property RecommendationRALTEVIA() As MergeDocumentRecommendationRecommendationRALTEVIA()
        Get
            Return Me.recommendationRALTEVIAField
        End Get
        Set
            Me.recommendationRALTEVIAField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationEvaluation")>  _
    Public Property RecommendationEvaluation() As MergeDocumentRecommendationRecommendationEvaluation()
        Get
            Return Me.recommendationEvaluationField
        End Get
        Set
            Me.recommendationEvaluationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationBlendActual")>  _
    Public Property RecommendationBlendActual() As MergeDocumentRecommendationRecommendationBlendActual()
        Get
            Return Me.recommendationBlendActualField
        End Get
        Set
            Me.recommendationBlendActualField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationBlend")>  _
    Public Property RecommendationBlend() As MergeDocumentRecommendationRecommendationBlend()
        Get
            Return Me.recommendationBlendField
        End Get
        Set
            Me.recommendationBlendField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationSoilMate")>  _
    Public Property RecommendationSoilMate() As MergeDocumentRecommendationRecommendationSoilMate()
        Get
            Return Me.recommendationSoilMateField
        End Get
        Set
            Me.recommendationSoilMateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set
            Me.recommendationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationGroupID() As Integer
        Get
            Return Me.recommendationGroupIDField
        End Get
        Set
            Me.recommendationGroupIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RecommendationGroupIDSpecified() As Boolean
        Get
            Return Me.recommendationGroupIDFieldSpecified
        End Get
        Set
            Me.recommendationGroupIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdviserID() As Integer
        Get
            Return Me.adviserIDField
        End Get
        Set
            Me.adviserIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationStatusID() As Integer
        Get
            Return Me.recommendationStatusIDField
        End Get
        Set
            Me.recommendationStatusIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BaseRecommendationID() As Integer
        Get
            Return Me.baseRecommendationIDField
        End Get
        Set
            Me.baseRecommendationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BaseRecommendationIDSpecified() As Boolean
        Get
            Return Me.baseRecommendationIDFieldSpecified
        End Get
        Set
            Me.baseRecommendationIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationName() As String
        Get
            Return Me.recommendationNameField
        End Get
        Set
            Me.recommendationNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EvaluationComments() As String
        Get
            Return Me.evaluationCommentsField
        End Get
        Set
            Me.evaluationCommentsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationComments() As String
        Get
            Return Me.recommendationCommentsField
        End Get
        Set
            Me.recommendationCommentsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ImplementationComments() As String
        Get
            Return Me.implementationCommentsField
        End Get
        Set
            Me.implementationCommentsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationVersion() As Integer
        Get
            Return Me.recommendationVersionField
        End Get
        Set
            Me.recommendationVersionField = value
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
    Public Property UpdatedRecommendationID() As Integer
        Get
            Return Me.updatedRecommendationIDField
        End Get
        Set
            Me.updatedRecommendationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property UpdatedRecommendationIDSpecified() As Boolean
        Get
            Return Me.updatedRecommendationIDFieldSpecified
        End Get
        Set
            Me.updatedRecommendationIDFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentRecommendationRecommendationRALTEVIA
    
    Private recommendationIDField As Integer
    
    Private patchOutTDFertilizersField As Boolean
    
    Private vRTCompoundField As Boolean
    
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
    
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set
            Me.recommendationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PatchOutTDFertilizers() As Boolean
        Get
            Return Me.patchOutTDFertilizersField
        End Get
        Set
            Me.patchOutTDFertilizersField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property VRTCompound() As Boolean
        Get
            Return Me.vRTCompoundField
        End Get
        Set
            Me.vRTCompoundField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PatchOutTDAmendments() As Boolean
        Get
            Return Me.patchOutTDAmendmentsField
        End Get
        Set
            Me.patchOutTDAmendmentsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property VRTTDFertilizers() As Boolean
        Get
            Return Me.vRTTDFertilizersField
        End Get
        Set
            Me.vRTTDFertilizersField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property VRTTDAmendments() As Boolean
        Get
            Return Me.vRTTDAmendmentsField
        End Get
        Set
            Me.vRTTDAmendmentsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PastFertilizerUse() As String
        Get
            Return Me.pastFertilizerUseField
        End Get
        Set
            Me.pastFertilizerUseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OriginalVegetation() As String
        Get
            Return Me.originalVegetationField
        End Get
        Set
            Me.originalVegetationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property IrrigationUsed() As Boolean
        Get
            Return Me.irrigationUsedField
        End Get
        Set
            Me.irrigationUsedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FoliarSpray3Month() As Boolean
        Get
            Return Me.foliarSpray3MonthField
        End Get
        Set
            Me.foliarSpray3MonthField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FertilizerAmendment3Month() As Boolean
        Get
            Return Me.fertilizerAmendment3MonthField
        End Get
        Set
            Me.fertilizerAmendment3MonthField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrowthProblemsObserved() As Boolean
        Get
            Return Me.growthProblemsObservedField
        End Get
        Set
            Me.growthProblemsObservedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AddFert() As Boolean
        Get
            Return Me.addFertField
        End Get
        Set
            Me.addFertField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AddFertVRT() As Boolean
        Get
            Return Me.addFertVRTField
        End Get
        Set
            Me.addFertVRTField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Foliar() As Boolean
        Get
            Return Me.foliarField
        End Get
        Set
            Me.foliarField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FoliarPatchOut() As Boolean
        Get
            Return Me.foliarPatchOutField
        End Get
        Set
            Me.foliarPatchOutField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FertAmendThisSeason() As String
        Get
            Return Me.fertAmendThisSeasonField
        End Get
        Set
            Me.fertAmendThisSeasonField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FertHerbInLastMonth() As String
        Get
            Return Me.fertHerbInLastMonthField
        End Get
        Set
            Me.fertHerbInLastMonthField = value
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

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentRecommendationRecommendationEvaluation
    
    Private recommendationEvaluationCSBPBNSSoilField() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil
    
    Private recommendationEvaluationRALTEVIALimeField() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRALTEVIALime
    
    Private recommendationEvaluationAnalyteField() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationAnalyte
    
    Private recommendationEvaluationRyegrassNSLinkField() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRyegrassNSLink
    
    Private recommendationEvaluationIDField As Integer
    
    Private recommendationIDField As Integer
    
    Private labTestIDField As Integer
    
    Private labTestIDFieldSpecified As Boolean
    
    Private evaluationIDField As Integer
    
    Private evaluationIDFieldSpecified As Boolean
    
    Private paddockSectionIDField As Integer
    
    Private paddockSectionIDFieldSpecified As Boolean
    
    Private targetYieldField As Double
    
    Private cropIDField As Integer
    
    Private cropOtherField As String
    
    Private cropVarietyField As String
    
    Private sequenceField As Integer
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationEvaluationCSBPBNSSoil")>  _
    Public Property RecommendationEvaluationCSBPBNSSoil() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil()
        Get
            Return Me.recommendationEvaluationCSBPBNSSoilField
        End Get
        Set
            Me.recommendationEvaluationCSBPBNSSoilField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationEvaluationRALTEVIALime")>  _
    Public Property RecommendationEvaluationRALTEVIALime() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRALTEVIALime()
        Get
            Return Me.recommendationEvaluationRALTEVIALimeField
        End Get
        Set
            Me.recommendationEvaluationRALTEVIALimeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationEvaluationAnalyte")>  _
    Public Property RecommendationEvaluationAnalyte() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationAnalyte()
        Get
            Return Me.recommendationEvaluationAnalyteField
        End Get
        Set
            Me.recommendationEvaluationAnalyteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("RecommendationEvaluationRyegrassNSLink")>  _
    Public Property RecommendationEvaluationRyegrassNSLink() As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRyegrassNSLink()
        Get
            Return Me.recommendationEvaluationRyegrassNSLinkField
        End Get
        Set
            Me.recommendationEvaluationRyegrassNSLinkField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set
            Me.recommendationEvaluationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set
            Me.recommendationIDField = value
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
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LabTestIDSpecified() As Boolean
        Get
            Return Me.labTestIDFieldSpecified
        End Get
        Set
            Me.labTestIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EvaluationID() As Integer
        Get
            Return Me.evaluationIDField
        End Get
        Set
            Me.evaluationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property EvaluationIDSpecified() As Boolean
        Get
            Return Me.evaluationIDFieldSpecified
        End Get
        Set
            Me.evaluationIDFieldSpecified = value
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
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PaddockSectionIDSpecified() As Boolean
        Get
            Return Me.paddockSectionIDFieldSpecified
        End Get
        Set
            Me.paddockSectionIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TargetYield() As Double
        Get
            Return Me.targetYieldField
        End Get
        Set
            Me.targetYieldField = value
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
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set
            Me.sequenceField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil
    
    Private recommendationEvaluationIDField As Integer
    
    Private advPU0BacreCropIDField As Integer
    
    Private advPUm1BacreCropIDField As Integer
    
    Private advPUm2BacreCropIDField As Integer
    
    Private advPU0PastureGrazingUseIDField As Integer
    
    Private advPUm1PastureProductionField As Double
    
    Private advPUm2PastureProductionField As Double
    
    Private advPUm1LupinHIIDField As Integer
    
    Private advPUm2LupinHIIDField As Integer
    
    Private advPUm1PastureLegumePercentField As Double
    
    Private advPUm2PastureLegumePercentField As Double
    
    Private advPU0CropTargetYieldField As Double
    
    Private advPU0PastureLegumePercentField As Double
    
    Private advPUm1LupinYieldField As Double
    
    Private advPUm2LupinYieldField As Double
    
    Private advor_pastvField As Double
    
    Private evaluationModelParameterIDField As Integer
    
    Private nkgCostField As Double
    
    Private pkgCostField As Double
    
    Private kkgCostField As Double
    
    Private priceField As Double
    
    Private interestRateField As Double
    
    Private loanMonthsField As Double
    
    Private overheadCostsField As Double
    
    Private summerRainField As Boolean
    
    Private grainGradeIDField As Integer
    
    Private grainGradeIDFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set
            Me.recommendationEvaluationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPU0BacreCropID() As Integer
        Get
            Return Me.advPU0BacreCropIDField
        End Get
        Set
            Me.advPU0BacreCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm1BacreCropID() As Integer
        Get
            Return Me.advPUm1BacreCropIDField
        End Get
        Set
            Me.advPUm1BacreCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm2BacreCropID() As Integer
        Get
            Return Me.advPUm2BacreCropIDField
        End Get
        Set
            Me.advPUm2BacreCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPU0PastureGrazingUseID() As Integer
        Get
            Return Me.advPU0PastureGrazingUseIDField
        End Get
        Set
            Me.advPU0PastureGrazingUseIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm1PastureProduction() As Double
        Get
            Return Me.advPUm1PastureProductionField
        End Get
        Set
            Me.advPUm1PastureProductionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm2PastureProduction() As Double
        Get
            Return Me.advPUm2PastureProductionField
        End Get
        Set
            Me.advPUm2PastureProductionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm1LupinHIID() As Integer
        Get
            Return Me.advPUm1LupinHIIDField
        End Get
        Set
            Me.advPUm1LupinHIIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm2LupinHIID() As Integer
        Get
            Return Me.advPUm2LupinHIIDField
        End Get
        Set
            Me.advPUm2LupinHIIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm1PastureLegumePercent() As Double
        Get
            Return Me.advPUm1PastureLegumePercentField
        End Get
        Set
            Me.advPUm1PastureLegumePercentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm2PastureLegumePercent() As Double
        Get
            Return Me.advPUm2PastureLegumePercentField
        End Get
        Set
            Me.advPUm2PastureLegumePercentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPU0CropTargetYield() As Double
        Get
            Return Me.advPU0CropTargetYieldField
        End Get
        Set
            Me.advPU0CropTargetYieldField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPU0PastureLegumePercent() As Double
        Get
            Return Me.advPU0PastureLegumePercentField
        End Get
        Set
            Me.advPU0PastureLegumePercentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm1LupinYield() As Double
        Get
            Return Me.advPUm1LupinYieldField
        End Get
        Set
            Me.advPUm1LupinYieldField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advPUm2LupinYield() As Double
        Get
            Return Me.advPUm2LupinYieldField
        End Get
        Set
            Me.advPUm2LupinYieldField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property advor_pastv() As Double
        Get
            Return Me.advor_pastvField
        End Get
        Set
            Me.advor_pastvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EvaluationModelParameterID() As Integer
        Get
            Return Me.evaluationModelParameterIDField
        End Get
        Set
            Me.evaluationModelParameterIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property NkgCost() As Double
        Get
            Return Me.nkgCostField
        End Get
        Set
            Me.nkgCostField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PkgCost() As Double
        Get
            Return Me.pkgCostField
        End Get
        Set
            Me.pkgCostField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property KkgCost() As Double
        Get
            Return Me.kkgCostField
        End Get
        Set
            Me.kkgCostField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Price() As Double
        Get
            Return Me.priceField
        End Get
        Set
            Me.priceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property InterestRate() As Double
        Get
            Return Me.interestRateField
        End Get
        Set
            Me.interestRateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LoanMonths() As Double
        Get
            Return Me.loanMonthsField
        End Get
        Set
            Me.loanMonthsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property OverheadCosts() As Double
        Get
            Return Me.overheadCostsField
        End Get
        Set
            Me.overheadCostsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SummerRain() As Boolean
        Get
            Return Me.summerRainField
        End Get
        Set
            Me.summerRainField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrainGradeID() As Integer
        Get
            Return Me.grainGradeIDField
        End Get
        Set
            Me.grainGradeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GrainGradeIDSpecified() As Boolean
        Get
            Return Me.grainGradeIDFieldSpecified
        End Get
        Set
            Me.grainGradeIDFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRALTEVIALime
    
    Private recommendationEvaluationIDField As Integer
    
    Private pHDesiredField As Double
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set
            Me.recommendationEvaluationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property pHDesired() As Double
        Get
            Return Me.pHDesiredField
        End Get
        Set
            Me.pHDesiredField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationAnalyte
    
    Private recommendationEvaluationAnalyteIDField As Integer
    
    Private analyteIDField As Integer
    
    Private analyteSourceIDField As Integer
    
    Private evalModelIOModeIDField As Integer
    
    Private recommendationEvaluationIDField As Integer
    
    Private actualAnalyteStatusField As Integer
    
    Private actualAnalyteStatusFieldSpecified As Boolean
    
    Private analyteResultField As Double
    
    Private analyteResultFieldSpecified As Boolean
    
    Private actualApplyAmountField As Double
    
    Private actualApplyAmountFieldSpecified As Boolean
    
    Private actualCommentField As String
    
    Private adjustedAnalyteStatusField As Integer
    
    Private adjustedAnalyteStatusFieldSpecified As Boolean
    
    Private adjustedApplyAmountField As Double
    
    Private adjustedApplyAmountFieldSpecified As Boolean
    
    Private adjustedCommentField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationEvaluationAnalyteID() As Integer
        Get
            Return Me.recommendationEvaluationAnalyteIDField
        End Get
        Set
            Me.recommendationEvaluationAnalyteIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalyteID() As Integer
        Get
            Return Me.analyteIDField
        End Get
        Set
            Me.analyteIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalyteSourceID() As Integer
        Get
            Return Me.analyteSourceIDField
        End Get
        Set
            Me.analyteSourceIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property EvalModelIOModeID() As Integer
        Get
            Return Me.evalModelIOModeIDField
        End Get
        Set
            Me.evalModelIOModeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RecommendationEvaluationID() As Integer
        Get
            Return Me.recommendationEvaluationIDField
        End Get
        Set
            Me.recommendationEvaluationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ActualAnalyteStatus() As Integer
        Get
            Return Me.actualAnalyteStatusField
        End Get
        Set
            Me.actualAnalyteStatusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ActualAnalyteStatusSpecified() As Boolean
        Get
            Return Me.actualAnalyteStatusFieldSpecified
        End Get
        Set
            Me.actualAnalyteStatusFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalyteResult() As Double
        Get
            Return Me.analyteResultField
        End Get
        Set
            Me.analyteResultField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AnalyteResultSpecified() As Boolean
        Get
            Return Me.analyteResultFieldSpecified
        End Get
        Set
            Me.analyteResultFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ActualApplyAmount() As Double
        Get
            Return Me.actualApplyAmountField
        End Get
        Set
            Me.actualApplyAmountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ActualApplyAmountSpecified() As Boolean
        Get
            Return Me.actualApplyAmountFieldSpecified
        End Get
        Set
            Me.actualApplyAmountFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ActualComment() As String
        Get
            Return Me.actualCommentField
        End Get
        Set
            Me.actualCommentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdjustedAnalyteStatus() As Integer
        Get
            Return Me.adjustedAnalyteStatusField
        End Get
        Set
            Me.adjustedAnalyteStatusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AdjustedAnalyteStatusSpecified() As Boolean
        Get
            Return Me.adjustedAnalyteStatusFieldSpecified
        End Get
        Set
            Me.adjustedAnalyteStatusFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdjustedApplyAmount() As Double
        Get
            Return Me.adjustedApplyAmountField
        End Get
        Set
            Me.adjustedApplyAmountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property AdjustedApplyAmountSpecified() As Boolean
        Get
            Return Me.adjustedApplyAmountFieldSpecified
        End Get
        Set
            Me.adjustedApplyAmountFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AdjustedComment() As String
        Get
            Return Me.adjustedCommentField
        End Get
        Set
            Me.adjustedCommentField = value
        End Set
    End Property
End Class
