
''' <summary>
''' Holds the rows of an export document as plain objects that System.Xml.Serialization maps onto
''' anonymous XML types: a pre-logged lab test, a season year, a season, a contact, a crop, a crop
''' type, a test type, a test type type and a sample type. Each property reads or writes one private
''' field with no checks, and each is written as an XML attribute named after the property. Optional
''' numeric, Date and Boolean values are paired with an XmlIgnore'd ...Specified flag. XmlSerializer
''' reads that flag when writing and sets it when reading, so callers must set it together with the
''' value. No class holds a reference to another; rows are matched only by shared integer ID
''' properties such as TestTypeID, SampleTypeID, TestTypeTypeID, CropTypeID and SeasonID.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentLabTestPrelogged
    
    ''' <summary>
    ''' Key of the record. It has no Specified partner, so it is written on every serialization, and
    ''' an instance that was never assigned still produces LabTestPreloggedID="0" rather than
    ''' leaving the attribute out.
    ''' </summary>
    Private labTestPreloggedIDField As Integer
    
    ''' <summary>
    ''' Optional, unlike LabTestPreloggedID. Whether it reaches the XML depends on
    ''' parentLabTestPreloggedIDFieldSpecified, not on its own value, so a 0 here is written only
    ''' when that flag is True.
    ''' </summary>
    Private parentLabTestPreloggedIDField As Integer
    
    ''' <summary>
    ''' Starts False on a new instance. When reading, XmlSerializer sets it True only if the
    ''' ParentLabTestPreloggedID attribute was present, which is how a caller tells an absent parent
    ''' from one stored as 0.
    ''' </summary>
    Private parentLabTestPreloggedIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' Always written. With no flag, an unset sequence and an explicit 0 look the same both in the
    ''' output and after reading back.
    ''' </summary>
    Private sequenceField As Integer
    
    ''' <summary>
    ''' Reference type, so there is no Specified flag: a Nothing value leaves the Description
    ''' attribute out of the XML, and reading a document without it leaves the field Nothing.
    ''' </summary>
    Private descriptionField As String
    
    ''' <summary>
    ''' Kept as text exactly as given, so leading zeros and letters survive a round trip; like
    ''' Description, it is omitted when Nothing.
    ''' </summary>
    Private barcodeField As String
    
    ''' <summary>
    ''' Optional numeric link to a lab test; its value is written only while labTestIDFieldSpecified
    ''' is True.
    ''' </summary>
    Private labTestIDField As Integer
    
    Private labTestIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' PaddockSectionID, EvaluationID, LocationID and LocationSoilID all follow the same
    ''' value-plus-flag pairing. Each flag is independent of the others, so any mix of these IDs can
    ''' be present on one record.
    ''' </summary>
    Private paddockSectionIDField As Integer
    
    Private paddockSectionIDFieldSpecified As Boolean
    
    Private evaluationIDField As Integer
    
    Private evaluationIDFieldSpecified As Boolean
    
    Private locationIDField As Integer
    
    Private locationIDFieldSpecified As Boolean
    
    Private locationSoilIDField As Integer
    
    Private locationSoilIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' Date values are written as xs:dateTime text, including the time of day. A Local value also
    ''' carries its UTC offset, a Utc value ends in Z, and an Unspecified one has neither, so the
    ''' Kind of the assigned Date changes the text.
    ''' </summary>
    Private sampleDateField As Date
    
    ''' <summary>
    ''' Without this flag, the default Date value would be written for every record that has no
    ''' sample date; leaving it False omits SampleDate altogether.
    ''' </summary>
    Private sampleDateFieldSpecified As Boolean
    
    ''' <summary>
    ''' Planting and harvest dates are separate optional values. Nothing here orders them against
    ''' SampleDate or against each other.
    ''' </summary>
    Private plantingDateField As Date
    
    Private plantingDateFieldSpecified As Boolean
    
    Private harvestDateField As Date
    
    Private harvestDateFieldSpecified As Boolean
    
    ''' <summary>
    ''' Depths are Decimal and are written with XmlSerializer's culture-independent formatting, so
    ''' 0.15 is written with a dot whatever the machine's regional settings.
    ''' </summary>
    Private sampleDepthFromField As Decimal
    
    ''' <summary>
    ''' Example: SampleDepthFrom = 0 with this flag True writes SampleDepthFrom="0", while the same
    ''' value with the flag False writes nothing, so a reader can tell a zero depth from a missing
    ''' one.
    ''' </summary>
    Private sampleDepthFromFieldSpecified As Boolean
    
    ''' <summary>
    ''' No check ties SampleDepthTo to SampleDepthFrom; a To value below the From value is stored
    ''' and written unchanged.
    ''' </summary>
    Private sampleDepthToField As Decimal
    
    Private sampleDepthToFieldSpecified As Boolean
    
    ''' <summary>
    ''' Bulk density, target yield and target protein are independent optional decimals. Each has
    ''' its own flag and is written with the same invariant formatting as the depths.
    ''' </summary>
    Private bulkDensityField As Decimal
    
    Private bulkDensityFieldSpecified As Boolean
    
    Private targetYieldField As Decimal
    
    Private targetYieldFieldSpecified As Boolean
    
    Private targetProteinField As Decimal
    
    Private targetProteinFieldSpecified As Boolean
    
    ''' <summary>
    ''' Three numbered crop slots follow, each an ID with its own flag. The numbering exists only in
    ''' the property names, so slot 2 can be filled while slot 1 is left out.
    ''' </summary>
    Private pUm1PastPaddockCropIDField As Integer
    
    Private pUm1PastPaddockCropIDFieldSpecified As Boolean
    
    Private pUm2PastPaddockCropIDField As Integer
    
    Private pUm2PastPaddockCropIDFieldSpecified As Boolean
    
    Private pUm3PastPaddockCropIDField As Integer
    
    Private pUm3PastPaddockCropIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' Manure data comes in four numbered slots of three values each: type ID, application ID and
    ''' rate. Every value has its own flag, so a slot may be written partly, for example a type and
    ''' a rate with no application.
    ''' </summary>
    Private pUm1ManureTypeIDField As Integer
    
    Private pUm1ManureTypeIDFieldSpecified As Boolean
    
    Private pUm1ManureApplicationIDField As Integer
    
    Private pUm1ManureApplicationIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' The rate is Decimal, unlike the two IDs in the same slot, so fractional rates keep their
    ''' digits; on read, the text is parsed with invariant formatting.
    ''' </summary>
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
    
    ''' <summary>
    ''' Slot 4 has manure values only; there is no fourth past-crop slot to go with it.
    ''' </summary>
    Private pUm4ManureTypeIDField As Integer
    
    Private pUm4ManureTypeIDFieldSpecified As Boolean
    
    Private pUm4ManureApplicationIDField As Integer
    
    Private pUm4ManureApplicationIDFieldSpecified As Boolean
    
    Private pUm4ManureRateField As Decimal
    
    Private pUm4ManureRateFieldSpecified As Boolean
    
    ''' <summary>
    ''' The cotton values use the same optional pairing. Nothing in this class checks the crop, so
    ''' they can be present on any record.
    ''' </summary>
    Private cottonCropTypeIDField As Integer
    
    Private cottonCropTypeIDFieldSpecified As Boolean
    
    Private cottonCompactionFactorIDField As Integer
    
    Private cottonCompactionFactorIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' Integer, unlike the decimal rates. An incoming attribute with a fractional value such as
    ''' 12.5 cannot be parsed and makes deserialization fail instead of being rounded.
    ''' </summary>
    Private cottonNAppliedPreplantField As Integer
    
    Private cottonNAppliedPreplantFieldSpecified As Boolean
    
    ''' <summary>
    ''' Optional here, whereas ExportDocumentTestType.LabID has no flag and is always written.
    ''' </summary>
    Private labIDField As Integer
    
    Private labIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' Optional TestTypeID which, when present, matches an ExportDocumentTestType.TestTypeID by
    ''' value; nothing in this class checks that such a row exists.
    ''' </summary>
    Private testTypeIDField As Integer
    
    Private testTypeIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' Last attribute of the record. Being a string, it has no Specified flag and is omitted when
    ''' Nothing.
    ''' </summary>
    Private purchaseOrderNoField As String
    
    ''' <summary>
    ''' XmlAttributeAttribute with no name argument uses the property name as the attribute name.
    ''' Renaming a public property therefore renames the attribute, and XML that still uses the old
    ''' name no longer binds to it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestPreloggedID() As Integer
        Get
            ' Returns the stored value as it is. An unassigned Integer reads as 0; no value is
            ' substituted for a missing one.
            Return Me.labTestPreloggedIDField
        End Get
        Set
            ' No validation: negative numbers and 0 are accepted and written as they are.
            Me.labTestPreloggedIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Value half of an optional pair; ParentLabTestPreloggedIDSpecified decides whether it appears
    ''' in the output.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ParentLabTestPreloggedID() As Integer
        Get
            Return Me.parentLabTestPreloggedIDField
        End Get
        Set
            Me.parentLabTestPreloggedIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with
    ''' ParentLabTestPreloggedID purely because its name is that property's name followed by
    ''' Specified, so renaming either property breaks the pairing, and the value is then written
    ''' every time.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ParentLabTestPreloggedIDSpecified() As Boolean
        Get
            Return Me.parentLabTestPreloggedIDFieldSpecified
        End Get
        Set
            ' Setting the value does not set this flag. A caller that assigns
            ' ParentLabTestPreloggedID must also set this to True or the attribute is dropped, and
            ' setting it False later removes the attribute even when the value is nonzero.
            Me.parentLabTestPreloggedIDFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written on every instance. Nothing here keeps sequence values unique or ordered across
    ''' records.
    ''' </summary>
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
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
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
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set
            Me.labTestIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The same rule holds for every ...Specified property in these classes. The matching value
    ''' setter never touches it, and after reading it reflects whether the attribute was present in
    ''' the XML, not whether the value is nonzero.
    ''' </summary>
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
    Public Property LocationID() As Integer
        Get
            Return Me.locationIDField
        End Get
        Set
            Me.locationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LocationIDSpecified() As Boolean
        Get
            Return Me.locationIDFieldSpecified
        End Get
        Set
            Me.locationIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LocationSoilID() As Integer
        Get
            Return Me.locationSoilIDField
        End Get
        Set
            Me.locationSoilIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LocationSoilIDSpecified() As Boolean
        Get
            Return Me.locationSoilIDFieldSpecified
        End Get
        Set
            Me.locationSoilIDFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' On read, the attribute must parse as xs:dateTime text; text that does not parse makes
    ''' deserialization fail rather than leaving the date unset.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDate() As Date
        Get
            Return Me.sampleDateField
        End Get
        Set
            Me.sampleDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SampleDateSpecified() As Boolean
        Get
            Return Me.sampleDateFieldSpecified
        End Get
        Set
            Me.sampleDateFieldSpecified = value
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
    Public Property HarvestDate() As Date
        Get
            Return Me.harvestDateField
        End Get
        Set
            Me.harvestDateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property HarvestDateSpecified() As Boolean
        Get
            Return Me.harvestDateFieldSpecified
        End Get
        Set
            Me.harvestDateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDepthFrom() As Decimal
        Get
            Return Me.sampleDepthFromField
        End Get
        Set
            Me.sampleDepthFromField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SampleDepthFromSpecified() As Boolean
        Get
            Return Me.sampleDepthFromFieldSpecified
        End Get
        Set
            Me.sampleDepthFromFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDepthTo() As Decimal
        Get
            Return Me.sampleDepthToField
        End Get
        Set
            Me.sampleDepthToField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SampleDepthToSpecified() As Boolean
        Get
            Return Me.sampleDepthToFieldSpecified
        End Get
        Set
            Me.sampleDepthToFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property BulkDensity() As Decimal
        Get
            Return Me.bulkDensityField
        End Get
        Set
            Me.bulkDensityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BulkDensitySpecified() As Boolean
        Get
            Return Me.bulkDensityFieldSpecified
        End Get
        Set
            Me.bulkDensityFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TargetYield() As Decimal
        Get
            Return Me.targetYieldField
        End Get
        Set
            Me.targetYieldField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TargetYieldSpecified() As Boolean
        Get
            Return Me.targetYieldFieldSpecified
        End Get
        Set
            Me.targetYieldFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TargetProtein() As Decimal
        Get
            Return Me.targetProteinField
        End Get
        Set
            Me.targetProteinField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TargetProteinSpecified() As Boolean
        Get
            Return Me.targetProteinFieldSpecified
        End Get
        Set
            Me.targetProteinFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1PastPaddockCropID() As Integer
        Get
            Return Me.pUm1PastPaddockCropIDField
        End Get
        Set
            Me.pUm1PastPaddockCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm1PastPaddockCropIDFieldSpecified
        End Get
        Set
            Me.pUm1PastPaddockCropIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2PastPaddockCropID() As Integer
        Get
            Return Me.pUm2PastPaddockCropIDField
        End Get
        Set
            Me.pUm2PastPaddockCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm2PastPaddockCropIDFieldSpecified
        End Get
        Set
            Me.pUm2PastPaddockCropIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3PastPaddockCropID() As Integer
        Get
            Return Me.pUm3PastPaddockCropIDField
        End Get
        Set
            Me.pUm3PastPaddockCropIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3PastPaddockCropIDSpecified() As Boolean
        Get
            Return Me.pUm3PastPaddockCropIDFieldSpecified
        End Get
        Set
            Me.pUm3PastPaddockCropIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1ManureTypeID() As Integer
        Get
            Return Me.pUm1ManureTypeIDField
        End Get
        Set
            Me.pUm1ManureTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm1ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1ManureApplicationID() As Integer
        Get
            Return Me.pUm1ManureApplicationIDField
        End Get
        Set
            Me.pUm1ManureApplicationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm1ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm1ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1ManureRate() As Decimal
        Get
            Return Me.pUm1ManureRateField
        End Get
        Set
            Me.pUm1ManureRateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1ManureRateSpecified() As Boolean
        Get
            Return Me.pUm1ManureRateFieldSpecified
        End Get
        Set
            Me.pUm1ManureRateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2ManureTypeID() As Integer
        Get
            Return Me.pUm2ManureTypeIDField
        End Get
        Set
            Me.pUm2ManureTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm2ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2ManureApplicationID() As Integer
        Get
            Return Me.pUm2ManureApplicationIDField
        End Get
        Set
            Me.pUm2ManureApplicationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm2ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm2ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2ManureRate() As Decimal
        Get
            Return Me.pUm2ManureRateField
        End Get
        Set
            Me.pUm2ManureRateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2ManureRateSpecified() As Boolean
        Get
            Return Me.pUm2ManureRateFieldSpecified
        End Get
        Set
            Me.pUm2ManureRateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3ManureTypeID() As Integer
        Get
            Return Me.pUm3ManureTypeIDField
        End Get
        Set
            Me.pUm3ManureTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm3ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3ManureApplicationID() As Integer
        Get
            Return Me.pUm3ManureApplicationIDField
        End Get
        Set
            Me.pUm3ManureApplicationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm3ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm3ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm3ManureRate() As Decimal
        Get
            Return Me.pUm3ManureRateField
        End Get
        Set
            Me.pUm3ManureRateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm3ManureRateSpecified() As Boolean
        Get
            Return Me.pUm3ManureRateFieldSpecified
        End Get
        Set
            Me.pUm3ManureRateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm4ManureTypeID() As Integer
        Get
            Return Me.pUm4ManureTypeIDField
        End Get
        Set
            Me.pUm4ManureTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm4ManureTypeIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureTypeIDFieldSpecified
        End Get
        Set
            Me.pUm4ManureTypeIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm4ManureApplicationID() As Integer
        Get
            Return Me.pUm4ManureApplicationIDField
        End Get
        Set
            Me.pUm4ManureApplicationIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm4ManureApplicationIDSpecified() As Boolean
        Get
            Return Me.pUm4ManureApplicationIDFieldSpecified
        End Get
        Set
            Me.pUm4ManureApplicationIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm4ManureRate() As Decimal
        Get
            Return Me.pUm4ManureRateField
        End Get
        Set
            Me.pUm4ManureRateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm4ManureRateSpecified() As Boolean
        Get
            Return Me.pUm4ManureRateFieldSpecified
        End Get
        Set
            Me.pUm4ManureRateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CottonCropTypeID() As Integer
        Get
            Return Me.cottonCropTypeIDField
        End Get
        Set
            Me.cottonCropTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CottonCropTypeIDSpecified() As Boolean
        Get
            Return Me.cottonCropTypeIDFieldSpecified
        End Get
        Set
            Me.cottonCropTypeIDFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CottonCompactionFactorID() As Integer
        Get
            Return Me.cottonCompactionFactorIDField
        End Get
        Set
            Me.cottonCompactionFactorIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CottonCompactionFactorIDSpecified() As Boolean
        Get
            Return Me.cottonCompactionFactorIDFieldSpecified
        End Get
        Set
            Me.cottonCompactionFactorIDFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Because this value is Integer, callers converting from a fractional figure decide the
    ''' rounding themselves before assigning it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CottonNAppliedPreplant() As Integer
        Get
            Return Me.cottonNAppliedPreplantField
        End Get
        Set
            Me.cottonNAppliedPreplantField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CottonNAppliedPreplantSpecified() As Boolean
        Get
            Return Me.cottonNAppliedPreplantFieldSpecified
        End Get
        Set
            Me.cottonNAppliedPreplantFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabID() As Integer
        Get
            Return Me.labIDField
        End Get
        Set
            Me.labIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property LabIDSpecified() As Boolean
        Get
            Return Me.labIDFieldSpecified
        End Get
        Set
            Me.labIDFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' When TestTypeIDSpecified is False, the record carries no test type at all in the XML, even
    ''' if this property holds a nonzero number.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TestTypeID() As Integer
        Get
            Return Me.testTypeIDField
        End Get
        Set
            Me.testTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TestTypeIDSpecified() As Boolean
        Get
            Return Me.testTypeIDFieldSpecified
        End Get
        Set
            Me.testTypeIDFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Has no Specified partner because a Nothing string already leaves the attribute out.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PurchaseOrderNo() As String
        Get
            Return Me.purchaseOrderNoField
        End Get
        Set
            Me.purchaseOrderNoField = value
        End Set
    End Property
End Class

''' <summary>
''' Season-year row with three Integer attributes and no Specified flags, so every instance writes
''' all three, using 0 for any not assigned. AnonymousType means it maps to an XML schema type with
''' no name of its own.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentSeasonYear
    
    Private seasonYearIDField As Integer
    
    ''' <summary>
    ''' A plain Integer. Nothing here limits its range or relates it to the Date values on lab test
    ''' records.
    ''' </summary>
    Private growingYearField As Integer
    
    ''' <summary>
    ''' Matches a row of ExportDocumentRef_Season by equal SeasonID values; no reference is held.
    ''' </summary>
    Private seasonIDField As Integer
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SeasonYearID() As Integer
        Get
            Return Me.seasonYearIDField
        End Get
        Set
            Me.seasonYearIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GrowingYear() As Integer
        Get
            Return Me.growingYearField
        End Get
        Set
            Me.growingYearField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SeasonID() As Integer
        Get
            Return Me.seasonIDField
        End Get
        Set
            Me.seasonIDField = value
        End Set
    End Property
End Class

''' <summary>
''' Season lookup with a numeric key and a text description. The key is always written, and the
''' description only when it is not Nothing. SerializableAttribute lets field-based serializers copy
''' both private fields.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_Season
    
    Private seasonIDField As Integer
    
    Private descriptionField As String
    
    ''' <summary>
    ''' Same attribute name and type as ExportDocumentSeasonYear.SeasonID, which is what lets the
    ''' two rows be matched by value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SeasonID() As Integer
        Get
            Return Me.seasonIDField
        End Get
        Set
            Me.seasonIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Contact row. ContactID is the only non-string value and is always written; every other property
''' is a string that is omitted from the XML when Nothing and otherwise written as text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentContact
    
    Private contactIDField As Integer
    
    Private surnameField As String
    
    Private firstNameField As String
    
    Private companyField As String
    
    Private addressField As String
    
    Private cityField As String
    
    Private stateField As String
    
    ''' <summary>
    ''' Postcode and the phone and fax numbers are strings, so leading zeros, spaces and symbols in
    ''' them survive a round trip, which a numeric type would not allow.
    ''' </summary>
    Private postcodeField As String
    
    Private countryField As String
    
    Private phoneWorkField As String
    
    Private phoneHomeField As String
    
    Private phoneMobileField As String
    
    Private faxField As String
    
    ''' <summary>
    ''' Held as given; nothing here checks its format.
    ''' </summary>
    Private emailField As String
    
    Private branchField As String
    
    ''' <summary>
    ''' The only attribute this class writes for every instance, as 0 if never assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ContactID() As Integer
        Get
            Return Me.contactIDField
        End Get
        Set
            Me.contactIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Surname() As String
        Get
            Return Me.surnameField
        End Get
        Set
            Me.surnameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property FirstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set
            Me.firstNameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Company() As String
        Get
            Return Me.companyField
        End Get
        Set
            Me.companyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Address() As String
        Get
            Return Me.addressField
        End Get
        Set
            Me.addressField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property City() As String
        Get
            Return Me.cityField
        End Get
        Set
            Me.cityField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property State() As String
        Get
            Return Me.stateField
        End Get
        Set
            Me.stateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Postcode() As String
        Get
            Return Me.postcodeField
        End Get
        Set
            Me.postcodeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Country() As String
        Get
            Return Me.countryField
        End Get
        Set
            Me.countryField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PhoneWork() As String
        Get
            Return Me.phoneWorkField
        End Get
        Set
            Me.phoneWorkField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PhoneHome() As String
        Get
            Return Me.phoneHomeField
        End Get
        Set
            Me.phoneHomeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PhoneMobile() As String
        Get
            Return Me.phoneMobileField
        End Get
        Set
            Me.phoneMobileField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Fax() As String
        Get
            Return Me.faxField
        End Get
        Set
            Me.faxField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Email() As String
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Branch() As String
        Get
            Return Me.branchField
        End Get
        Set
            Me.branchField = value
        End Set
    End Property
End Class

''' <summary>
''' Crop lookup. CropID and CropTypeID are always written, and Active is optional through
''' ActiveSpecified. CropTypeID matches ExportDocumentRef_CropType.CropTypeID by value.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_Crop
    
    Private cropIDField As Integer
    
    Private cropTypeIDField As Integer
    
    Private descriptionField As String
    
    ''' <summary>
    ''' Boolean attributes are written as true or false; when reading, 1 and 0 are accepted as well.
    ''' </summary>
    Private activeField As Boolean
    
    ''' <summary>
    ''' Example: Active = False with ActiveSpecified True writes Active="false". With
    ''' ActiveSpecified False nothing is written, and reading that back leaves both Active and
    ''' ActiveSpecified False, keeping absent and false distinct only through the flag.
    ''' </summary>
    Private activeFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropID() As Integer
        Get
            Return Me.cropIDField
        End Get
        Set
            Me.cropIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Has no flag, so a crop with no type assigned still writes CropTypeID="0".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropTypeID() As Integer
        Get
            Return Me.cropTypeIDField
        End Get
        Set
            Me.cropTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set
            Me.activeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ActiveSpecified() As Boolean
        Get
            Return Me.activeFieldSpecified
        End Get
        Set
            Me.activeFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Crop type lookup. CropTypeID is always written; Description and AgeUnit are strings omitted when
''' Nothing; YieldUnit and Active are optional values with flags.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_CropType
    
    Private cropTypeIDField As Integer
    
    Private descriptionField As String
    
    ''' <summary>
    ''' AgeUnit is text while YieldUnit is an Integer; the two are stored and written independently
    ''' of each other.
    ''' </summary>
    Private ageUnitField As String
    
    ''' <summary>
    ''' Written only while YieldUnitSpecified is True; a 0 with the flag False never appears in the
    ''' XML.
    ''' </summary>
    Private yieldUnitField As Integer
    
    Private yieldUnitFieldSpecified As Boolean
    
    Private activeField As Boolean
    
    Private activeFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property CropTypeID() As Integer
        Get
            Return Me.cropTypeIDField
        End Get
        Set
            Me.cropTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AgeUnit() As String
        Get
            Return Me.ageUnitField
        End Get
        Set
            Me.ageUnitField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property YieldUnit() As Integer
        Get
            Return Me.yieldUnitField
        End Get
        Set
            Me.yieldUnitField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property YieldUnitSpecified() As Boolean
        Get
            Return Me.yieldUnitFieldSpecified
        End Get
        Set
            Me.yieldUnitFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set
            Me.activeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ActiveSpecified() As Boolean
        Get
            Return Me.activeFieldSpecified
        End Get
        Set
            Me.activeFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Test type row. The ID and the LabID, SampleTypeID and TestTypeTypeID values carry no flags and
''' are always written; Code and Name are strings, and Active is optional. SampleTypeID and
''' TestTypeTypeID match ExportDocumentRef_SampleType and ExportDocumentRef_TestTypeType rows by
''' value.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentTestType
    
    Private testTypeIDField As Integer
    
    ''' <summary>
    ''' Code and Name are separate strings, each omitted when Nothing. Nothing here enforces that
    ''' Code is unique across rows.
    ''' </summary>
    Private codeField As String
    
    Private nameField As String
    
    ''' <summary>
    ''' Always written here, unlike the optional LabID on ExportDocumentLabTestPrelogged, so a test
    ''' type with no lab assigned shows LabID="0".
    ''' </summary>
    Private labIDField As Integer
    
    Private sampleTypeIDField As Integer
    
    ''' <summary>
    ''' Links to ExportDocumentRef_TestTypeType through equal TestTypeTypeID values.
    ''' </summary>
    Private testTypeTypeIDField As Integer
    
    Private activeField As Boolean
    
    Private activeFieldSpecified As Boolean
    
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
    Public Property Code() As String
        Get
            Return Me.codeField
        End Get
        Set
            Me.codeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabID() As Integer
        Get
            Return Me.labIDField
        End Get
        Set
            Me.labIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleTypeID() As Integer
        Get
            Return Me.sampleTypeIDField
        End Get
        Set
            Me.sampleTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TestTypeTypeID() As Integer
        Get
            Return Me.testTypeTypeIDField
        End Get
        Set
            Me.testTypeTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set
            Me.activeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ActiveSpecified() As Boolean
        Get
            Return Me.activeFieldSpecified
        End Get
        Set
            Me.activeFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Lookup for TestTypeTypeID values: a numeric key that is always written, and a description that
''' is written only when not Nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_TestTypeType
    
    Private testTypeTypeIDField As Integer
    
    Private descriptionField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property TestTypeTypeID() As Integer
        Get
            Return Me.testTypeTypeIDField
        End Get
        Set
            Me.testTypeTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
End Class

''' <summary>
''' Sample type lookup. SampleTypeID is always written, Description is omitted when Nothing, and
''' Active is optional through ActiveSpecified.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ExportDocumentRef_SampleType
    
    ''' <summary>
    ''' Same attribute name and type as ExportDocumentTestType.SampleTypeID, so test types are
    ''' matched to this row by value.
    ''' </summary>
    Private sampleTypeIDField As Integer
    
    Private descriptionField As String
    
    Private activeField As Boolean
    
    Private activeFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleTypeID() As Integer
        Get
            Return Me.sampleTypeIDField
        End Get
        Set
            Me.sampleTypeIDField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Active() As Boolean
        Get
            Return Me.activeField
        End Get
        Set
            Me.activeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' As with the other Active flags, leave this False to omit Active entirely; on read,
    ''' XmlSerializer sets it True only if the Active attribute was present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ActiveSpecified() As Boolean
        Get
            Return Me.activeFieldSpecified
        End Get
        Set
            Me.activeFieldSpecified = value
        End Set
    End Property
End Class
