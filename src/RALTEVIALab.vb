''' <summary>
''' Three classes hold lab test details as flat XML attributes for XmlSerializer: soil sample
''' details, plant sample details, and single analyte results. Every member is a plain get and set
''' over a private field, and no class refers to another, so the code that builds or reads them
''' decides how they are grouped into a document. A value-type attribute that may be absent is
''' paired with an XmlIgnore'd Specified Boolean. XmlSerializer writes that attribute only when its
''' flag is True, and sets the flag to True when it finds the attribute on read. Callers must set
''' the value and its flag together, or the value is dropped from the output without any error.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentLabTestGroupLabTestLabTestRALTEVIASoil
    Inherits System.Object

    ''' <summary>
    ''' Written on every serialization because it has no Specified companion. A new instance exports
    ''' LabTestID="0", and reading XML without this attribute also leaves 0, so zero cannot be told
    ''' apart from absent.
    ''' </summary>
    Private labTestIDField As Integer

    ''' <summary>
    ''' Depth values default to 0.0 and count only when the matching Specified field is True.
    ''' Nothing here checks that From is not greater than To, so a pair such as 30 and 10 is kept
    ''' and exported as given.
    ''' </summary>
    Private sampleDepthFromField As Double

    ''' <summary>
    ''' The SampleDepthFrom setter never changes this flag, so assigning a depth alone leaves it
    ''' False and the depth is left out of the XML.
    ''' </summary>
    Private sampleDepthFromFieldSpecified As Boolean

    Private sampleDepthToField As Double

    Private sampleDepthToFieldSpecified As Boolean

    ''' <summary>
    ''' Integer codes are kept as raw numbers with no range or lookup check in this class, so any
    ''' Integer, negatives included, round-trips unchanged.
    ''' </summary>
    Private pU0PastureGrazingUseIDField As Integer

    Private pU0PastureGrazingUseIDFieldSpecified As Boolean

    ''' <summary>
    ''' String attributes need no Specified flag. Nothing leaves the attribute out, while any
    ''' non-Nothing string is written.
    ''' </summary>
    Private pU0PastureGrazingUseOtherField As String

    ''' <summary>
    ''' Doubles are written through XmlConvert in culture-invariant form, so 2.5 appears as "2.5"
    ''' even where the local decimal separator is a comma.
    ''' </summary>
    Private pU0PastureTargetYieldField As Double

    Private pU0PastureTargetYieldFieldSpecified As Boolean

    Private pU0PastureTargetDSEField As Double

    Private pU0PastureTargetDSEFieldSpecified As Boolean

    ''' <summary>
    ''' Percentages are stored as unbounded Doubles, so values such as 150 or -5 are accepted and
    ''' exported unchanged. Callers must enforce any 0 to 100 range.
    ''' </summary>
    Private pU0PastureLegumePercentField As Double

    Private pU0PastureLegumePercentFieldSpecified As Boolean

    ''' <summary>
    ''' The PUm1 group repeats the PU0 value-and-flag pattern. Each pair is independent, so a
    ''' document may carry PUm1LupinYield while leaving out PUm1BacreCropID.
    ''' </summary>
    Private pUm1BacreCropIDField As Integer

    Private pUm1BacreCropIDFieldSpecified As Boolean

    Private pUm1LupinYieldField As Double

    Private pUm1LupinYieldFieldSpecified As Boolean

    Private pUm1LupinHIIDField As Integer

    Private pUm1LupinHIIDFieldSpecified As Boolean

    Private pUm1PastureProductionField As Double

    Private pUm1PastureProductionFieldSpecified As Boolean

    Private pUm1PastureDSEField As Double

    Private pUm1PastureDSEFieldSpecified As Boolean

    Private pUm1PastureLegumePercentField As Double

    Private pUm1PastureLegumePercentFieldSpecified As Boolean

    ''' <summary>
    ''' The PUm2 fields mirror PUm1 one for one, each with its own flag, so filling one group never
    ''' marks the other as present.
    ''' </summary>
    Private pUm2BacreCropIDField As Integer

    Private pUm2BacreCropIDFieldSpecified As Boolean

    Private pUm2LupinYieldField As Double

    Private pUm2LupinYieldFieldSpecified As Boolean

    Private pUm2LupinHIIDField As Integer

    Private pUm2LupinHIIDFieldSpecified As Boolean

    Private pUm2PastureProductionField As Double

    Private pUm2PastureProductionFieldSpecified As Boolean

    Private pUm2PastureDSEField As Double

    Private pUm2PastureDSEFieldSpecified As Boolean

    Private pUm2PastureLegumePercentField As Double

    Private pUm2PastureLegumePercentFieldSpecified As Boolean

    ''' <summary>
    ''' Like the other percentages, it is not range-checked, and it is written only while
    ''' gravelPercentFieldSpecified is True.
    ''' </summary>
    Private gravelPercentField As Double

    Private gravelPercentFieldSpecified As Boolean

    Private ralteViaSoilTextureIDField As Integer

    Private ralteViaSoilTextureIDFieldSpecified As Boolean

    ''' <summary>
    ''' Like the other strings it has no flag, so Nothing is the only way to leave SoilColour out of
    ''' the XML.
    ''' </summary>
    Private soilColourField As String

    ''' <summary>
    ''' Every numeric field starts at 0, every flag at False and every string at Nothing, so a new
    ''' instance serializes to an element carrying only LabTestID="0".
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' XmlAttribute with no name argument makes the XML attribute name match the property name
    ''' exactly, so renaming a property changes the exported format.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestIDField = value
        End Set
    End Property

    ''' <summary>
    ''' On read, attribute text that does not parse as a Double makes XmlSerializer.Deserialize fail
    ''' with an InvalidOperationException instead of leaving the default.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleDepthFrom() As Double
        Get
            Return Me.sampleDepthFromField
        End Get
        Set(ByVal value As Double)
            Me.sampleDepthFromField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML. XmlSerializer pairs it with SampleDepthFrom only by
    ''' the Specified name suffix, so the two names must change together.
    ''' </summary>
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
    Public Property SampleDepthTo() As Double
        Get
            Return Me.sampleDepthToField
        End Get
        Set(ByVal value As Double)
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

    ''' <summary>
    ''' Worked case: PU0PastureGrazingUseID=4 with its flag True is written as
    ''' PU0PastureGrazingUseID="4". With the flag False the same 4 is held in memory but never
    ''' appears in the output.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureGrazingUseID() As Integer
        Get
            Return Me.pU0PastureGrazingUseIDField
        End Get
        Set(ByVal value As Integer)
            Me.pU0PastureGrazingUseIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0PastureGrazingUseIDSpecified() As Boolean
        Get
            Return Me.pU0PastureGrazingUseIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pU0PastureGrazingUseIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' May be filled whether or not PU0PastureGrazingUseID is specified. Nothing here ties the free
    ''' text to the coded value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureGrazingUseOther() As String
        Get
            Return Me.pU0PastureGrazingUseOtherField
        End Get
        Set(ByVal value As String)
            Me.pU0PastureGrazingUseOtherField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureTargetYield() As Double
        Get
            Return Me.pU0PastureTargetYieldField
        End Get
        Set(ByVal value As Double)
            Me.pU0PastureTargetYieldField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0PastureTargetYieldSpecified() As Boolean
        Get
            Return Me.pU0PastureTargetYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pU0PastureTargetYieldFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureTargetDSE() As Double
        Get
            Return Me.pU0PastureTargetDSEField
        End Get
        Set(ByVal value As Double)
            Me.pU0PastureTargetDSEField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0PastureTargetDSESpecified() As Boolean
        Get
            Return Me.pU0PastureTargetDSEFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pU0PastureTargetDSEFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureLegumePercent() As Double
        Get
            Return Me.pU0PastureLegumePercentField
        End Get
        Set(ByVal value As Double)
            Me.pU0PastureLegumePercentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0PastureLegumePercentSpecified() As Boolean
        Get
            Return Me.pU0PastureLegumePercentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pU0PastureLegumePercentFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Worked case: PUm1BacreCropID=7 with its flag True and PUm1LupinYield=3 with its flag False
    ''' writes only PUm1BacreCropID="7". Reading that back gives PUm1LupinYield 0 with its flag
    ''' False, so the 3 is lost.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1BacreCropID() As Integer
        Get
            Return Me.pUm1BacreCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1BacreCropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1BacreCropIDSpecified() As Boolean
        Get
            Return Me.pUm1BacreCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1BacreCropIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1LupinYield() As Double
        Get
            Return Me.pUm1LupinYieldField
        End Get
        Set(ByVal value As Double)
            Me.pUm1LupinYieldField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1LupinYieldSpecified() As Boolean
        Get
            Return Me.pUm1LupinYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1LupinYieldFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' An Integer attribute, unlike the Double yields beside it, so text with a fractional part
    ''' such as "2.5" fails to deserialize here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1LupinHIID() As Integer
        Get
            Return Me.pUm1LupinHIIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1LupinHIIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1LupinHIIDSpecified() As Boolean
        Get
            Return Me.pUm1LupinHIIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1LupinHIIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1PastureProduction() As Double
        Get
            Return Me.pUm1PastureProductionField
        End Get
        Set(ByVal value As Double)
            Me.pUm1PastureProductionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1PastureProductionSpecified() As Boolean
        Get
            Return Me.pUm1PastureProductionFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1PastureProductionFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1PastureDSE() As Double
        Get
            Return Me.pUm1PastureDSEField
        End Get
        Set(ByVal value As Double)
            Me.pUm1PastureDSEField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1PastureDSESpecified() As Boolean
        Get
            Return Me.pUm1PastureDSEFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1PastureDSEFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1PastureLegumePercent() As Double
        Get
            Return Me.pUm1PastureLegumePercentField
        End Get
        Set(ByVal value As Double)
            Me.pUm1PastureLegumePercentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1PastureLegumePercentSpecified() As Boolean
        Get
            Return Me.pUm1PastureLegumePercentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1PastureLegumePercentFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same shape as PUm1BacreCropID. Setting PUm2 values never touches any PUm1 flag, and the
    ''' reverse holds too.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2BacreCropID() As Integer
        Get
            Return Me.pUm2BacreCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2BacreCropIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2BacreCropIDSpecified() As Boolean
        Get
            Return Me.pUm2BacreCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2BacreCropIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2LupinYield() As Double
        Get
            Return Me.pUm2LupinYieldField
        End Get
        Set(ByVal value As Double)
            Me.pUm2LupinYieldField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2LupinYieldSpecified() As Boolean
        Get
            Return Me.pUm2LupinYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2LupinYieldFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2LupinHIID() As Integer
        Get
            Return Me.pUm2LupinHIIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2LupinHIIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2LupinHIIDSpecified() As Boolean
        Get
            Return Me.pUm2LupinHIIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2LupinHIIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2PastureProduction() As Double
        Get
            Return Me.pUm2PastureProductionField
        End Get
        Set(ByVal value As Double)
            Me.pUm2PastureProductionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2PastureProductionSpecified() As Boolean
        Get
            Return Me.pUm2PastureProductionFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2PastureProductionFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2PastureDSE() As Double
        Get
            Return Me.pUm2PastureDSEField
        End Get
        Set(ByVal value As Double)
            Me.pUm2PastureDSEField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2PastureDSESpecified() As Boolean
        Get
            Return Me.pUm2PastureDSEFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2PastureDSEFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2PastureLegumePercent() As Double
        Get
            Return Me.pUm2PastureLegumePercentField
        End Get
        Set(ByVal value As Double)
            Me.pUm2PastureLegumePercentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2PastureLegumePercentSpecified() As Boolean
        Get
            Return Me.pUm2PastureLegumePercentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2PastureLegumePercentFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A stored value of 0 with GravelPercentSpecified True is written as GravelPercent="0", which
    ''' separates a measured zero from a missing value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GravelPercent() As Double
        Get
            Return Me.gravelPercentField
        End Get
        Set(ByVal value As Double)
            Me.gravelPercentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GravelPercentSpecified() As Boolean
        Get
            Return Me.gravelPercentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.gravelPercentFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The exported name follows the property casing, RALTEVIA, not the field's.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RALTEVIASoilTextureID() As Integer
        Get
            Return Me.ralteViaSoilTextureIDField
        End Get
        Set(ByVal value As Integer)
            Me.ralteViaSoilTextureIDField = value
        End Set
    End Property

    ''' <summary>
    ''' The flag must keep the property's casing, RALTEVIASoilTextureIDSpecified, because
    ''' XmlSerializer finds it by member name plus Specified. The field's casing plays no part.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RALTEVIASoilTextureIDSpecified() As Boolean
        Get
            Return Me.ralteViaSoilTextureIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ralteViaSoilTextureIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Exported as given, with no check against a fixed list of colours.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SoilColour() As String
        Get
            Return Me.soilColourField
        End Get
        Set(ByVal value As String)
            Me.soilColourField = value
        End Set
    End Property
End Class

''' <summary>
''' Plant-sample counterpart of the soil class, using the same value-plus-Specified pattern. It adds
''' Date attributes, free-text companions to coded IDs, and one Boolean with no flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentLabTestGroupLabTestLabTestRALTEVIAPlant
    Inherits System.Object

    ''' <summary>
    ''' Always written, as in the soil class, because it has no Specified flag.
    ''' </summary>
    Private labTestIDField As Integer

    ''' <summary>
    ''' Weight is a Double and count an Integer, each with its own flag, so either may be exported
    ''' without the other.
    ''' </summary>
    Private plantWeightField As Double

    Private plantWeightFieldSpecified As Boolean

    Private plantCountField As Integer

    Private plantCountFieldSpecified As Boolean

    ''' <summary>
    ''' Dates are written as xs:dateTime text that includes a time part, and local-kind values also
    ''' carry a UTC offset. The default Date value is never written while the flag stays False.
    ''' </summary>
    Private plantingDateField As Date

    Private plantingDateFieldSpecified As Boolean

    ''' <summary>
    ''' Nothing relates EmergenceDate to PlantingDate, EmergenceDay or EmergenceDaySince. Each is
    ''' stored and exported on its own, so inconsistent combinations pass through unchanged.
    ''' </summary>
    Private emergenceDateField As Date

    Private emergenceDateFieldSpecified As Boolean

    ''' <summary>
    ''' A day count kept as a plain Integer. Nothing derives it from the dates above or recomputes
    ''' it when they change.
    ''' </summary>
    Private emergenceDayField As Integer

    Private emergenceDayFieldSpecified As Boolean

    Private emergenceDaySinceField As Integer

    Private emergenceDaySinceFieldSpecified As Boolean

    ''' <summary>
    ''' A coded ID with a separate free-text field, BacrePlantPartOther. The class requires neither,
    ''' so both, either or none may appear.
    ''' </summary>
    Private ralteViaBacrePlantPartIDField As Integer

    Private ralteViaBacrePlantPartIDFieldSpecified As Boolean

    Private bacrePlantPartOtherField As String

    ''' <summary>
    ''' The Horti part pair works like the Bacre pair and is independent of it. Both coded IDs may
    ''' be specified at once.
    ''' </summary>
    Private ralteViaHortiPlantPartIDField As Integer

    Private ralteViaHortiPlantPartIDFieldSpecified As Boolean

    Private hortiPlantPartOtherField As String

    ''' <summary>
    ''' The growth stage ID and GrowthStageOther follow the same code-plus-text pattern. The text is
    ''' written whenever it is not Nothing, whatever the ID flag says.
    ''' </summary>
    Private ralteViaPlantGrowthStageIDField As Integer

    Private ralteViaPlantGrowthStageIDFieldSpecified As Boolean

    Private growthStageOtherField As String

    ''' <summary>
    ''' Comparative and soil-type IDs are unchecked Integers, written only while their own flags are
    ''' True.
    ''' </summary>
    Private ralteViaPlantGrowthComparativeIDField As Integer

    Private ralteViaPlantGrowthComparativeIDFieldSpecified As Boolean

    Private ralteViaPlantSoilTypeIDField As Integer

    Private ralteViaPlantSoilTypeIDFieldSpecified As Boolean

    ''' <summary>
    ''' Has no Specified flag, so it is always written as "true" or "false". Reading XML without
    ''' this attribute also yields False, so absent and false cannot be told apart.
    ''' </summary>
    Private gravelPresentField As Boolean

    ''' <summary>
    ''' A new instance serializes to LabTestID="0" and GravelPresent="false" and nothing else.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PlantWeight() As Double
        Get
            Return Me.plantWeightField
        End Get
        Set(ByVal value As Double)
            Me.plantWeightField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PlantWeightSpecified() As Boolean
        Get
            Return Me.plantWeightFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.plantWeightFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PlantCount() As Integer
        Get
            Return Me.plantCountField
        End Get
        Set(ByVal value As Integer)
            Me.plantCountField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PlantCountSpecified() As Boolean
        Get
            Return Me.plantCountFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.plantCountFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' On read, the text is parsed as xs:dateTime. A value that does not parse makes Deserialize
    ''' throw instead of leaving the default.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PlantingDate() As Date
        Get
            Return Me.plantingDateField
        End Get
        Set(ByVal value As Date)
            Me.plantingDateField = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set to True by callers after assigning PlantingDate, otherwise the date is silently
    ''' omitted.
    ''' </summary>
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
    Public Property EmergenceDate() As Date
        Get
            Return Me.emergenceDateField
        End Get
        Set(ByVal value As Date)
            Me.emergenceDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmergenceDateSpecified() As Boolean
        Get
            Return Me.emergenceDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emergenceDateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Worked case: EmergenceDay=12 with EmergenceDaySpecified True writes EmergenceDay="12".
    ''' EmergenceDaySince stays absent unless its own flag is also set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property EmergenceDay() As Integer
        Get
            Return Me.emergenceDayField
        End Get
        Set(ByVal value As Integer)
            Me.emergenceDayField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmergenceDaySpecified() As Boolean
        Get
            Return Me.emergenceDayFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emergenceDayFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property EmergenceDaySince() As Integer
        Get
            Return Me.emergenceDaySinceField
        End Get
        Set(ByVal value As Integer)
            Me.emergenceDaySinceField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmergenceDaySinceSpecified() As Boolean
        Get
            Return Me.emergenceDaySinceFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emergenceDaySinceFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RALTEVIABacrePlantPartID() As Integer
        Get
            Return Me.ralteViaBacrePlantPartIDField
        End Get
        Set(ByVal value As Integer)
            Me.ralteViaBacrePlantPartIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RALTEVIABacrePlantPartIDSpecified() As Boolean
        Get
            Return Me.ralteViaBacrePlantPartIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ralteViaBacrePlantPartIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing is left out of the XML. Any other string is written even when
    ''' RALTEVIABacrePlantPartIDSpecified is False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BacrePlantPartOther() As String
        Get
            Return Me.bacrePlantPartOtherField
        End Get
        Set(ByVal value As String)
            Me.bacrePlantPartOtherField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RALTEVIAHortiPlantPartID() As Integer
        Get
            Return Me.ralteViaHortiPlantPartIDField
        End Get
        Set(ByVal value As Integer)
            Me.ralteViaHortiPlantPartIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RALTEVIAHortiPlantPartIDSpecified() As Boolean
        Get
            Return Me.ralteViaHortiPlantPartIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ralteViaHortiPlantPartIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property HortiPlantPartOther() As String
        Get
            Return Me.hortiPlantPartOtherField
        End Get
        Set(ByVal value As String)
            Me.hortiPlantPartOtherField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RALTEVIAPlantGrowthStageID() As Integer
        Get
            Return Me.ralteViaPlantGrowthStageIDField
        End Get
        Set(ByVal value As Integer)
            Me.ralteViaPlantGrowthStageIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RALTEVIAPlantGrowthStageIDSpecified() As Boolean
        Get
            Return Me.ralteViaPlantGrowthStageIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ralteViaPlantGrowthStageIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowthStageOther() As String
        Get
            Return Me.growthStageOtherField
        End Get
        Set(ByVal value As String)
            Me.growthStageOtherField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RALTEVIAPlantGrowthComparativeID() As Integer
        Get
            Return Me.ralteViaPlantGrowthComparativeIDField
        End Get
        Set(ByVal value As Integer)
            Me.ralteViaPlantGrowthComparativeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RALTEVIAPlantGrowthComparativeIDSpecified() As Boolean
        Get
            Return Me.ralteViaPlantGrowthComparativeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ralteViaPlantGrowthComparativeIDFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RALTEVIAPlantSoilTypeID() As Integer
        Get
            Return Me.ralteViaPlantSoilTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.ralteViaPlantSoilTypeIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RALTEVIAPlantSoilTypeIDSpecified() As Boolean
        Get
            Return Me.ralteViaPlantSoilTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ralteViaPlantSoilTypeIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' On read, XmlConvert accepts "true", "false", "1" and "0". On write only "true" or "false" is
    ''' produced.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GravelPresent() As Boolean
        Get
            Return Me.gravelPresentField
        End Get
        Set(ByVal value As Boolean)
            Me.gravelPresentField = value
        End Set
    End Property
End Class

''' <summary>
''' One analyte result: three Integer identifiers that are always written, plus a result that may be
''' text, a number, or both.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class ExportDocumentLabTestGroupLabTestLabTestAnalyte
    Inherits System.Object

    ''' <summary>
    ''' None of the three IDs has a Specified flag, so a new instance exports LabTestAnalyteID,
    ''' LabTestID and AnalyteID all as "0".
    ''' </summary>
    Private labTestAnalyteIDField As Integer

    Private labTestIDField As Integer

    Private analyteIDField As Integer

    ''' <summary>
    ''' ResultText and ResultValue are independent. Nothing here keeps them in agreement or requires
    ''' either, so a row may carry text with no numeric value.
    ''' </summary>
    Private resultTextField As String

    ''' <summary>
    ''' A ResultValue of 0 is exported only when ResultValueSpecified is True, so a measured zero
    ''' stays distinct from a missing number.
    ''' </summary>
    Private resultValueField As Double

    Private resultValueFieldSpecified As Boolean

    ''' <summary>
    ''' Leaves all IDs at 0, ResultText as Nothing and ResultValueSpecified False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestAnalyteID() As Integer
        Get
            Return Me.labTestAnalyteIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestAnalyteIDField = value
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

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AnalyteID() As Integer
        Get
            Return Me.analyteIDField
        End Get
        Set(ByVal value As Integer)
            Me.analyteIDField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ResultText() As String
        Get
            Return Me.resultTextField
        End Get
        Set(ByVal value As String)
            Me.resultTextField = value
        End Set
    End Property

    ''' <summary>
    ''' Special Doubles go through XmlConvert, so NaN is written as "NaN" and positive infinity as
    ''' "INF". Both read back to the same values.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ResultValue() As Double
        Get
            Return Me.resultValueField
        End Get
        Set(ByVal value As Double)
            Me.resultValueField = value
        End Set
    End Property

    ''' <summary>
    ''' Deserialization sets this to True whenever a ResultValue attribute is present, even one
    ''' reading "0".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ResultValueSpecified() As Boolean
        Get
            Return Me.resultValueFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.resultValueFieldSpecified = value
        End Set
    End Property
End Class
