''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class ExportDocumentLabTestGroup
    
    ''' <summary>
    ''' These are serialized as zero or more LabTestGroupRALTEVIA child elements directly under the
    ''' group, with no wrapper element. Both a null array and an empty one write nothing, so code
    ''' reading this property after deserialization must allow for Nothing.
    ''' </summary>
    Private labTestGroupRALTEVIAField() As ExportDocumentLabTestGroupLabTestGroupRALTEVIA
    
    ''' <summary>
    ''' Each item becomes a repeated LabTest child element, written after the LabTestGroupRALTEVIA
    ''' elements because the serializer follows the declared member order.
    ''' </summary>
    Private labTestField() As ExportDocumentLabTestGroupLabTest
    
    ''' <summary>
    ''' The group's numeric ID attribute. It has no Specified flag, unlike SampleMonth, so an unset
    ''' value is written as LabTestGroupID="0". On reading, a missing attribute and an explicit 0
    ''' both leave 0 here.
    ''' </summary>
    Private labTestGroupIDField As Integer
    
    ''' <summary>
    ''' Reference text written as the group's ReportRef attribute, and Nothing omits the attribute.
    ''' The LabTest class keeps its own ReportRef, and nothing in these classes copies one into the
    ''' other.
    ''' </summary>
    Private reportRefField As String
    
    ''' <summary>
    ''' Month value stored with no range check. Any Integer, such as 0, 13 or -1, is kept and
    ''' written as given, but only while sampleMonthFieldSpecified is True.
    ''' </summary>
    Private sampleMonthField As Integer
    
    ''' <summary>
    ''' Companion flag that the serializer finds by the SampleMonth + "Specified" naming rule. False
    ''' suppresses the SampleMonth attribute on write. On read, the serializer sets it to True only
    ''' when that attribute is present.
    ''' </summary>
    Private sampleMonthFieldSpecified As Boolean

    ''' <summary>
    ''' The serializer needs a public parameterless constructor to create this type while reading.
    ''' Nothing is initialised here, so both arrays start as Nothing, the integers as 0 and the flag
    ''' as False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestGroupRALTEVIA")>  _
    Public Property LabTestGroupRALTEVIA() As ExportDocumentLabTestGroupLabTestGroupRALTEVIA()
        Get
            ' Returns the stored array reference itself, so changing an element through it changes
            ' what this group will serialize.
            Return Me.labTestGroupRALTEVIAField
        End Get
        Set(ByVal value As ExportDocumentLabTestGroupLabTestGroupRALTEVIA())
            ' Stores the caller's array reference without copying or validating it. Nothing is
            ' accepted and later serializes as no LabTestGroupRALTEVIA elements.
            Me.labTestGroupRALTEVIAField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTest")>  _
    Public Property LabTest() As ExportDocumentLabTestGroupLabTest()
        Get
            ' Returns the stored array. The LabTest elements are written in the array's index
            ' order, so reordering the array reorders the XML.
            Return Me.labTestField
        End Get
        Set(ByVal value As ExportDocumentLabTestGroupLabTest())
            ' Replaces the whole array. The LabTestGroupID on each LabTest item is not checked
            ' against this group's LabTestGroupID, so keeping them equal is up to the caller.
            Me.labTestField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestGroupID() As Integer
        Get
            ' With no Specified flag, a reader cannot tell a group that had LabTestGroupID="0"
            ' from one whose element lacked the attribute.
            Return Me.labTestGroupIDField
        End Get
        Set(ByVal value As Integer)
            ' No uniqueness or sign check is made, and the value is written as given: for example,
            ' -5 becomes LabTestGroupID="-5".
            Me.labTestGroupIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The attribute takes the property name because no name argument is given. Renaming ReportRef
    ''' therefore changes the XML attribute name, and documents that use the current name would no
    ''' longer fill it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ReportRef() As String
        Get
            Return Me.reportRefField
        End Get
        Set(ByVal value As String)
            ' Any string is stored. Characters that XML needs escaped, such as & or <, are escaped
            ' by the serializer on write, not here.
            Me.reportRefField = value
        End Set
    End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()>  _
  Public Property SampleMonth() As Integer
      Get
          ' Returns the stored month even when SampleMonthSpecified is False, so a caller should
          ' check that flag first. An unspecified month reads as 0.
          Return Me.sampleMonthField
      End Get
      Set(ByVal value As Integer)
          ' Setting the month does not set SampleMonthSpecified. For example, SampleMonth = 3
          ' alone writes no SampleMonth attribute; SampleMonthSpecified = True must also be set.
          Me.sampleMonthField = value
      End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlIgnoreAttribute()>  _
  Public Property SampleMonthSpecified() As Boolean
      Get
          ' XmlIgnore keeps this flag from becoming an attribute of its own. It only decides
          ' whether SampleMonth is written and records whether it was read.
          Return Me.sampleMonthFieldSpecified
      End Get
      Set(ByVal value As Boolean)
          ' Setting True while the month is still 0 writes SampleMonth="0", which a reader will
          ' take as a supplied month.
          Me.sampleMonthFieldSpecified = value
      End Set
  End Property

End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class ExportDocumentLabTestGroupLabTestGroupRALTEVIA

    ''' <summary>
    ''' Numeric group ID on a LabTestGroupRALTEVIA element. Unlike the parent group's
    ''' LabTestGroupID, this one has a Specified flag, so it can be left out of the XML.
    ''' </summary>
    Private labTestGroupIDField As Integer

    ''' <summary>
    ''' When False, the LabTestGroupID attribute is omitted on write. On read, the serializer sets
    ''' it True only when that attribute appears.
    ''' </summary>
    Private labTestGroupIDFieldSpecified As Boolean

    ''' <summary>
    ''' String attribute with no Specified flag. Nothing omits it, and any other value is written
    ''' verbatim.
    ''' </summary>
    Private growerAccountField As String

    ''' <summary>
    ''' Each Boolean in this class pairs with a Specified flag, giving three states: attribute
    ''' absent, "false" or "true". On read, the serializer also accepts "1" and "0".
    ''' </summary>
    Private vRTCompoundField As Boolean

    ''' <summary>
    ''' Example: VRTCompound = True with this flag False writes nothing. A reader then sees
    ''' VRTCompound False and VRTCompoundSpecified False, so the True is lost.
    ''' </summary>
    Private vRTCompoundFieldSpecified As Boolean

    ''' <summary>
    ''' The two PatchOutTD Booleans and the two VRTTD Booleans are independent attributes, and
    ''' nothing here makes one depend on another.
    ''' </summary>
    Private patchOutTDFertilizersField As Boolean

    Private patchOutTDFertilizersFieldSpecified As Boolean

    Private patchOutTDAmendmentsField As Boolean

    Private patchOutTDAmendmentsFieldSpecified As Boolean

    Private vRTTDFertilizersField As Boolean

    Private vRTTDFertilizersFieldSpecified As Boolean

    Private vRTTDAmendmentsField As Boolean

    Private vRTTDAmendmentsFieldSpecified As Boolean

    ''' <summary>
    ''' Free-text attribute. Like the other String members of this class, it has no Specified flag
    ''' and is left out only when Nothing.
    ''' </summary>
    Private pastFertilizerUseField As String

    Private originalVegetationField As String

    Private irrigationUsedField As Boolean

    Private irrigationUsedFieldSpecified As Boolean

    Private foliarSpray3MonthField As Boolean

    Private foliarSpray3MonthFieldSpecified As Boolean

    Private fertilizerAmendment3MonthField As Boolean

    Private fertilizerAmendment3MonthFieldSpecified As Boolean

    Private growthProblemsObservedField As Boolean

    Private growthProblemsObservedFieldSpecified As Boolean

    ''' <summary>
    ''' addFertField and addFertVRTField are separate answers. Nothing here requires AddFert to be
    ''' True when AddFertVRT is.
    ''' </summary>
    Private addFertField As Boolean

    Private addFertFieldSpecified As Boolean

    Private addFertVRTField As Boolean

    Private addFertVRTFieldSpecified As Boolean

    Private foliarField As Boolean

    Private foliarFieldSpecified As Boolean

    Private foliarPatchOutField As Boolean

    Private foliarPatchOutFieldSpecified As Boolean

    ''' <summary>
    ''' The last two members are strings, so unlike the Boolean questions above they hold any text
    ''' and have no Specified pair.
    ''' </summary>
    Private fertAmendThisSeasonField As String

    Private fertHerbInLastMonthField As String

    ''' <summary>
    ''' Public parameterless constructor that the serializer uses when reading. Every Boolean and
    ''' flag starts False, and every String starts as Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property LabTestGroupID() As Integer
        Get
            ' Returns the stored ID whatever LabTestGroupIDSpecified holds. An unspecified ID
            ' reads as 0.
            Return Me.labTestGroupIDField
        End Get
        Set(ByVal value As Integer)
            ' Setting the ID leaves LabTestGroupIDSpecified unchanged, so both must be set for the
            ' attribute to be written.
            Me.labTestGroupIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LabTestGroupIDSpecified() As Boolean
        Get
            Return Me.labTestGroupIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting this True with an ID of 0 writes LabTestGroupID="0".
            Me.labTestGroupIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property GrowerAccount() As String
        Get
            Return Me.growerAccountField
        End Get
        Set(ByVal value As String)
            ' Value and value name the same parameter, because Visual Basic identifiers ignore
            ' case.
            Me.growerAccountField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property VRTCompound() As Boolean
        Get
            Return Me.vRTCompoundField
        End Get
        Set(ByVal value As Boolean)
            ' Does not touch VRTCompoundSpecified, so the pair must be set together.
            Me.vRTCompoundField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VRTCompoundSpecified() As Boolean
        Get
            Return Me.vRTCompoundFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' XmlIgnore keeps this flag out of the XML, while the serializer still consults and
            ' sets it through the naming rule.
            Me.vRTCompoundFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property PatchOutTDFertilizers() As Boolean
        Get
            Return Me.patchOutTDFertilizersField
        End Get
        Set(ByVal value As Boolean)
            Me.patchOutTDFertilizersField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PatchOutTDFertilizersSpecified() As Boolean
        Get
            Return Me.patchOutTDFertilizersFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' The same rule holds for each Specified property in this class: False omits the
            ' matching attribute, whatever the Boolean holds.
            Me.patchOutTDFertilizersFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property PatchOutTDAmendments() As Boolean
        Get
            Return Me.patchOutTDAmendmentsField
        End Get
        Set(ByVal value As Boolean)
            Me.patchOutTDAmendmentsField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PatchOutTDAmendmentsSpecified() As Boolean
        Get
            Return Me.patchOutTDAmendmentsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.patchOutTDAmendmentsFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property VRTTDFertilizers() As Boolean
        Get
            Return Me.vRTTDFertilizersField
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDFertilizersField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VRTTDFertilizersSpecified() As Boolean
        Get
            Return Me.vRTTDFertilizersFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDFertilizersFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property VRTTDAmendments() As Boolean
        Get
            Return Me.vRTTDAmendmentsField
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDAmendmentsField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VRTTDAmendmentsSpecified() As Boolean
        Get
            Return Me.vRTTDAmendmentsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.vRTTDAmendmentsFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property PastFertilizerUse() As String
        Get
            ' Returns Nothing after reading an element that lacked the PastFertilizerUse
            ' attribute.
            Return Me.pastFertilizerUseField
        End Get
        Set(ByVal value As String)
            Me.pastFertilizerUseField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property OriginalVegetation() As String
        Get
            Return Me.originalVegetationField
        End Get
        Set(ByVal value As String)
            ' No format or length check is applied, and the text is written as given.
            Me.originalVegetationField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property IrrigationUsed() As Boolean
        Get
            Return Me.irrigationUsedField
        End Get
        Set(ByVal value As Boolean)
            Me.irrigationUsedField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IrrigationUsedSpecified() As Boolean
        Get
            Return Me.irrigationUsedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Example: IrrigationUsed False with this flag True writes IrrigationUsed="false",
            ' which differs from leaving the attribute out.
            Me.irrigationUsedFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property FoliarSpray3Month() As Boolean
        Get
            Return Me.foliarSpray3MonthField
        End Get
        Set(ByVal value As Boolean)
            Me.foliarSpray3MonthField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FoliarSpray3MonthSpecified() As Boolean
        Get
            Return Me.foliarSpray3MonthFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.foliarSpray3MonthFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property FertilizerAmendment3Month() As Boolean
        Get
            Return Me.fertilizerAmendment3MonthField
        End Get
        Set(ByVal value As Boolean)
            ' Stores the value only. Whether it reaches the XML still depends on
            ' FertilizerAmendment3MonthSpecified.
            Me.fertilizerAmendment3MonthField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FertilizerAmendment3MonthSpecified() As Boolean
        Get
            Return Me.fertilizerAmendment3MonthFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fertilizerAmendment3MonthFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property GrowthProblemsObserved() As Boolean
        Get
            Return Me.growthProblemsObservedField
        End Get
        Set(ByVal value As Boolean)
            Me.growthProblemsObservedField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GrowthProblemsObservedSpecified() As Boolean
        Get
            Return Me.growthProblemsObservedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.growthProblemsObservedFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property AddFert() As Boolean
        Get
            Return Me.addFertField
        End Get
        Set(ByVal value As Boolean)
            ' Does not set AddFertSpecified, so AddFert = True alone is not written.
            Me.addFertField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AddFertSpecified() As Boolean
        Get
            Return Me.addFertFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.addFertFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property AddFertVRT() As Boolean
        Get
            Return Me.addFertVRTField
        End Get
        Set(ByVal value As Boolean)
            Me.addFertVRTField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AddFertVRTSpecified() As Boolean
        Get
            Return Me.addFertVRTFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.addFertVRTFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property Foliar() As Boolean
        Get
            Return Me.foliarField
        End Get
        Set(ByVal value As Boolean)
            ' Foliar, FoliarSpray3Month and FoliarPatchOut are separate attributes. Setting one
            ' changes neither of the others nor their flags.
            Me.foliarField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FoliarSpecified() As Boolean
        Get
            Return Me.foliarFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.foliarFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property FoliarPatchOut() As Boolean
        Get
            Return Me.foliarPatchOutField
        End Get
        Set(ByVal value As Boolean)
            Me.foliarPatchOutField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property FoliarPatchOutSpecified() As Boolean
        Get
            Return Me.foliarPatchOutFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' False here omits FoliarPatchOut even when Foliar is written.
            Me.foliarPatchOutFieldSpecified = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property FertAmendThisSeason() As String
        Get
            Return Me.fertAmendThisSeasonField
        End Get
        Set(ByVal value As String)
            ' Text is stored and written as given. Nothing omits the FertAmendThisSeason
            ' attribute.
            Me.fertAmendThisSeasonField = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property FertHerbInLastMonth() As String
        Get
            Return Me.fertHerbInLastMonthField
        End Get
        Set(ByVal value As String)
            ' Like FertAmendThisSeason, this string has no Specified pair and is left out only
            ' when Nothing.
            Me.fertHerbInLastMonthField = Value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class ExportDocumentLabTestGroupLabTest

    ''' <summary>
    ''' Each child array starts as Nothing and is filled only by its setter or, on read, by the
    ''' serializer when matching elements exist.
    ''' </summary>
    Private labTestRALTEVIAField() As ExportDocumentLabTestGroupLabTestLabTestRALTEVIA

    Private labTestRALTEVIASoilField() As ExportDocumentLabTestGroupLabTestLabTestRALTEVIASoil

    Private labTestRALTEVIAPlantField() As ExportDocumentLabTestGroupLabTestLabTestRALTEVIAPlant

    ''' <summary>
    ''' The four child arrays are written in their declared order: LabTestRALTEVIA,
    ''' LabTestRALTEVIASoil, LabTestRALTEVIAPlant, then LabTestAnalyte. Each item becomes a repeated
    ''' element with no wrapper, and a null array writes no elements.
    ''' </summary>
    Private labTestAnalyteField() As ExportDocumentLabTestGroupLabTestLabTestAnalyte

    ''' <summary>
    ''' Test ID written on each LabTest element. It has no Specified flag, so it appears as 0 when
    ''' unset.
    ''' </summary>
    Private labTestIDField As Integer

    ''' <summary>
    ''' Held separately from the parent group's LabTestGroupID. Nothing links the two, so they can
    ''' disagree.
    ''' </summary>
    Private labTestGroupIDField As Integer

    ''' <summary>
    ''' Paddock section ID, written only while paddockSectionIDFieldSpecified is True.
    ''' </summary>
    Private paddockSectionIDField As Integer

    Private paddockSectionIDFieldSpecified As Boolean

    ''' <summary>
    ''' Sequence has no Specified flag and is written as given. The XML element order comes from the
    ''' parent's LabTest array, not from this number.
    ''' </summary>
    Private sequenceField As Integer

    Private testTypeIDField As Integer

    Private reportRefField As String

    Private sampleBagRefField As String

    ''' <summary>
    ''' SampleDate has no Specified flag, so an unset value is written as the Date default,
    ''' SampleDate="0001-01-01T00:00:00".
    ''' </summary>
    Private sampleDateField As Date

    ''' <summary>
    ''' Optional date, written only while plantingDateFieldSpecified is True.
    ''' </summary>
    Private plantingDateField As Date

    Private plantingDateFieldSpecified As Boolean

    ''' <summary>
    ''' CropID is an Integer always written, while cropOtherField is a separate string. Nothing here
    ''' requires one when the other is set.
    ''' </summary>
    Private cropIDField As Integer

    Private cropOtherField As String

    Private cropVarietyField As String

    ''' <summary>
    ''' Same arrangement as the crop fields: an Integer ID without a Specified flag, plus an
    ''' independent text field.
    ''' </summary>
    Private growthStageIDField As Integer

    Private growthStageOtherField As String

    Private resultSourceIDField As Integer

    Private barcodeField As String

    ''' <summary>
    ''' Optional date. Unlike sampleDateField, it has a Specified flag, so it can be left out
    ''' instead of being written as the default date.
    ''' </summary>
    Private analysisDateField As Date

    Private analysisDateFieldSpecified As Boolean

    Private receivedDateField As Date

    Private receivedDateFieldSpecified As Boolean

    ''' <summary>
    ''' The Lab_ location fields are strings written verbatim with no parsing. The numeric
    ''' LatitudeGPS and LongitudeGPS below are separate, and nothing here converts between them.
    ''' </summary>
    Private lab_LatitudeGPSField As String

    Private lab_LongitudeGPSField As String

    Private lab_AltitudeField As String

    Private lab_GridReferenceField As String

    ''' <summary>
    ''' Single holds about seven significant digits, so finer coordinates are rounded when stored.
    ''' The serializer writes the value with a dot as decimal separator, whatever the current
    ''' culture.
    ''' </summary>
    Private latitudeGPSField As Single

    Private latitudeGPSFieldSpecified As Boolean

    Private longitudeGPSField As Single

    Private longitudeGPSFieldSpecified As Boolean

    ''' <summary>
    ''' Parameterless constructor required by the serializer. Arrays start as Nothing, numbers as 0,
    ''' dates as the Date default and flags as False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestRALTEVIA")> _
    Public Property LabTestRALTEVIA() As ExportDocumentLabTestGroupLabTestLabTestRALTEVIA()
        Get
            ' Returns the stored array reference. The elements are written in index order as
            ' LabTestRALTEVIA children, before any LabTestRALTEVIASoil element.
            Return Me.labTestRALTEVIAField
        End Get
        Set(ByVal value As ExportDocumentLabTestGroupLabTestLabTestRALTEVIA())
            ' Stores the array reference without copying, so later changes to that array by the
            ' caller show up in the serialized output.
            Me.labTestRALTEVIAField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestRALTEVIASoil")> _
    Public Property LabTestRALTEVIASoil() As ExportDocumentLabTestGroupLabTestLabTestRALTEVIASoil()
        Get
            Return Me.labTestRALTEVIASoilField
        End Get
        Set(ByVal value As ExportDocumentLabTestGroupLabTestLabTestRALTEVIASoil())
            ' Nothing is accepted and writes no LabTestRALTEVIASoil elements.
            Me.labTestRALTEVIASoilField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestRALTEVIAPlant")> _
    Public Property LabTestRALTEVIAPlant() As ExportDocumentLabTestGroupLabTestLabTestRALTEVIAPlant()
        Get
            Return Me.labTestRALTEVIAPlantField
        End Get
        Set(ByVal value As ExportDocumentLabTestGroupLabTestLabTestRALTEVIAPlant())
            ' Replaces the whole plant array. No link is checked between its items and this test's
            ' LabTestID.
            Me.labTestRALTEVIAPlantField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestAnalyte")> _
    Public Property LabTestAnalyte() As ExportDocumentLabTestGroupLabTestLabTestAnalyte()
        Get
            Return Me.labTestAnalyteField
        End Get
        Set(ByVal value As ExportDocumentLabTestGroupLabTestLabTestAnalyte())
            ' Nothing writes no LabTestAnalyte elements. On read, this stays Nothing when no such
            ' element appears.
            Me.labTestAnalyteField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set(ByVal value As Integer)
            ' No uniqueness check is made, so duplicate IDs across LabTest items are written as
            ' they are.
            Me.labTestIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestGroupID() As Integer
        Get
            Return Me.labTestGroupIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestGroupIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionID() As Integer
        Get
            Return Me.paddockSectionIDField
        End Get
        Set(ByVal value As Integer)
            ' Setting the ID does not set PaddockSectionIDSpecified, so both are needed for the
            ' attribute to appear.
            Me.paddockSectionIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PaddockSectionIDSpecified() As Boolean
        Get
            Return Me.paddockSectionIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' True with an ID of 0 writes PaddockSectionID="0".
            Me.paddockSectionIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Sequence() As Integer
        Get
            Return Me.sequenceField
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is stored, including gaps or repeats between LabTest items.
            Me.sequenceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TestTypeID() As Integer
        Get
            Return Me.testTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.testTypeIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ReportRef() As String
        Get
            Return Me.reportRefField
        End Get
        Set(ByVal value As String)
            Me.reportRefField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleBagRef() As String
        Get
            Return Me.sampleBagRefField
        End Get
        Set(ByVal value As String)
            Me.sampleBagRefField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleDate() As Date
        Get
            Return Me.sampleDateField
        End Get
        Set(ByVal value As Date)
            ' The serializer writes the date with its time part. A Local date gains a UTC offset
            ' and a Utc date gains a trailing Z, so the Kind of the value set here shapes the
            ' text.
            Me.sampleDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PlantingDate() As Date
        Get
            Return Me.plantingDateField
        End Get
        Set(ByVal value As Date)
            ' Does not set PlantingDateSpecified. A date assigned alone is not written.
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
            ' On read, this becomes True only when a PlantingDate attribute was present. Otherwise
            ' PlantingDate keeps the Date default.
            Me.plantingDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropID() As Integer
        Get
            Return Me.cropIDField
        End Get
        Set(ByVal value As Integer)
            Me.cropIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropOther() As String
        Get
            Return Me.cropOtherField
        End Get
        Set(ByVal value As String)
            Me.cropOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property CropVariety() As String
        Get
            Return Me.cropVarietyField
        End Get
        Set(ByVal value As String)
            Me.cropVarietyField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowthStageID() As Integer
        Get
            Return Me.growthStageIDField
        End Get
        Set(ByVal value As Integer)
            Me.growthStageIDField = value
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
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ResultSourceID() As Integer
        Get
            Return Me.resultSourceIDField
        End Get
        Set(ByVal value As Integer)
            Me.resultSourceIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Barcode() As String
        Get
            Return Me.barcodeField
        End Get
        Set(ByVal value As String)
            Me.barcodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AnalysisDate() As Date
        Get
            Return Me.analysisDateField
        End Get
        Set(ByVal value As Date)
            ' Setting a date leaves AnalysisDateSpecified untouched.
            Me.analysisDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AnalysisDateSpecified() As Boolean
        Get
            Return Me.analysisDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' False omits AnalysisDate even when a real date is stored.
            Me.analysisDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ReceivedDate() As Date
        Get
            Return Me.receivedDateField
        End Get
        Set(ByVal value As Date)
            Me.receivedDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ReceivedDateSpecified() As Boolean
        Get
            Return Me.receivedDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' True with an unset date writes ReceivedDate="0001-01-01T00:00:00".
            Me.receivedDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Lab_LatitudeGPS() As String
        Get
            Return Me.lab_LatitudeGPSField
        End Get
        Set(ByVal value As String)
            ' Stored without checking that the text is a number.
            Me.lab_LatitudeGPSField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Lab_LongitudeGPS() As String
        Get
            Return Me.lab_LongitudeGPSField
        End Get
        Set(ByVal value As String)
            Me.lab_LongitudeGPSField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Lab_Altitude() As String
        Get
            Return Me.lab_AltitudeField
        End Get
        Set(ByVal value As String)
            Me.lab_AltitudeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Lab_GridReference() As String
        Get
            Return Me.lab_GridReferenceField
        End Get
        Set(ByVal value As String)
            Me.lab_GridReferenceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LatitudeGPS() As Single
        Get
            Return Me.latitudeGPSField
        End Get
        Set(ByVal value As Single)
            ' Setting the value leaves LatitudeGPSSpecified unchanged. Both must be set for
            ' LatitudeGPS to be written.
            Me.latitudeGPSField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LatitudeGPSSpecified() As Boolean
        Get
            Return Me.latitudeGPSFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' On read, this becomes True only when a LatitudeGPS attribute was present. Otherwise
            ' the latitude reads as 0.
            Me.latitudeGPSFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LongitudeGPS() As Single
        Get
            Return Me.longitudeGPSField
        End Get
        Set(ByVal value As Single)
            Me.longitudeGPSField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LongitudeGPSSpecified() As Boolean
        Get
            Return Me.longitudeGPSFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' False omits LongitudeGPS even when LatitudeGPS is written, so one coordinate can
            ' appear without the other.
            Me.longitudeGPSFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Partial Public Class ExportDocumentLabTestGroupLabTestLabTestRALTEVIA

    ''' <summary>
    ''' Test ID on the LabTestRALTEVIA child. It is stored apart from the parent LabTest's LabTestID
    ''' and is not checked against it.
    ''' </summary>
    Private labTestIDField As Integer

    ''' <summary>
    ''' Neither date here has a Specified flag, so an unset value is written as 0001-01-01T00:00:00,
    ''' unlike the optional dates on LabTest.
    ''' </summary>
    Private analysisDateField As Date

    Private receivedDateField As Date

    ''' <summary>
    ''' The three RALTEVIA type and zone IDs have no Specified flag and are always written, as 0
    ''' when unset.
    ''' </summary>
    Private ralteViaSampleTypeIDField As Integer

    ''' <summary>
    ''' Text attribute. Nothing omits it; there is no Specified pair.
    ''' </summary>
    Private sampleTypeOtherField As String

    Private ralteViaBacreHortiTypeIDField As Integer

    Private bacreHortiTypeOtherField As String

    Private ralteViaZoneIDField As Integer

    ''' <summary>
    ''' The PU0 and PU1 crop IDs each pair with a Specified flag. Each also has a matching Other
    ''' string that is written independently of that flag.
    ''' </summary>
    Private pU0BacreCropIDField As Integer

    ''' <summary>
    ''' False omits PU0BacreCropID on write. On read, it is True only when the attribute is present.
    ''' </summary>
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

    ''' <summary>
    ''' Plain string attribute, omitted only when Nothing.
    ''' </summary>
    Private pU0CropVarietyField As String

    ''' <summary>
    ''' Double value written in invariant form. NaN is written as "NaN" and infinities as "INF" or
    ''' "-INF", and the serializer reads those same forms back.
    ''' </summary>
    Private pU0CropTargetYieldField As Double

    ''' <summary>
    ''' When False, PU0CropTargetYield is omitted, so an unset yield is not written as 0.
    ''' </summary>
    Private pU0CropTargetYieldFieldSpecified As Boolean

    Private pU0CropTargetQualityField As String

    ''' <summary>
    ''' Parameterless constructor the serializer uses when reading. Integers, the Double and flags
    ''' start at 0 or False, dates at the Date default and strings at Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set(ByVal value As Integer)
            Me.labTestIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AnalysisDate() As Date
        Get
            Return Me.analysisDateField
        End Get
        Set(ByVal value As Date)
            ' Any Date is accepted, and nothing orders it against ReceivedDate.
            Me.analysisDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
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
    Public Property RALTEVIASampleTypeID() As Integer
        Get
            Return Me.ralteViaSampleTypeIDField
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is stored. An unset value goes out as 0.
            Me.ralteViaSampleTypeIDField = value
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
    Public Property RALTEVIABacreHortiTypeID() As Integer
        Get
            Return Me.ralteViaBacreHortiTypeIDField
        End Get
        Set(ByVal value As Integer)
            Me.ralteViaBacreHortiTypeIDField = value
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
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property RALTEVIAZoneID() As Integer
        Get
            Return Me.ralteViaZoneIDField
        End Get
        Set(ByVal value As Integer)
            ' Written on every element in the same way as the other two RALTEVIA IDs.
            Me.ralteViaZoneIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0BacreCropID() As Integer
        Get
            Return Me.pU0BacreCropIDField
        End Get
        Set(ByVal value As Integer)
            ' Setting this leaves PU0BacreCropIDSpecified unchanged, so both must be set.
            Me.pU0BacreCropIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0BacreCropIDSpecified() As Boolean
        Get
            Return Me.pU0BacreCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pU0BacreCropIDFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0BacreCropOther() As String
        Get
            Return Me.pU0BacreCropOtherField
        End Get
        Set(ByVal value As String)
            ' Written even when PU0BacreCropIDSpecified is False, as long as the text is not
            ' Nothing.
            Me.pU0BacreCropOtherField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0HortiCropID() As Integer
        Get
            Return Me.pU0HortiCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pU0HortiCropIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0HortiCropIDSpecified() As Boolean
        Get
            Return Me.pU0HortiCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' True with a stored 0 writes PU0HortiCropID="0".
            Me.pU0HortiCropIDFieldSpecified = value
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
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU1BacreCropID() As Integer
        Get
            Return Me.pU1BacreCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pU1BacreCropIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU1BacreCropIDSpecified() As Boolean
        Get
            Return Me.pU1BacreCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' False omits PU1BacreCropID even when PU1BacreCropOther is written.
            Me.pU1BacreCropIDFieldSpecified = value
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
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU1HortiCropID() As Integer
        Get
            Return Me.pU1HortiCropIDField
        End Get
        Set(ByVal value As Integer)
            Me.pU1HortiCropIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU1HortiCropIDSpecified() As Boolean
        Get
            Return Me.pU1HortiCropIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' On read, this is True only if PU1HortiCropID was present.
            Me.pU1HortiCropIDFieldSpecified = value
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
    Public Property PU0CropTargetYield() As Double
        Get
            Return Me.pU0CropTargetYieldField
        End Get
        Set(ByVal value As Double)
            ' Setting the yield does not set PU0CropTargetYieldSpecified. For example, 12.5 alone
            ' writes no attribute.
            Me.pU0CropTargetYieldField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PU0CropTargetYieldSpecified() As Boolean
        Get
            Return Me.pU0CropTargetYieldFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' True with a stored 0 writes PU0CropTargetYield="0".
            Me.pU0CropTargetYieldFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PU0CropTargetQuality() As String
        Get
            Return Me.pU0CropTargetQualityField
        End Get
        Set(ByVal value As String)
            ' Text attribute with no Specified pair. Nothing omits it.
            Me.pU0CropTargetQualityField = value
        End Set
    End Property
End Class
