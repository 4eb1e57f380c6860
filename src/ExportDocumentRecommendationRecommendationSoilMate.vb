Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer reads and writes this class, so it needs a public parameterless constructor. The
''' class relies on the implicit one. If a constructor with parameters is added, an empty one must
''' also be declared, or building the serializer throws at runtime. Each public property becomes an
''' XML attribute named exactly as the property. Renaming a property therefore changes the exported
''' document. Serializable serves runtime serialization and is not what XmlSerializer uses.
''' </summary>
<Serializable(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
XmlType(AnonymousType:=True)> _
Public Class ExportDocumentRecommendationRecommendationSoilMate

    ''' <summary>
    ''' Every backing field starts at its type's default: Integer and Decimal at 0, Date at
    ''' Date.MinValue, Boolean at False and String at Nothing. All Specified flags therefore start
    ''' False. Serialising a freshly created instance writes exactly four attributes:
    ''' RecommendationSoilMateID="0", RecommendationID="0", Sequence="0" and
    ''' OverwriteSoilTexture="false". The four String properties hold Nothing and are left out, and
    ''' so is every flagged value.
    ''' </summary>
    Private recommendationSoilMateIDField As Integer

    ''' <summary>
    ''' Runtime formatters that honour the Serializable attribute store these private fields by
    ''' name, not the public properties. Renaming a field leaves the XML untouched. It does change
    ''' what such a formatter writes, and what it expects when reading data saved before the rename.
    ''' </summary>
    Private recommendationIDField As Integer

    ''' <summary>
    ''' Nothing in this class checks Sequence for uniqueness, ordering or gaps. Two instances with
    ''' the same RecommendationID and the same Sequence are both accepted and both exported as
    ''' given.
    ''' </summary>
    Private sequenceField As Integer

    ''' <summary>
    ''' From here on most value fields are followed by a Boolean with the same stem and the suffix
    ''' FieldSpecified. Only the property getters and setters connect the two fields. XmlSerializer
    ''' never reads these fields directly, so the pairing that matters is between the public
    ''' property names.
    ''' </summary>
    Private labTestPreloggedIDField As Integer

    ''' <summary>
    ''' XmlSerializer does not see the private backing fields; it works only through the public
    ''' properties. These field names can change without affecting the XML.
    ''' </summary>
    Private labTestPreloggedIDFieldSpecified As Boolean

    ''' <summary>
    ''' LocationID and LocationSoilID are stored independently. Nothing here checks that they belong
    ''' together, and since each has its own flag, a document can carry either one without the
    ''' other.
    ''' </summary>
    Private locationIDField As Integer

    Private locationIDFieldSpecified As Boolean

    Private locationSoilIDField As Integer

    Private locationSoilIDFieldSpecified As Boolean

    ''' <summary>
    ''' The three Date fields hold full date-and-time values. A time part assigned by the caller is
    ''' kept and exported as is, because nothing here truncates the value to a whole day.
    ''' </summary>
    Private sampleDateField As Date

    Private sampleDateFieldSpecified As Boolean

    Private plantingDateField As Date

    Private plantingDateFieldSpecified As Boolean

    Private harvestDateField As Date

    Private harvestDateFieldSpecified As Boolean

    ''' <summary>
    ''' Decimal keeps the scale it was assigned with. A depth assigned as 10 is written as "10",
    ''' while 10.0 is written as "10.0", even though the two compare as equal.
    ''' </summary>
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

    ''' <summary>
    ''' Three PastPaddockCropID slots follow, but there are four manure slots. Nothing ties a crop
    ''' slot to the manure slot with the same number, so code that walks over the slots needs a
    ''' limit of 3 for crops and 4 for manure.
    ''' </summary>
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

    ''' <summary>
    ''' This field is an Integer, unlike the Decimal rates around it, so any fractional amount is
    ''' gone before it reaches here. The CottonNAppliedPreplant property shows how a conversion
    ''' rounds.
    ''' </summary>
    Private cottonNAppliedPreplantField As Integer

    Private cottonNAppliedPreplantFieldSpecified As Boolean

    ''' <summary>
    ''' Four String fields have no Specified flag: this one, SoilAdjustmentComments and the two lime
    ''' product names. Whether each appears in the export depends only on whether it holds Nothing.
    ''' </summary>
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

    ''' <summary>
    ''' The gypsum purity and the four gypsum cost parts are five independent values, each with its
    ''' own flag. Nothing stored here derives one from another.
    ''' </summary>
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

    ''' <summary>
    ''' The first lime product's range fields come in two runs of five: all Pcnt values first, then
    ''' all NV values. A range's two values are linked only by the number in their names.
    ''' </summary>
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

    ''' <summary>
    ''' The second lime product's fields mirror the first product's, with 2 added before Field. They
    ''' are separate storage, so assigning the first product's values leaves these at their
    ''' defaults.
    ''' </summary>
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

    ''' <summary>
    ''' This attribute has no Specified partner, so it is always written, as 0 if never set.
    ''' RecommendationID and Sequence work the same way. A reader cannot tell an unset value from a
    ''' real 0.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property RecommendationSoilMateID() As Integer
        Get
            ' Integer attributes are parsed with XmlConvert when a document is read. A value that
            ' is not a whole number within Integer range, such as "7.5" or "abc", makes
            ' deserialisation fail rather than leaving 0 here. The same holds for every Integer
            ' property in this class.
            Return Me.recommendationSoilMateIDField
        End Get
        Set(ByVal value As Integer)
            ' Setters store the value unchanged with no range check. Negative or out-of-range
            ' numbers go straight into the export.
            Me.recommendationSoilMateIDField = value
        End Set
    End Property

    ''' <summary>
    ''' This attribute is always written. Exporting an instance whose RecommendationID was never
    ''' assigned produces RecommendationID="0" rather than omitting the attribute, and a reader has
    ''' to decide for itself what 0 means.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property RecommendationID() As Integer
        Get
            Return Me.recommendationIDField
        End Get
        Set(ByVal value As Integer)
            Me.recommendationIDField = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set(ByVal value As Integer)
            Me.sequenceField = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property LabTestPreloggedID() As Integer
        Get
            Return Me.labTestPreloggedIDField
        End Get
        Set(ByVal value As Integer)
            ' The setter changes only the value and leaves LabTestPreloggedIDSpecified as it was.
            ' To export the value, a caller sets both, in either order, because the serializer
            ' reads the pair only when it writes. Clearing the flag later removes the attribute
            ' again, while the value stays stored.
            Me.labTestPreloggedIDField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer pairs this flag with LabTestPreloggedID only by name. The value is written
    ''' only when the flag is True. On reading, the flag becomes True only if the attribute was
    ''' present. So setting LabTestPreloggedID to 42 and leaving the flag False exports nothing for
    ''' it. XmlIgnore keeps the flag itself out of the XML. Every other "Specified" property below
    ''' follows the same rule. Renaming a value property without renaming its flag breaks the
    ''' pairing. The value is then always written, and the flag no longer has any effect.
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property LabTestPreloggedIDSpecified() As Boolean
        Get
            Return Me.labTestPreloggedIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.labTestPreloggedIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Reading a document without a LocationID attribute leaves this property at 0 and
    ''' LocationIDSpecified False. Code that consumes a read document should check the flag before
    ''' treating 0 as a location.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LocationID() As Integer
        Get
            ' The getter returns the stored value whatever the flag says. Only XmlSerializer
            ' consults the flag, so code that reads LocationID directly sees a value even when
            ' that value will not be exported.
            Return Me.locationIDField
        End Get
        Set(ByVal value As Integer)
            Me.locationIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LocationIDSpecified() As Boolean
        Get
            Return Me.locationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.locationIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' LocationSoilID follows the same value-plus-flag rule as LocationID, and its flag is
    ''' independent of LocationIDSpecified.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LocationSoilID() As Integer
        Get
            Return Me.locationSoilIDField
        End Get
        Set(ByVal value As Integer)
            Me.locationSoilIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LocationSoilIDSpecified() As Boolean
        Get
            Return Me.locationSoilIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.locationSoilIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' With no DataType given, XmlSerializer writes a Date attribute as xs:dateTime, including the
    ''' time part. Any offset written follows the value's Kind. An unset Date holds Date.MinValue.
    ''' Setting SampleDateSpecified True without assigning a date therefore exports
    ''' 0001-01-01T00:00:00. PlantingDate and HarvestDate behave the same way.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property SampleDate() As Date
        Get
            Return Me.sampleDateField
        End Get
        Set(ByVal value As Date)
            ' The Date is stored together with its Kind. A Local value is written with the
            ' machine's current offset, so the same clock time exported on machines in different
            ' time zones produces different attribute text. An Unspecified value is written
            ' without any offset.
            Me.sampleDateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property SampleDateSpecified() As Boolean
        Get
            Return Me.sampleDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleDateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing compares PlantingDate with SampleDate or HarvestDate. A harvest earlier than
    ''' planting is stored and exported exactly as given, and each date can be exported without the
    ''' others.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property PlantingDate() As Date
        Get
            Return Me.plantingDateField
        End Get
        Set(ByVal value As Date)
            Me.plantingDateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PlantingDateSpecified() As Boolean
        Get
            Return Me.plantingDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.plantingDateFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property HarvestDate() As Date
        Get
            Return Me.harvestDateField
        End Get
        Set(ByVal value As Date)
            Me.harvestDateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property HarvestDateSpecified() As Boolean
        Get
            Return Me.harvestDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.harvestDateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal attributes are written through XmlConvert with invariant formatting. The separator
    ''' is therefore always "." whatever the Windows regional setting. For example, a depth of 0.1
    ''' is exported as "0.1" even on a machine that displays "0,1".
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property SampleDepthFrom() As Decimal
        Get
            ' On reading, XmlConvert accepts only a plain invariant number with an optional sign
            ' and a "." separator. An attribute such as "0,1" or "1E2" makes deserialisation fail.
            ' A document edited by hand with comma decimals therefore cannot be read into this
            ' class.
            Return Me.sampleDepthFromField
        End Get
        Set(ByVal value As Decimal)
            Me.sampleDepthFromField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property SampleDepthFromSpecified() As Boolean
        Get
            Return Me.sampleDepthFromFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleDepthFromFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' This flag is independent of SampleDepthFromSpecified, so a document can carry just one end
    ''' of the depth range. Nothing here compares SampleDepthFrom with SampleDepthTo.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property SampleDepthTo() As Decimal
        Get
            ' With SampleDepthFrom = 0 and SampleDepthTo = 10, both flagged, the export holds
            ' SampleDepthFrom="0" SampleDepthTo="10". Flagging only the second gives
            ' SampleDepthTo="10" alone. A reader then finds no start value, not a start of 0.
            Return Me.sampleDepthToField
        End Get
        Set(ByVal value As Decimal)
            Me.sampleDepthToField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property SampleDepthToSpecified() As Boolean
        Get
            Return Me.sampleDepthToFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sampleDepthToFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' BulkDensity assigned as 1.30 is written as "1.30", and assigned as 1.3 it is written as
    ''' "1.3". Reading either back gives values that compare as equal, yet each keeps its own scale
    ''' when written again.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property BulkDensity() As Decimal
        Get
            Return Me.bulkDensityField
        End Get
        Set(ByVal value As Decimal)
            Me.bulkDensityField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property BulkDensitySpecified() As Boolean
        Get
            Return Me.bulkDensityFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.bulkDensityFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' With TargetYield = 3.5 and TargetYieldSpecified False, no attribute is written. Setting the
    ''' flag True gives TargetYield="3.5". Setting the flag True without assigning a value gives
    ''' TargetYield="0".
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property TargetYield() As Decimal
        Get
            Return Me.targetYieldField
        End Get
        Set(ByVal value As Decimal)
            Me.targetYieldField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property TargetYieldSpecified() As Boolean
        Get
            Return Me.targetYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.targetYieldFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' TargetProtein is flagged separately from TargetYield. Either target can be exported alone,
    ''' and nothing here relates the two numbers.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property TargetProtein() As Decimal
        Get
            Return Me.targetProteinField
        End Get
        Set(ByVal value As Decimal)
            Me.targetProteinField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property TargetProteinSpecified() As Boolean
        Get
            Return Me.targetProteinFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.targetProteinFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The three PastPaddockCropID slots are separate attributes, each with its own flag. Any of
    ''' them can be written or omitted independently. Slot 3 can appear without slot 1.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property PUm1PastPaddockCropID() As Integer
        Get
            Return Me.pUm1PastPaddockCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1PastPaddockCropIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm1PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm1PastPaddockCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1PastPaddockCropIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm2PastPaddockCropID() As Integer
        Get
            ' Crop slots are not packed. Flagging slot 2 and leaving slot 1 unflagged exports
            ' PUm2PastPaddockCropID with no PUm1PastPaddockCropID, and nothing here moves values
            ' down to fill the gap.
            Return Me.pUm2PastPaddockCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2PastPaddockCropIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm2PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm2PastPaddockCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2PastPaddockCropIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm3PastPaddockCropID() As Integer
        Get
            Return Me.pUm3PastPaddockCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm3PastPaddockCropIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm3PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm3PastPaddockCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3PastPaddockCropIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each numbered manure slot, 1 to 4, is three attributes: type, application and rate. Each has
    ''' its own flag. A slot is written whole only when all three flags are True. Otherwise the
    ''' export carries a partial slot, for example a rate with no type.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property PUm1ManureTypeID() As Integer
        Get
            Return Me.pUm1ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1ManureTypeIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm1ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1ManureTypeIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Type and application are Integer IDs, while the rate is a Decimal. A flagged ID of 0 is
    ''' exported as "0", because nothing here treats 0 as empty.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property PUm1ManureApplicationID() As Integer
        Get
            Return Me.pUm1ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm1ManureApplicationIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm1ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Setting PUm1ManureRate = 2.5 with only its own flag True exports PUm1ManureRate="2.5" and no
    ''' PUm1ManureTypeID or PUm1ManureApplicationID. No unit conversion happens in this class, so
    ''' the number is written exactly as assigned.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property PUm1ManureRate() As Decimal
        Get
            Return Me.pUm1ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm1ManureRateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm1ManureRateSpecified() As Boolean
        Get
            Return Me.pUm1ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm1ManureRateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The second manure slot's three values and flags are storage separate from slot 1's. Clearing
    ''' a slot from the export means setting all three of its flags False. The stored values remain
    ''' and reappear if a flag is set True again.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property PUm2ManureTypeID() As Integer
        Get
            Return Me.pUm2ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2ManureTypeIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm2ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2ManureTypeIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm2ManureApplicationID() As Integer
        Get
            Return Me.pUm2ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm2ManureApplicationIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm2ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm2ManureRate() As Decimal
        Get
            Return Me.pUm2ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm2ManureRateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm2ManureRateSpecified() As Boolean
        Get
            Return Me.pUm2ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm2ManureRateFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm3ManureTypeID() As Integer
        Get
            Return Me.pUm3ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm3ManureTypeIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm3ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3ManureTypeIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm3ManureApplicationID() As Integer
        Get
            Return Me.pUm3ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm3ManureApplicationIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm3ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm3ManureRate() As Decimal
        Get
            Return Me.pUm3ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm3ManureRateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm3ManureRateSpecified() As Boolean
        Get
            Return Me.pUm3ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm3ManureRateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Adding a manure slot means declaring a value property and a Specified property for each of
    ''' its three parts. The names must follow the same pattern, because the serializer pairs a
    ''' value with its flag only by name.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property PUm4ManureTypeID() As Integer
        Get
            Return Me.pUm4ManureTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm4ManureTypeIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm4ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm4ManureTypeIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm4ManureApplicationID() As Integer
        Get
            Return Me.pUm4ManureApplicationIDField
        End Get
        Set(ByVal value As Integer)
            Me.pUm4ManureApplicationIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm4ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureApplicationIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm4ManureApplicationIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property PUm4ManureRate() As Decimal
        Get
            Return Me.pUm4ManureRateField
        End Get
        Set(ByVal value As Decimal)
            Me.pUm4ManureRateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property PUm4ManureRateSpecified() As Boolean
        Get
            Return Me.pUm4ManureRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pUm4ManureRateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' NonTestedOrganicC is written only when flagged. Reading a document without the attribute
    ''' leaves 0 and the flag False. That differs from a document that carries
    ''' NonTestedOrganicC="0", which sets the flag True.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property NonTestedOrganicC() As Decimal
        Get
            Return Me.nonTestedOrganicCField
        End Get
        Set(ByVal value As Decimal)
            Me.nonTestedOrganicCField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property NonTestedOrganicCSpecified() As Boolean
        Get
            Return Me.nonTestedOrganicCFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.nonTestedOrganicCFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The override is exported only when its flag is True. An override of 0 also needs the flag
    ''' set. Without it, a reader sees no override at all rather than a zero override.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property OverrideNTransferEfficiency() As Decimal
        Get
            Return Me.overrideNTransferEfficiencyField
        End Get
        Set(ByVal value As Decimal)
            Me.overrideNTransferEfficiencyField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property OverrideNTransferEfficiencySpecified() As Boolean
        Get
            Return Me.overrideNTransferEfficiencyFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.overrideNTransferEfficiencyFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The three cotton values each have their own flag. Nothing requires CottonCropTypeID to be
    ''' present before CottonCompactionFactorID or CottonNAppliedPreplant are exported.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property CottonCropTypeID() As Integer
        Get
            Return Me.cottonCropTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.cottonCropTypeIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property CottonCropTypeIDSpecified() As Boolean
        Get
            Return Me.cottonCropTypeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cottonCropTypeIDFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property CottonCompactionFactorID() As Integer
        Get
            Return Me.cottonCompactionFactorIDField
        End Get
        Set(ByVal value As Integer)
            Me.cottonCompactionFactorIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property CottonCompactionFactorIDSpecified() As Boolean
        Get
            Return Me.cottonCompactionFactorIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cottonCompactionFactorIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer, while the other amounts here are Decimal. It cannot hold a fractional
    ''' value.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property CottonNAppliedPreplant() As Integer
        Get
            ' Assigning a Decimal here needs a conversion. CInt, and implicit conversion when
            ' Option Strict is Off, round halves to even, so 12.5 becomes 12 and 13.5 becomes 14.
            ' When reading, an attribute such as "12.5" makes deserialisation fail.
            Return Me.cottonNAppliedPreplantField
        End Get
        Set(ByVal value As Integer)
            Me.cottonNAppliedPreplantField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property CottonNAppliedPreplantSpecified() As Boolean
        Get
            Return Me.cottonNAppliedPreplantFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cottonNAppliedPreplantFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Strings have no Specified flag. XmlSerializer leaves out an attribute whose string is
    ''' Nothing, but still writes a zero-length string as an attribute. Nothing and a zero-length
    ''' string therefore produce different documents. SoilAdjustmentComments and both lime product
    ''' names follow the same rule.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Comments() As String
        Get
            ' Characters such as "<", "&" and quotes are escaped on writing and restored on
            ' reading. XML parsers turn a literal line break inside an attribute value into a
            ' space, and only an escaped break comes back unchanged. Whether multi-line comments
            ' survive a round trip therefore depends on the writer used.
            Return Me.commentsField
        End Get
        Set(ByVal value As String)
            Me.commentsField = value
        End Set
    End Property

    ''' <summary>
    ''' SoilTextureID has a flag, but OverwriteSoilTexture does not. Exporting a texture ID
    ''' therefore always comes with an OverwriteSoilTexture attribute, which is "false" unless that
    ''' property was set.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property SoilTextureID() As Integer
        Get
            Return Me.soilTextureIDField
        End Get
        Set(ByVal value As Integer)
            Me.soilTextureIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property SoilTextureIDSpecified() As Boolean
        Get
            Return Me.soilTextureIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.soilTextureIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' This Boolean has no Specified partner, so it is always written as "true" or "false". When
    ''' never set it goes out as "false". UsepHCaCl2 and ForceCalcLimeMate differ: they can be left
    ''' out of the document.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property OverwriteSoilTexture() As Boolean
        Get
            ' When reading, Boolean attributes accept "true", "false", "1" and "0". A capitalised
            ' "True" or "False" makes deserialisation fail. Writing always produces lowercase
            ' "true" or "false", and this applies equally to UsepHCaCl2 and ForceCalcLimeMate.
            Return Me.overwriteSoilTextureField
        End Get
        Set(ByVal value As Boolean)
            Me.overwriteSoilTextureField = value
        End Set
    End Property

    ''' <summary>
    ''' VB identifiers ignore case, but XML attribute names do not. Renaming TargetpH to TargetPH
    ''' compiles, and every caller still compiles, yet the exported attribute becomes TargetPH.
    ''' Older documents are then read without the value, because XmlSerializer skips attributes it
    ''' does not recognise.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property TargetpH() As Decimal
        Get
            Return Me.targetpHField
        End Get
        Set(ByVal value As Decimal)
            Me.targetpHField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property TargetpHSpecified() As Boolean
        Get
            Return Me.targetpHFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.targetpHFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The name starts in lowercase, and the attribute is written with exactly this spelling. XML
    ''' attribute names are case-sensitive, so a reader looking for a capitalised form will not find
    ''' it.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property pH_CaCl2_H2O_Diff() As Decimal
        Get
            ' No sign restriction applies here. A negative difference such as -0.6 is stored and
            ' written as "-0.6".
            Return Me.pH_CaCl2_H2O_DiffField
        End Get
        Set(ByVal value As Decimal)
            Me.pH_CaCl2_H2O_DiffField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property pH_CaCl2_H2O_DiffSpecified() As Boolean
        Get
            Return Me.pH_CaCl2_H2O_DiffFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pH_CaCl2_H2O_DiffFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' This Boolean has a Specified flag. When the flag is False the attribute is left out entirely
    ''' rather than written as "false". A reader can therefore see three states: absent, true or
    ''' false. ForceCalcLimeMate works the same way.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property UsepHCaCl2() As Boolean
        Get
            ' UsepHCaCl2 = False with its flag True writes UsepHCaCl2="false", while the same
            ' value with the flag False writes nothing. After reading, the property is False in
            ' both cases, so only UsepHCaCl2Specified tells them apart.
            Return Me.usepHCaCl2Field
        End Get
        Set(ByVal value As Boolean)
            Me.usepHCaCl2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property UsepHCaCl2Specified() As Boolean
        Get
            Return Me.usepHCaCl2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.usepHCaCl2FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' ForceCalcLimeMate is independent of UsepHCaCl2. Each Boolean has its own flag, so setting
    ''' one flag never exports the other value.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property ForceCalcLimeMate() As Boolean
        Get
            Return Me.forceCalcLimeMateField
        End Get
        Set(ByVal value As Boolean)
            Me.forceCalcLimeMateField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property ForceCalcLimeMateSpecified() As Boolean
        Get
            Return Me.forceCalcLimeMateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.forceCalcLimeMateFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' This value has its own flag and is separate from the per-range NV values. Nothing here
    ''' derives it from them or checks it against them.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LimeEffectiveNeutralisingValue() As Decimal
        Get
            Return Me.limeEffectiveNeutralisingValueField
        End Get
        Set(ByVal value As Decimal)
            Me.limeEffectiveNeutralisingValueField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LimeEffectiveNeutralisingValueSpecified() As Boolean
        Get
            Return Me.limeEffectiveNeutralisingValueFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limeEffectiveNeutralisingValueFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' SodiCalcProductID is an Integer ID with a flag. A flagged 0 is exported as "0", because
    ''' nothing here gives 0 a meaning of its own.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property SodiCalcProductID() As Integer
        Get
            Return Me.sodiCalcProductIDField
        End Get
        Set(ByVal value As Integer)
            Me.sodiCalcProductIDField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property SodiCalcProductIDSpecified() As Boolean
        Get
            Return Me.sodiCalcProductIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.sodiCalcProductIDFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' BaseESP and BaseEMP are flagged independently, so either can be exported without the other.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property BaseESP() As Decimal
        Get
            Return Me.baseESPField
        End Get
        Set(ByVal value As Decimal)
            Me.baseESPField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property BaseESPSpecified() As Boolean
        Get
            Return Me.baseESPFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.baseESPFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property BaseEMP() As Decimal
        Get
            Return Me.baseEMPField
        End Get
        Set(ByVal value As Decimal)
            Me.baseEMPField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property BaseEMPSpecified() As Boolean
        Get
            Return Me.baseEMPFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.baseEMPFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' GypsumPurity is flagged apart from the gypsum cost parts. A purity can be exported without
    ''' any cost, and costs can be exported without a purity.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property GypsumPurity() As Decimal
        Get
            Return Me.gypsumPurityField
        End Get
        Set(ByVal value As Decimal)
            Me.gypsumPurityField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property GypsumPuritySpecified() As Boolean
        Get
            Return Me.gypsumPurityFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.gypsumPurityFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The gypsum cost parts each carry their own flag, and only flagged parts appear in the
    ''' export. Nothing in this class adds the parts into a total.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property GypsumProductCost() As Decimal
        Get
            Return Me.gypsumProductCostField
        End Get
        Set(ByVal value As Decimal)
            Me.gypsumProductCostField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property GypsumProductCostSpecified() As Boolean
        Get
            Return Me.gypsumProductCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.gypsumProductCostFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Flagging GypsumProductCost = 40 and GypsumSpreadCost = 5 while leaving GypsumDeliveryCost
    ''' unflagged exports GypsumProductCost="40" and GypsumSpreadCost="5" only. A reader that adds
    ''' the parts has to decide how to treat the absent delivery cost.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property GypsumDeliveryCost() As Decimal
        Get
            Return Me.gypsumDeliveryCostField
        End Get
        Set(ByVal value As Decimal)
            Me.gypsumDeliveryCostField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property GypsumDeliveryCostSpecified() As Boolean
        Get
            Return Me.gypsumDeliveryCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.gypsumDeliveryCostFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property GypsumSpreadCost() As Decimal
        Get
            Return Me.gypsumSpreadCostField
        End Get
        Set(ByVal value As Decimal)
            Me.gypsumSpreadCostField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property GypsumSpreadCostSpecified() As Boolean
        Get
            Return Me.gypsumSpreadCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.gypsumSpreadCostFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property GypsumBlendCost() As Decimal
        Get
            Return Me.gypsumBlendCostField
        End Get
        Set(ByVal value As Decimal)
            Me.gypsumBlendCostField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property GypsumBlendCostSpecified() As Boolean
        Get
            Return Me.gypsumBlendCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.gypsumBlendCostFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' SoilAdjustmentComments is stored apart from Comments. Each follows the Nothing-versus-empty
    ''' rule on its own, so one can be exported while the other is left out.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property SoilAdjustmentComments() As String
        Get
            Return Me.soilAdjustmentCommentsField
        End Get
        Set(ByVal value As String)
            Me.soilAdjustmentCommentsField = value
        End Set
    End Property

    ''' <summary>
    ''' This starts the first lime product: a name, five Pcnt values, five NV values and three
    ''' costs. Each Pcnt and NV value has its own flag. Nothing here requires a range's Pcnt and NV
    ''' to be set together.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Lime_ProductName() As String
        Get
            ' The product's other values do not require a name. With the name Nothing and
            ' Lime_Range1Pcnt flagged, the export carries range data and no Lime_ProductName
            ' attribute.
            Return Me.lime_ProductNameField
        End Get
        Set(ByVal value As String)
            Me.lime_ProductNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing checks that the five Pcnt values add up to any total or lie in any range. Set Range1
    ''' to Range5 Pcnt to 10, 20, 30, 20 and 20 and flag all five, and five attributes are written
    ''' exactly as given.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Lime_Range1Pcnt() As Decimal
        Get
            Return Me.lime_Range1PcntField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range1PcntField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range1PcntSpecified() As Boolean
        Get
            Return Me.lime_Range1PcntFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range1PcntFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range2Pcnt() As Decimal
        Get
            Return Me.lime_Range2PcntField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range2PcntField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range2PcntSpecified() As Boolean
        Get
            Return Me.lime_Range2PcntFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range2PcntFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range3Pcnt() As Decimal
        Get
            Return Me.lime_Range3PcntField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range3PcntField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range3PcntSpecified() As Boolean
        Get
            Return Me.lime_Range3PcntFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range3PcntFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range4Pcnt() As Decimal
        Get
            Return Me.lime_Range4PcntField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range4PcntField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range4PcntSpecified() As Boolean
        Get
            Return Me.lime_Range4PcntFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range4PcntFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The ranges are five fixed properties, not a collection. Supporting another range means
    ''' declaring a value property and a matching Specified property for both Pcnt and NV, named by
    ''' the same pattern. The second product needs the same again.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Lime_Range5Pcnt() As Decimal
        Get
            Return Me.lime_Range5PcntField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range5PcntField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range5PcntSpecified() As Boolean
        Get
            Return Me.lime_Range5PcntFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range5PcntFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Range 1's NV is tied to Range 1's Pcnt only by the number in the name. Flagging
    ''' Lime_Range1NV alone exports an NV with no matching Pcnt.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Lime_Range1NV() As Decimal
        Get
            Return Me.lime_Range1NVField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range1NVField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range1NVSpecified() As Boolean
        Get
            Return Me.lime_Range1NVFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range1NVFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range2NV() As Decimal
        Get
            Return Me.lime_Range2NVField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range2NVField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range2NVSpecified() As Boolean
        Get
            Return Me.lime_Range2NVFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range2NVFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range3NV() As Decimal
        Get
            Return Me.lime_Range3NVField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range3NVField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range3NVSpecified() As Boolean
        Get
            Return Me.lime_Range3NVFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range3NVFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range4NV() As Decimal
        Get
            Return Me.lime_Range4NVField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range4NVField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range4NVSpecified() As Boolean
        Get
            Return Me.lime_Range4NVFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range4NVFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range5NV() As Decimal
        Get
            Return Me.lime_Range5NVField
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range5NVField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range5NVSpecified() As Boolean
        Get
            Return Me.lime_Range5NVFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range5NVFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The three lime cost parts are flagged separately. A product cost can be exported without its
    ''' delivery or spread cost.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LimeProductCost() As Decimal
        Get
            Return Me.limeProductCostField
        End Get
        Set(ByVal value As Decimal)
            Me.limeProductCostField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LimeProductCostSpecified() As Boolean
        Get
            Return Me.limeProductCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limeProductCostFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Setting LimeProductCost = 30 and LimeSpreadCost = 8 with their flags, and leaving
    ''' LimeDeliveryCost unflagged, exports LimeProductCost="30" and LimeSpreadCost="8". No delivery
    ''' cost attribute is written.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LimeDeliveryCost() As Decimal
        Get
            Return Me.limeDeliveryCostField
        End Get
        Set(ByVal value As Decimal)
            Me.limeDeliveryCostField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LimeDeliveryCostSpecified() As Boolean
        Get
            Return Me.limeDeliveryCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limeDeliveryCostFieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property LimeSpreadCost() As Decimal
        Get
            Return Me.limeSpreadCostField
        End Get
        Set(ByVal value As Decimal)
            Me.limeSpreadCostField = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LimeSpreadCostSpecified() As Boolean
        Get
            Return Me.limeSpreadCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limeSpreadCostFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The second lime product repeats the first product's layout, with names suffixed by 2. The
    ''' suffix comes before "Specified" in the flag names, as in Lime_Range1Pcnt2Specified, and that
    ''' exact name is what XmlSerializer matches on. The flags of the two products are separate, so
    ''' setting one product's flags does not export the other's values.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Lime_ProductName2() As String
        Get
            ' The second product can be exported with or without the first. Setting
            ' Lime_ProductName2 while Lime_ProductName stays Nothing writes only
            ' Lime_ProductName2.
            Return Me.lime_ProductName2Field
        End Get
        Set(ByVal value As String)
            Me.lime_ProductName2Field = value
        End Set
    End Property

    ''' <summary>
    ''' The pairing depends on the exact name Lime_Range1Pcnt2Specified. A flag with "Specified"
    ''' placed before the 2, such as Lime_Range1PcntSpecified2, would not be matched. The value
    ''' would then be written every time.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Lime_Range1Pcnt2() As Decimal
        Get
            Return Me.lime_Range1Pcnt2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range1Pcnt2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range1Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range1Pcnt2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range1Pcnt2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range2Pcnt2() As Decimal
        Get
            Return Me.lime_Range2Pcnt2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range2Pcnt2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range2Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range2Pcnt2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range2Pcnt2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range3Pcnt2() As Decimal
        Get
            Return Me.lime_Range3Pcnt2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range3Pcnt2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range3Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range3Pcnt2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range3Pcnt2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range4Pcnt2() As Decimal
        Get
            Return Me.lime_Range4Pcnt2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range4Pcnt2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range4Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range4Pcnt2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range4Pcnt2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range5Pcnt2() As Decimal
        Get
            Return Me.lime_Range5Pcnt2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range5Pcnt2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range5Pcnt2Specified() As Boolean
        Get
            Return Me.lime_Range5Pcnt2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range5Pcnt2FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Lime_Range1NV2 belongs to the second product only. Setting Lime_Range1NVSpecified has no
    ''' effect on whether it is written.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property Lime_Range1NV2() As Decimal
        Get
            Return Me.lime_Range1NV2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range1NV2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range1NV2Specified() As Boolean
        Get
            Return Me.lime_Range1NV2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range1NV2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range2NV2() As Decimal
        Get
            Return Me.lime_Range2NV2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range2NV2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range2NV2Specified() As Boolean
        Get
            Return Me.lime_Range2NV2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range2NV2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range3NV2() As Decimal
        Get
            Return Me.lime_Range3NV2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range3NV2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range3NV2Specified() As Boolean
        Get
            Return Me.lime_Range3NV2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range3NV2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range4NV2() As Decimal
        Get
            Return Me.lime_Range4NV2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range4NV2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range4NV2Specified() As Boolean
        Get
            Return Me.lime_Range4NV2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range4NV2FieldSpecified = value
        End Set
    End Property

    <XmlAttributeAttribute()> _
    Public Property Lime_Range5NV2() As Decimal
        Get
            Return Me.lime_Range5NV2Field
        End Get
        Set(ByVal value As Decimal)
            Me.lime_Range5NV2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property Lime_Range5NV2Specified() As Boolean
        Get
            Return Me.lime_Range5NV2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lime_Range5NV2FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The second product's costs have their own flags. Setting LimeProductCostSpecified does not
    ''' cause LimeProductCost2 to be written.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LimeProductCost2() As Decimal
        Get
            Return Me.limeProductCost2Field
        End Get
        Set(ByVal value As Decimal)
            Me.limeProductCost2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LimeProductCost2Specified() As Boolean
        Get
            Return Me.limeProductCost2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limeProductCost2FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The second product's delivery cost follows the same independent rule. With LimeDeliveryCost2
    ''' = 12 flagged and its two sibling costs unflagged, LimeDeliveryCost2="12" is the only cost
    ''' written for that product.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LimeDeliveryCost2() As Decimal
        Get
            Return Me.limeDeliveryCost2Field
        End Get
        Set(ByVal value As Decimal)
            Me.limeDeliveryCost2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LimeDeliveryCost2Specified() As Boolean
        Get
            Return Me.limeDeliveryCost2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limeDeliveryCost2FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer matches attributes by name when reading, so members declared after this one do
    ''' not change which values a reader finds for the existing attributes.
    ''' </summary>
    <XmlAttributeAttribute()> _
    Public Property LimeSpreadCost2() As Decimal
        Get
            Return Me.limeSpreadCost2Field
        End Get
        Set(ByVal value As Decimal)
            Me.limeSpreadCost2Field = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property LimeSpreadCost2Specified() As Boolean
        Get
            Return Me.limeSpreadCost2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.limeSpreadCost2FieldSpecified = value
        End Set
    End Property

End Class
