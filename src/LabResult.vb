'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class LabResultLabTestGroupLabTestLabTestRALTEVIA

    ''' <summary>
    ''' A Date cannot be null, so an instance whose AnalysisDate was never assigned holds
    ''' Date.MinValue. With no companion Specified flag, that default is still written as the
    ''' attribute value on every serialization.
    ''' </summary>
    Private analysisDateField As Date

    ''' <summary>
    ''' This field also has no Specified companion, so ReceivedDate is always emitted. It carries
    ''' the minimum date whenever a caller forgets to set it.
    ''' </summary>
    Private receivedDateField As Date

    ''' <summary>
    ''' The field is kept as a String even though the attribute is declared positiveInteger, so this
    ''' class never parses the number or checks its range. A null reference makes XmlSerializer
    ''' leave the attribute out entirely.
    ''' </summary>
    Private batchYearField As String

    ''' <summary>
    ''' This is a plain string attribute that accepts any text. When the value is null, no BatchName
    ''' attribute appears in the output.
    ''' </summary>
    Private batchNameField As String

    ''' <summary>
    ''' Text such as "007" is stored exactly as given. Nothing in this class trims leading zeros or
    ''' rejects "0", even though positiveInteger excludes zero.
    ''' </summary>
    Private batchSeqField As String

    ''' <summary>
    ''' SampleType and SampleTypeOther are independent attributes. Nothing in this class sets,
    ''' clears or checks one based on the other.
    ''' </summary>
    Private sampleTypeField As String

    Private sampleTypeOtherField As String

    ''' <summary>
    ''' This field follows the same coded-value-plus-free-text pairing as SampleType, with
    ''' BacreHortiTypeOther as its separate text partner.
    ''' </summary>
    Private bacreHortiTypeField As String

    Private bacreHortiTypeOtherField As String

    ''' <summary>
    ''' Zone is a positiveInteger-typed attribute held as text. Callers needing a number must parse
    ''' it and handle null or non-numeric content themselves.
    ''' </summary>
    Private zoneField As String

    ''' <summary>
    ''' The barcode is an untyped string, so any characters pass through unchanged in both
    ''' directions.
    ''' </summary>
    Private barcodeField As String

    ''' <summary>
    ''' The PU0 and PU1 groups repeat the same four members: Bacre crop, its Other text, Horti crop
    ''' and its Other text. Each is a separate attribute, so filling one group leaves the other's
    ''' fields null and absent from the XML.
    ''' </summary>
    Private pU0BacreCropField As String

    Private pU0BacreCropOtherField As String

    Private pU0HortiCropField As String

    Private pU0HortiCropOtherField As String

    ''' <summary>
    ''' The PU1 block mirrors the PU0 block member for member, with its own backing fields. Writing
    ''' one block never copies values into the other.
    ''' </summary>
    Private pU1BacreCropField As String

    Private pU1BacreCropOtherField As String

    Private pU1HortiCropField As String

    Private pU1HortiCropOtherField As String

    ''' <summary>
    ''' PU0CropVariety is free text. Unlike the crop codes beside it, it has no positiveInteger
    ''' DataType.
    ''' </summary>
    Private pU0CropVarietyField As String

    ''' <summary>
    ''' A Single cannot be null, so a missing attribute and a real 0 would look identical. The flag
    ''' declared next is what records whether a value was actually present.
    ''' </summary>
    Private pU0CropTargetYieldField As Single

    ''' <summary>
    ''' XmlSerializer looks for a Boolean member named after the property plus "Specified". It
    ''' writes PU0CropTargetYield only when this flag is True, and sets the flag True when the
    ''' attribute is read from input.
    ''' </summary>
    Private pU0CropTargetYieldFieldSpecified As Boolean

    ''' <summary>
    ''' The target quality is stored as plain text with no numeric type, so it is not tied to the
    ''' yield's Specified mechanism.
    ''' </summary>
    Private pU0CropTargetQualityField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property AnalysisDate() As Date
        Get
            ' Because the attribute uses DataType date, only the calendar day is written. A value
            ' with a time of 14:30 reads back as midnight of the same day, so compare only the
            ' date part after a round trip.
            Return Me.analysisDateField
        End Get
        Set(ByVal value As Date)
            Me.analysisDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property ReceivedDate() As Date
        Get
            Return Me.receivedDateField
        End Get
        Set(ByVal value As Date)
            Me.receivedDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property BatchYear() As String
        Get
            ' This returns the stored text exactly as it is. A value read from XML is whatever the
            ' document held for BatchYear, or Nothing if the attribute was absent.
            Return Me.batchYearField
        End Get
        Set(ByVal value As String)
            Me.batchYearField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BatchName() As String
        Get
            Return Me.batchNameField
        End Get
        Set(ByVal value As String)
            Me.batchNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property BatchSeq() As String
        Get
            Return Me.batchSeqField
        End Get
        Set(ByVal value As String)
            Me.batchSeqField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleType() As String
        Get
            Return Me.sampleTypeField
        End Get
        Set(ByVal value As String)
            Me.sampleTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleTypeOther() As String
        Get
            Return Me.sampleTypeOtherField
        End Get
        Set(ByVal value As String)
            Me.sampleTypeOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BacreHortiType() As String
        Get
            Return Me.bacreHortiTypeField
        End Get
        Set(ByVal value As String)
            Me.bacreHortiTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BacreHortiTypeOther() As String
        Get
            Return Me.bacreHortiTypeOtherField
        End Get
        Set(ByVal value As String)
            Me.bacreHortiTypeOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property Zone() As String
        Get
            ' The property name doubles as the XML attribute name, because the XmlAttribute here
            ' gives no explicit name. Renaming the property therefore renames the attribute in
            ' every document written or read.
            Return Me.zoneField
        End Get
        Set(ByVal value As String)
            Me.zoneField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Barcode() As String
        Get
            ' The barcode is returned as stored, with no trimming or case change applied.
            Return Me.barcodeField
        End Get
        Set(ByVal value As String)
            Me.barcodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PU0BacreCrop() As String
        Get
            Return Me.pU0BacreCropField
        End Get
        Set(ByVal value As String)
            Me.pU0BacreCropField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0BacreCropOther() As String
        Get
            Return Me.pU0BacreCropOtherField
        End Get
        Set(ByVal value As String)
            Me.pU0BacreCropOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PU0HortiCrop() As String
        Get
            Return Me.pU0HortiCropField
        End Get
        Set(ByVal value As String)
            Me.pU0HortiCropField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0HortiCropOther() As String
        Get
            Return Me.pU0HortiCropOtherField
        End Get
        Set(ByVal value As String)
            Me.pU0HortiCropOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PU1BacreCrop() As String
        Get
            Return Me.pU1BacreCropField
        End Get
        Set(ByVal value As String)
            Me.pU1BacreCropField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU1BacreCropOther() As String
        Get
            Return Me.pU1BacreCropOtherField
        End Get
        Set(ByVal value As String)
            Me.pU1BacreCropOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PU1HortiCrop() As String
        Get
            Return Me.pU1HortiCropField
        End Get
        Set(ByVal value As String)
            Me.pU1HortiCropField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU1HortiCropOther() As String
        Get
            Return Me.pU1HortiCropOtherField
        End Get
        Set(ByVal value As String)
            Me.pU1HortiCropOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0CropVariety() As String
        Get
            Return Me.pU0CropVarietyField
        End Get
        Set(ByVal value As String)
            Me.pU0CropVarietyField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0CropTargetYield() As Single
        Get
            ' This returns 0 when the attribute was absent from the input. Check
            ' PU0CropTargetYieldSpecified before treating 0 as a measured value.
            Return Me.pU0CropTargetYieldField
        End Get
        Set(ByVal value As Single)
            ' Assigning here does not touch the Specified flag. For example, setting 3.2 while
            ' PU0CropTargetYieldSpecified stays False writes no attribute at all, and a reader of
            ' that output gets 0.
            Me.pU0CropTargetYieldField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0CropTargetYieldSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML itself. Its only effect on serialization is
            ' deciding whether PU0CropTargetYield gets written.
            Return Me.pU0CropTargetYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting False after a value was read drops the attribute on the next serialization.
            ' The stored Single is still kept in memory.
            Me.pU0CropTargetYieldFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0CropTargetQuality() As String
        Get
            ' A null value here omits the attribute. An empty string writes it with an empty
            ' value, so the two cases round-trip differently.
            Return Me.pU0CropTargetQualityField
        End Get
        Set(ByVal value As String)
            Me.pU0CropTargetQualityField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class LabResultLabTestGroupLabTestLabTestRALTEVIASoil

    ''' <summary>
    ''' This field shows why the flag pattern matters for a Single. A sample taken from the surface
    ''' has depth 0. With SampleDepthFromSpecified True the XML carries SampleDepthFrom="0"; with it
    ''' False the attribute vanishes and a reader sees the same 0 with no flag.
    ''' </summary>
    Private sampleDepthFromField As Single

    ''' <summary>
    ''' This is set True by XmlSerializer only when a SampleDepthFrom attribute is present in the
    ''' input.
    ''' </summary>
    Private sampleDepthFromFieldSpecified As Boolean

    ''' <summary>
    ''' Nothing in this class checks that the lower depth is greater than or equal to the upper one.
    ''' Both values are stored and written as given.
    ''' </summary>
    Private sampleDepthToField As Single

    Private sampleDepthToFieldSpecified As Boolean

    ''' <summary>
    ''' The grazing use is a positiveInteger-typed code held as a string. Its free-text partner is
    ''' PU0PastureGrazingUseOther.
    ''' </summary>
    Private pU0PastureGrazingUseField As String

    Private pU0PastureGrazingUseOtherField As String

    ''' <summary>
    ''' PU0PastureTargetYield uses the Single-plus-Specified-flag pattern. Both fields must be set
    ''' together for the value to reach the XML.
    ''' </summary>
    Private pU0PastureTargetYieldField As Single

    Private pU0PastureTargetYieldFieldSpecified As Boolean

    ''' <summary>
    ''' PU0PastureTargetDSE is handled the same way as the target yield, with its own independent
    ''' flag, so either value can be present without the other.
    ''' </summary>
    Private pU0PastureTargetDSEField As Single

    Private pU0PastureTargetDSEFieldSpecified As Boolean

    ''' <summary>
    ''' Despite the name, the value is a positiveInteger-typed string. Nothing in this class limits
    ''' it to a 0 to 100 range.
    ''' </summary>
    Private pU0PastureLegumePercentField As String

    ''' <summary>
    ''' The PUm1 and PUm2 blocks mirror each other member for member. Each has its own backing
    ''' fields and Specified flags, so they serialize independently.
    ''' </summary>
    Private pUm1BacreCropField As String

    ''' <summary>
    ''' The lupin yield has its own flag. Leaving PUm1LupinYieldSpecified False keeps the attribute
    ''' out even if a nonzero yield was assigned.
    ''' </summary>
    Private pUm1LupinYieldField As Single

    Private pUm1LupinYieldFieldSpecified As Boolean

    ''' <summary>
    ''' PUm1LupinHI is a positiveInteger-typed attribute stored as text rather than a number, unlike
    ''' the Single lupin yield beside it.
    ''' </summary>
    Private pUm1LupinHIField As String

    ''' <summary>
    ''' PUm1PastureProduction is a Single whose presence in the XML depends only on
    ''' PUm1PastureProductionSpecified.
    ''' </summary>
    Private pUm1PastureProductionField As Single

    Private pUm1PastureProductionFieldSpecified As Boolean

    Private pUm1PastureDSEField As Single

    Private pUm1PastureDSEFieldSpecified As Boolean

    ''' <summary>
    ''' PUm1PastureLegumePercent is held as text, matching the other legume percentages in this
    ''' class.
    ''' </summary>
    Private pUm1PastureLegumePercentField As String

    ''' <summary>
    ''' PUm2BacreCrop starts the PUm2 block, which has the same shape as the PUm1 block above.
    ''' </summary>
    Private pUm2BacreCropField As String

    ''' <summary>
    ''' PUm2LupinYield follows the same flag rule as PUm1LupinYield, but with separate storage.
    ''' </summary>
    Private pUm2LupinYieldField As Single

    Private pUm2LupinYieldFieldSpecified As Boolean

    Private pUm2LupinHIField As String

    Private pUm2PastureProductionField As Single

    Private pUm2PastureProductionFieldSpecified As Boolean

    Private pUm2PastureDSEField As Single

    Private pUm2PastureDSEFieldSpecified As Boolean

    ''' <summary>
    ''' PUm2PastureLegumePercent is a positiveInteger-typed string, like the PUm1 and PU0 legume
    ''' fields.
    ''' </summary>
    Private pUm2PastureLegumePercentField As String

    ''' <summary>
    ''' Unlike the legume percentages, this string carries no positiveInteger DataType. It maps to a
    ''' plain string attribute, and any text is accepted.
    ''' </summary>
    Private gravelPercentField As String

    ''' <summary>
    ''' The soil texture is numeric here rather than a code string. It is written only when
    ''' SoilTextureSpecified is True.
    ''' </summary>
    Private soilTextureField As Single

    Private soilTextureFieldSpecified As Boolean

    ''' <summary>
    ''' The soil colour is free text. Null leaves the attribute out.
    ''' </summary>
    Private soilColourField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleDepthFrom() As Single
        Get
            ' XmlSerializer formats a Single with invariant culture, so 2.5 is written as "2.5"
            ' even where the local decimal separator is a comma. Input must use the same form.
            Return Me.sampleDepthFromField
        End Get
        Set(ByVal value As Single)
            Me.sampleDepthFromField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SampleDepthFromSpecified() As Boolean
        Get
            Return Me.sampleDepthFromFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Clear this flag to suppress SampleDepthFrom on output without resetting the stored
            ' depth.
            Me.sampleDepthFromFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleDepthTo() As Single
        Get
            Return Me.sampleDepthToField
        End Get
        Set(ByVal value As Single)
            ' Assigning a depth here has no effect on output until SampleDepthToSpecified is also
            ' set True.
            Me.sampleDepthToField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SampleDepthToSpecified() As Boolean
        Get
            Return Me.sampleDepthToFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleDepthToFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PU0PastureGrazingUse() As String
        Get
            Return Me.pU0PastureGrazingUseField
        End Get
        Set(ByVal value As String)
            Me.pU0PastureGrazingUseField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureGrazingUseOther() As String
        Get
            Return Me.pU0PastureGrazingUseOtherField
        End Get
        Set(ByVal value As String)
            Me.pU0PastureGrazingUseOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureTargetYield() As Single
        Get
            ' This returns 0 for an absent attribute. Pair it with PU0PastureTargetYieldSpecified
            ' to tell a missing value from a real zero.
            Return Me.pU0PastureTargetYieldField
        End Get
        Set(ByVal value As Single)
            Me.pU0PastureTargetYieldField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0PastureTargetYieldSpecified() As Boolean
        Get
            Return Me.pU0PastureTargetYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pU0PastureTargetYieldFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0PastureTargetDSE() As Single
        Get
            Return Me.pU0PastureTargetDSEField
        End Get
        Set(ByVal value As Single)
            Me.pU0PastureTargetDSEField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0PastureTargetDSESpecified() As Boolean
        Get
            Return Me.pU0PastureTargetDSEFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pU0PastureTargetDSEFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PU0PastureLegumePercent() As String
        Get
            Return Me.pU0PastureLegumePercentField
        End Get
        Set(ByVal value As String)
            Me.pU0PastureLegumePercentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PUm1BacreCrop() As String
        Get
            Return Me.pUm1BacreCropField
        End Get
        Set(ByVal value As String)
            Me.pUm1BacreCropField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1LupinYield() As Single
        Get
            ' This returns the PUm1 lupin yield as a Single. It is meaningful only when
            ' PUm1LupinYieldSpecified is True.
            Return Me.pUm1LupinYieldField
        End Get
        Set(ByVal value As Single)
            Me.pUm1LupinYieldField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1LupinYieldSpecified() As Boolean
        Get
            Return Me.pUm1LupinYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1LupinYieldFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PUm1LupinHI() As String
        Get
            Return Me.pUm1LupinHIField
        End Get
        Set(ByVal value As String)
            Me.pUm1LupinHIField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1PastureProduction() As Single
        Get
            Return Me.pUm1PastureProductionField
        End Get
        Set(ByVal value As Single)
            Me.pUm1PastureProductionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1PastureProductionSpecified() As Boolean
        Get
            Return Me.pUm1PastureProductionFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting this flag True with an unassigned production value writes
            ' PUm1PastureProduction="0".
            Me.pUm1PastureProductionFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm1PastureDSE() As Single
        Get
            Return Me.pUm1PastureDSEField
        End Get
        Set(ByVal value As Single)
            Me.pUm1PastureDSEField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm1PastureDSESpecified() As Boolean
        Get
            Return Me.pUm1PastureDSEFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1PastureDSEFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PUm1PastureLegumePercent() As String
        Get
            Return Me.pUm1PastureLegumePercentField
        End Get
        Set(ByVal value As String)
            Me.pUm1PastureLegumePercentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PUm2BacreCrop() As String
        Get
            Return Me.pUm2BacreCropField
        End Get
        Set(ByVal value As String)
            Me.pUm2BacreCropField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2LupinYield() As Single
        Get
            Return Me.pUm2LupinYieldField
        End Get
        Set(ByVal value As Single)
            Me.pUm2LupinYieldField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2LupinYieldSpecified() As Boolean
        Get
            Return Me.pUm2LupinYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2LupinYieldFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PUm2LupinHI() As String
        Get
            Return Me.pUm2LupinHIField
        End Get
        Set(ByVal value As String)
            Me.pUm2LupinHIField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2PastureProduction() As Single
        Get
            ' This returns the PUm2 pasture production figure. It depends on
            ' PUm2PastureProductionSpecified in the same way as its PUm1 counterpart.
            Return Me.pUm2PastureProductionField
        End Get
        Set(ByVal value As Single)
            Me.pUm2PastureProductionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2PastureProductionSpecified() As Boolean
        Get
            Return Me.pUm2PastureProductionFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2PastureProductionFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PUm2PastureDSE() As Single
        Get
            Return Me.pUm2PastureDSEField
        End Get
        Set(ByVal value As Single)
            Me.pUm2PastureDSEField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PUm2PastureDSESpecified() As Boolean
        Get
            Return Me.pUm2PastureDSEFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2PastureDSEFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PUm2PastureLegumePercent() As String
        Get
            Return Me.pUm2PastureLegumePercentField
        End Get
        Set(ByVal value As String)
            Me.pUm2PastureLegumePercentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GravelPercent() As String
        Get
            Return Me.gravelPercentField
        End Get
        Set(ByVal value As String)
            Me.gravelPercentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SoilTexture() As Single
        Get
            ' This returns the stored texture. After deserialization it is 0 when the input had no
            ' SoilTexture attribute.
            Return Me.soilTextureField
        End Get
        Set(ByVal value As Single)
            Me.soilTextureField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SoilTextureSpecified() As Boolean
        Get
            Return Me.soilTextureFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Only this flag decides whether SoilTexture appears in the written XML.
            Me.soilTextureFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class LabResultLabTestGroupLabTestLabTestRALTEVIAPlant

    ''' <summary>
    ''' PlantWeight uses the Single-plus-flag pattern. It is emitted only when PlantWeightSpecified
    ''' is True.
    ''' </summary>
    Private plantWeightField As Single

    Private plantWeightFieldSpecified As Boolean

    ''' <summary>
    ''' The plant count is a positiveInteger-typed attribute kept as a string, so counting or
    ''' arithmetic needs an explicit parse.
    ''' </summary>
    Private plantCountField As String

    ''' <summary>
    ''' Unlike AnalysisDate in the first class, this Date has a Specified partner. An unknown
    ''' planting date can therefore be left out instead of being written as the minimum date.
    ''' </summary>
    Private plantingDateField As Date

    Private plantingDateFieldSpecified As Boolean

    ''' <summary>
    ''' EmergenceDate also has its own flag, independent of the planting date's. Either date can be
    ''' present alone.
    ''' </summary>
    Private emergenceDateField As Date

    Private emergenceDateFieldSpecified As Boolean

    ''' <summary>
    ''' EmergenceDay and EmergenceDaySince are stored beside EmergenceDate as independent strings.
    ''' Nothing in this class computes one from the others.
    ''' </summary>
    Private emergenceDayField As String

    Private emergenceDaySinceField As String

    ''' <summary>
    ''' The Bacre and Horti plant-part fields each come with an Other text partner. The class does
    ''' not require that only one of them be filled.
    ''' </summary>
    Private bacrePlantPartField As String

    Private bacrePlantPartOtherField As String

    Private hortiPlantPartField As String

    Private hortiPlantPartOtherField As String

    ''' <summary>
    ''' The growth stage is a positiveInteger-typed code. GrowthStageOther holds separate free text.
    ''' </summary>
    Private growthStageField As String

    Private growthStageOtherField As String

    ''' <summary>
    ''' GrowthComparative is another positiveInteger-typed string, so it has no numeric validation
    ''' in this class.
    ''' </summary>
    Private growthComparativeField As String

    ''' <summary>
    ''' In this class, SoilType is a positiveInteger-typed string. This differs from SoilTexture in
    ''' the Soil class, which is a Single.
    ''' </summary>
    Private soilTypeField As String

    ''' <summary>
    ''' GravelPresent is an untyped string attribute. Whatever text the document holds is stored
    ''' unchanged.
    ''' </summary>
    Private gravelPresentField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PlantWeight() As Single
        Get
            Return Me.plantWeightField
        End Get
        Set(ByVal value As Single)
            Me.plantWeightField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PlantWeightSpecified() As Boolean
        Get
            Return Me.plantWeightFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.plantWeightFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property PlantCount() As String
        Get
            Return Me.plantCountField
        End Get
        Set(ByVal value As String)
            Me.plantCountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property PlantingDate() As Date
        Get
            ' This holds Date.MinValue unless a date was assigned or read. Rely on it only when
            ' PlantingDateSpecified is True.
            Return Me.plantingDateField
        End Get
        Set(ByVal value As Date)
            Me.plantingDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PlantingDateSpecified() As Boolean
        Get
            Return Me.plantingDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Set this True together with PlantingDate, or the date is silently left out of the
            ' output.
            Me.plantingDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property EmergenceDate() As Date
        Get
            ' Like the planting date, this is written as a calendar day only, so any time of day
            ' is lost on a round trip.
            Return Me.emergenceDateField
        End Get
        Set(ByVal value As Date)
            Me.emergenceDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmergenceDateSpecified() As Boolean
        Get
            Return Me.emergenceDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emergenceDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property EmergenceDay() As String
        Get
            Return Me.emergenceDayField
        End Get
        Set(ByVal value As String)
            Me.emergenceDayField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property EmergenceDaySince() As String
        Get
            Return Me.emergenceDaySinceField
        End Get
        Set(ByVal value As String)
            Me.emergenceDaySinceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property BacrePlantPart() As String
        Get
            Return Me.bacrePlantPartField
        End Get
        Set(ByVal value As String)
            Me.bacrePlantPartField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BacrePlantPartOther() As String
        Get
            Return Me.bacrePlantPartOtherField
        End Get
        Set(ByVal value As String)
            Me.bacrePlantPartOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property HortiPlantPart() As String
        Get
            Return Me.hortiPlantPartField
        End Get
        Set(ByVal value As String)
            Me.hortiPlantPartField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property HortiPlantPartOther() As String
        Get
            Return Me.hortiPlantPartOtherField
        End Get
        Set(ByVal value As String)
            Me.hortiPlantPartOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property GrowthStage() As String
        Get
            Return Me.growthStageField
        End Get
        Set(ByVal value As String)
            Me.growthStageField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowthStageOther() As String
        Get
            Return Me.growthStageOtherField
        End Get
        Set(ByVal value As String)
            Me.growthStageOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property GrowthComparative() As String
        Get
            Return Me.growthComparativeField
        End Get
        Set(ByVal value As String)
            Me.growthComparativeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property SoilType() As String
        Get
            Return Me.soilTypeField
        End Get
        Set(ByVal value As String)
            Me.soilTypeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GravelPresent() As String
        Get
            Return Me.gravelPresentField
        End Get
        Set(ByVal value As String)
            Me.gravelPresentField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class LabResultLabTestGroupLabTestAnalyte

    ''' <summary>
    ''' Test, Method and Value are all plain string attributes on this type. Its XmlType names no
    ''' namespace, unlike the SoilMate analyte type further down.
    ''' </summary>
    Private testField As String

    Private methodField As String

    ''' <summary>
    ''' The result is kept as text, so whatever form the XML gives is preserved exactly. No numeric
    ''' conversion happens in this class.
    ''' </summary>
    Private valueField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Test() As String
        Get
            Return Me.testField
        End Get
        Set(ByVal value As String)
            Me.testField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Method() As String
        Get
            Return Me.methodField
        End Get
        Set(ByVal value As String)
            Me.methodField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Value() As String
        Get
            ' This returns the result text exactly as it was stored or read.
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            ' Inside this Set block, lowercase value is the parameter, not the Value property. VB
            ' names are case-insensitive and the parameter takes precedence, so this line stores
            ' the incoming text rather than calling the property again.
            Me.valueField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/LabResultImportSMEA.xsd"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/LabResultImportSMEA.xsd", IsNullable:=False)> _
Public Class LabResultSoilMate

    ''' <summary>
    ''' XmlElement("LabTest") on an array makes each entry a repeated LabTest child directly under
    ''' the root, with no wrapping element. A null array writes no LabTest elements.
    ''' </summary>
    Private labTestField() As LabResultSoilMateLabTest

    ''' <summary>
    ''' The attribute name is Orgin exactly as spelled, because it comes from the property name. A
    ''' document using any other spelling leaves this field null.
    ''' </summary>
    Private orginField As String

    Private targetAppField As String

    ''' <summary>
    ''' Version is carried as free text. Nothing in this class compares it or acts on its content.
    ''' </summary>
    Private versionField As String

    ''' <summary>
    ''' LabID is another plain string attribute on the root element. Null omits it.
    ''' </summary>
    Private labIDField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTest")> _
    Public Property LabTest() As LabResultSoilMateLabTest()
        Get
            ' This returns the array reference itself rather than a copy. Changes a caller makes
            ' to its elements are therefore seen through this object.
            Return Me.labTestField
        End Get
        Set(ByVal value As LabResultSoilMateLabTest())
            ' The setter stores the caller's array reference without copying it, so later changes
            ' to that array affect what gets serialized.
            Me.labTestField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Orgin() As String
        Get
            Return Me.orginField
        End Get
        Set(ByVal value As String)
            Me.orginField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TargetApp() As String
        Get
            Return Me.targetAppField
        End Get
        Set(ByVal value As String)
            Me.targetAppField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Version() As String
        Get
            Return Me.versionField
        End Get
        Set(ByVal value As String)
            Me.versionField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabID() As String
        Get
            Return Me.labIDField
        End Get
        Set(ByVal value As String)
            Me.labIDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/LabResultImportSMEA.xsd")> _
Public Class LabResultSoilMateLabTest

    ''' <summary>
    ''' XmlSerializer creates this type through the empty public Sub New declared in it, then fills
    ''' these fields. The analytes become repeated Analyte child elements in the root's namespace.
    ''' </summary>
    Private analyteField() As LabResultSoilMateLabTestAnalyte

    ''' <summary>
    ''' The sample barcode is a plain string attribute. It is not linked in code to any other
    ''' barcode field in this document.
    ''' </summary>
    Private sampleBarCodeField As String

    Private tradingACNameField As String

    Private subTradingNameAndTownField As String

    Private purchaseOrderNoField As String

    Private adviserNameField As String

    ''' <summary>
    ''' AdviserEmail through AdviserEmail5 are five separate attributes, not a list. Nothing in this
    ''' class checks their format or removes duplicates.
    ''' </summary>
    Private adviserEmailField As String

    Private adviserEmail2Field As String

    Private adviserEmail3Field As String

    Private adviserEmail4Field As String

    Private adviserEmail5Field As String

    ''' <summary>
    ''' The report number is kept as text, so leading zeros or letters survive a round trip.
    ''' </summary>
    Private labReportNoField As String

    ''' <summary>
    ''' None of the three dates in this class has a Specified partner. Each is always written, shows
    ''' the minimum date when unset, and loses any time of day because of DataType date.
    ''' </summary>
    Private samplingDateField As Date

    Private analysisDateField As Date

    Private receivedDateField As Date

    ''' <summary>
    ''' NMSTestCode and LabTestCode are separate free-text attributes. Nothing in this class relates
    ''' one to the other.
    ''' </summary>
    Private nMSTestCodeField As String

    Private labTestCodeField As String

    ''' <summary>
    ''' The post code is held as text, so a value with leading zeros keeps them.
    ''' </summary>
    Private farmsNearestPostCodeField As String

    ''' <summary>
    ''' The Integer has no Specified flag, so TestTypeID is always written, as 0 when unset.
    ''' Non-numeric text in the input makes deserialization throw instead of leaving 0.
    ''' </summary>
    Private testTypeIDField As Integer

    '''<remarks/>
    Public Sub New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Analyte")> _
    Public Property Analyte() As LabResultSoilMateLabTestAnalyte()
        Get
            ' This returns the analyte array for the test. It is Nothing when nothing has been
            ' assigned.
            Return Me.analyteField
        End Get
        Set(ByVal value As LabResultSoilMateLabTestAnalyte())
            Me.analyteField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleBarCode() As String
        Get
            ' This returns the barcode text stored for the test.
            Return Me.sampleBarCodeField
        End Get
        Set(ByVal value As String)
            Me.sampleBarCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TradingACName() As String
        Get
            Return Me.tradingACNameField
        End Get
        Set(ByVal value As String)
            Me.tradingACNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SubTradingNameAndTown() As String
        Get
            Return Me.subTradingNameAndTownField
        End Get
        Set(ByVal value As String)
            Me.subTradingNameAndTownField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PurchaseOrderNo() As String
        Get
            Return Me.purchaseOrderNoField
        End Get
        Set(ByVal value As String)
            Me.purchaseOrderNoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserName() As String
        Get
            Return Me.adviserNameField
        End Get
        Set(ByVal value As String)
            Me.adviserNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserEmail() As String
        Get
            Return Me.adviserEmailField
        End Get
        Set(ByVal value As String)
            Me.adviserEmailField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserEmail2() As String
        Get
            Return Me.adviserEmail2Field
        End Get
        Set(ByVal value As String)
            Me.adviserEmail2Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserEmail3() As String
        Get
            Return Me.adviserEmail3Field
        End Get
        Set(ByVal value As String)
            Me.adviserEmail3Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserEmail4() As String
        Get
            Return Me.adviserEmail4Field
        End Get
        Set(ByVal value As String)
            Me.adviserEmail4Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AdviserEmail5() As String
        Get
            Return Me.adviserEmail5Field
        End Get
        Set(ByVal value As String)
            Me.adviserEmail5Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabReportNo() As String
        Get
            Return Me.labReportNoField
        End Get
        Set(ByVal value As String)
            Me.labReportNoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property SamplingDate() As Date
        Get
            ' Only the day part is meaningful here after a round trip through XML.
            Return Me.samplingDateField
        End Get
        Set(ByVal value As Date)
            Me.samplingDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property AnalysisDate() As Date
        Get
            Return Me.analysisDateField
        End Get
        Set(ByVal value As Date)
            Me.analysisDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property ReceivedDate() As Date
        Get
            Return Me.receivedDateField
        End Get
        Set(ByVal value As Date)
            Me.receivedDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NMSTestCode() As String
        Get
            Return Me.nMSTestCodeField
        End Get
        Set(ByVal value As String)
            Me.nMSTestCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestCode() As String
        Get
            Return Me.labTestCodeField
        End Get
        Set(ByVal value As String)
            Me.labTestCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FarmsNearestPostCode() As String
        Get
            Return Me.farmsNearestPostCodeField
        End Get
        Set(ByVal value As String)
            Me.farmsNearestPostCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TestTypeID() As Integer
        Get
            ' A 0 here may mean either an explicit 0 or an attribute that was never set. The type
            ' gives no way to tell them apart.
            Return Me.testTypeIDField
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including negatives. Nothing in this class restricts the
            ' range.
            Me.testTypeIDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/LabResultImportSMEA.xsd")> _
Public Class LabResultSoilMateLabTestAnalyte

    ''' <summary>
    ''' AnalyteID is an Integer with no Specified flag, so it is always written, as 0 when never
    ''' assigned.
    ''' </summary>
    Private analyteIDField As Integer

    ''' <summary>
    ''' On this type, Analyte is a String attribute. The Analyte property on
    ''' LabResultSoilMateLabTest is instead the array of these objects. The names match, but the
    ''' members differ.
    ''' </summary>
    Private analyteField As String

    ''' <summary>
    ''' The analyte's result is stored as text. Consumers must parse it themselves and decide how to
    ''' treat content that is not numeric.
    ''' </summary>
    Private valueField As String

    ''' <summary>
    ''' Test and Method repeat the pair found on LabResultLabTestGroupLabTestAnalyte, but this type
    ''' lives in the root's namespace.
    ''' </summary>
    Private testField As String

    Private methodField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AnalyteID() As Integer
        Get
            ' This returns 0 when the input carried no AnalyteID attribute, the same as for an
            ' explicit 0.
            Return Me.analyteIDField
        End Get
        Set(ByVal value As Integer)
            Me.analyteIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Analyte() As String
        Get
            ' This returns the analyte text, or Nothing when the attribute was absent.
            Return Me.analyteField
        End Get
        Set(ByVal value As String)
            Me.analyteField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            ' Lowercase value here is the setter parameter, as in the other Value property, so the
            ' field receives the incoming text.
            Me.valueField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Test() As String
        Get
            Return Me.testField
        End Get
        Set(ByVal value As String)
            ' The Test attribute is returned exactly as stored.
            Me.testField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Method() As String
        Get
            Return Me.methodField
        End Get
        Set(ByVal value As String)
            ' This stores the method text. Null makes the Method attribute disappear from the
            ' output.
            Me.methodField = value
        End Set
    End Property
End Class
