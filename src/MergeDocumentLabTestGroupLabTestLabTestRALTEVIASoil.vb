Option Strict Off
Option Explicit On


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil
    
    ''' <summary>
    ''' LabTestID has no Specified companion, unlike most numeric fields in this class.
    ''' XmlSerializer therefore always writes it, as 0 when it was never assigned. A document
    ''' without the attribute leaves it at 0 after reading.
    ''' </summary>
    Private labTestIDField As Integer
    
    ''' <summary>
    ''' Works as a pair with sampleDepthFromFieldSpecified. XmlSerializer emits the SampleDepthFrom
    ''' attribute only when that flag is True, and it sets the flag to True when it reads the
    ''' attribute. So the pair, not the Double alone, tells whether a depth was given.
    ''' </summary>
    Private sampleDepthFromField As Double
    
    ''' <summary>
    ''' Starts as False, so a newly built object writes no SampleDepthFrom attribute, even after the
    ''' depth is assigned, until this flag is also set.
    ''' </summary>
    Private sampleDepthFromFieldSpecified As Boolean
    
    ''' <summary>
    ''' Uses the same value-plus-flag scheme as the depth-from pair. The two depths are stored
    ''' independently, and nothing checks that SampleDepthTo is at least SampleDepthFrom.
    ''' </summary>
    Private sampleDepthToField As Double
    
    Private sampleDepthToFieldSpecified As Boolean
    
    ''' <summary>
    ''' The Integer identifiers that have a Specified flag, such as this one and the crop, HIID and
    ''' texture IDs, keep 0 with the flag False when the attribute was absent. That is how an absent
    ''' attribute is told apart from a real value of 0.
    ''' </summary>
    Private pU0PastureGrazingUseIDField As Integer
    
    Private pU0PastureGrazingUseIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' String fields need no Specified flag. XmlSerializer leaves a Nothing value out of the XML,
    ''' and an absent attribute leaves the field Nothing on read. An empty string, by contrast, is
    ''' written as an empty attribute.
    ''' </summary>
    Private pU0PastureGrazingUseOtherField As String
    
    ''' <summary>
    ''' Uses a Double with its own flag, so a yield of 0 is written only when
    ''' PU0PastureTargetYieldSpecified is True.
    ''' </summary>
    Private pU0PastureTargetYieldField As Double
    
    Private pU0PastureTargetYieldFieldSpecified As Boolean
    
    Private pU0PastureTargetDSEField As Double
    
    Private pU0PastureTargetDSEFieldSpecified As Boolean
    
    ''' <summary>
    ''' Percent fields here are plain Doubles with no limit to 0 through 100. A value such as 150 or
    ''' -5 is stored and serialized unchanged.
    ''' </summary>
    Private pU0PastureLegumePercentField As Double
    
    Private pU0PastureLegumePercentFieldSpecified As Boolean
    
    ''' <summary>
    ''' The pUm1 fields and the pUm2 fields form two groups with identical names after the prefix
    ''' and identical types. Each member has its own Specified flag, so one group can be filled
    ''' while the other is left out of the XML entirely.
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
    ''' The flags in this group are independent of the pUm1 flags. For example, setting
    ''' PUm1LupinYieldSpecified to True writes PUm1LupinYield only, never PUm2LupinYield.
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
    ''' Uses the same percent handling as the legume fields: no range check, and it is written only
    ''' when gravelPercentFieldSpecified is True.
    ''' </summary>
    Private gravelPercentField As Double
    
    Private gravelPercentFieldSpecified As Boolean
    
    ''' <summary>
    ''' The texture ID is an Integer with its own flag, so an unset texture and a texture ID of 0
    ''' look alike unless RALTEVIASoilTextureIDSpecified is checked.
    ''' </summary>
    Private ralteViaSoilTextureIDField As Integer
    
    Private ralteViaSoilTextureIDFieldSpecified As Boolean
    
    ''' <summary>
    ''' Like pU0PastureGrazingUseOtherField, this has no flag. It is omitted from the XML when
    ''' Nothing.
    ''' </summary>
    Private soilColourField As String
    
    ''' <summary>
    ''' The Date fields have no Specified flag, so both dates are always written. A date that was
    ''' never assigned goes out as the default Date value, formatted by XmlSerializer as an
    ''' xs:dateTime string.
    ''' </summary>
    Private dateCreatedField As Date
    
    ''' <summary>
    ''' Kept separately from dateCreatedField. No setter in this class updates it when other
    ''' properties change, so any change time has to be assigned explicitly.
    ''' </summary>
    Private dateModifiedField As Date
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set
            ' Stores the value without validation, so any Integer, including a negative one, is
            ' kept and serialized exactly as given.
            Me.labTestIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDepthFrom() As Double
        Get
            Return Me.sampleDepthFromField
        End Get
        Set
            ' Assigning the depth does not touch SampleDepthFromSpecified. For example, setting
            ' SampleDepthFrom to 10 and leaving the flag False produces XML with no
            ' SampleDepthFrom attribute, and a round trip reads back 0.
            Me.sampleDepthFromField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SampleDepthFromSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML. XmlSerializer finds it by the naming
            ' convention, the property name plus Specified, and uses it to decide whether
            ' SampleDepthFrom is emitted.
            Return Me.sampleDepthFromFieldSpecified
        End Get
        Set
            ' XmlSerializer calls this setter with True when the SampleDepthFrom attribute is
            ' present during deserialization. When the attribute is absent, the setter is not
            ' called and the flag keeps its current value, which is False on a new object.
            Me.sampleDepthFromFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SampleDepthTo() As Double
        Get
            Return Me.sampleDepthToField
        End Get
        Set
            ' As with SampleDepthFrom, this leaves SampleDepthToSpecified unchanged, so both the
            ' value and the flag must be set for the attribute to appear.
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
    Public Property PU0PastureGrazingUseID() As Integer
        Get
            Return Me.pU0PastureGrazingUseIDField
        End Get
        Set
            ' Setting the ID alone is not enough for output. PU0PastureGrazingUseIDSpecified must
            ' also be True, or the attribute is dropped.
            Me.pU0PastureGrazingUseIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU0PastureGrazingUseIDSpecified() As Boolean
        Get
            Return Me.pU0PastureGrazingUseIDFieldSpecified
        End Get
        Set
            Me.pU0PastureGrazingUseIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0PastureGrazingUseOther() As String
        Get
            ' Returns Nothing when the attribute was absent on read or never assigned, so callers
            ' should not assume a non-null string.
            Return Me.pU0PastureGrazingUseOtherField
        End Get
        Set
            Me.pU0PastureGrazingUseOtherField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0PastureTargetYield() As Double
        Get
            Return Me.pU0PastureTargetYieldField
        End Get
        Set
            ' Stores any Double, including NaN or infinity. XmlSerializer writes such values in
            ' the culture-invariant XML forms rather than the local number format.
            Me.pU0PastureTargetYieldField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU0PastureTargetYieldSpecified() As Boolean
        Get
            Return Me.pU0PastureTargetYieldFieldSpecified
        End Get
        Set
            Me.pU0PastureTargetYieldFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0PastureTargetDSE() As Double
        Get
            Return Me.pU0PastureTargetDSEField
        End Get
        Set
            Me.pU0PastureTargetDSEField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU0PastureTargetDSESpecified() As Boolean
        Get
            Return Me.pU0PastureTargetDSEFieldSpecified
        End Get
        Set
            Me.pU0PastureTargetDSEFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PU0PastureLegumePercent() As Double
        Get
            Return Me.pU0PastureLegumePercentField
        End Get
        Set
            ' No rounding or clamping is applied; the Double is written back with full precision.
            Me.pU0PastureLegumePercentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PU0PastureLegumePercentSpecified() As Boolean
        Get
            Return Me.pU0PastureLegumePercentFieldSpecified
        End Get
        Set
            Me.pU0PastureLegumePercentFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1BacreCropID() As Integer
        Get
            Return Me.pUm1BacreCropIDField
        End Get
        Set
            ' Like every ID setter with a flag, this leaves PUm1BacreCropIDSpecified untouched, so
            ' the attribute is written only if that flag is set separately.
            Me.pUm1BacreCropIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1BacreCropIDSpecified() As Boolean
        Get
            Return Me.pUm1BacreCropIDFieldSpecified
        End Get
        Set
            Me.pUm1BacreCropIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1LupinYield() As Double
        Get
            Return Me.pUm1LupinYieldField
        End Get
        Set
            ' Changing the value after the flag is set keeps the flag True. The new number is then
            ' written with no further step.
            Me.pUm1LupinYieldField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1LupinYieldSpecified() As Boolean
        Get
            Return Me.pUm1LupinYieldFieldSpecified
        End Get
        Set
            Me.pUm1LupinYieldFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1LupinHIID() As Integer
        Get
            Return Me.pUm1LupinHIIDField
        End Get
        Set
            ' Stored without lookup or range check; whatever Integer is given here is what appears
            ' in the XML.
            Me.pUm1LupinHIIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1LupinHIIDSpecified() As Boolean
        Get
            Return Me.pUm1LupinHIIDFieldSpecified
        End Get
        Set
            ' Setting this to False after a value was read suppresses the PUm1LupinHIID attribute
            ' on the next write, while the stored Integer stays in memory.
            Me.pUm1LupinHIIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1PastureProduction() As Double
        Get
            Return Me.pUm1PastureProductionField
        End Get
        Set
            Me.pUm1PastureProductionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1PastureProductionSpecified() As Boolean
        Get
            Return Me.pUm1PastureProductionFieldSpecified
        End Get
        Set
            Me.pUm1PastureProductionFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1PastureDSE() As Double
        Get
            Return Me.pUm1PastureDSEField
        End Get
        Set
            ' Uses the same pass-through as the other Doubles; clearing the output needs
            ' PUm1PastureDSESpecified set to False, not a value of 0.
            Me.pUm1PastureDSEField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1PastureDSESpecified() As Boolean
        Get
            Return Me.pUm1PastureDSEFieldSpecified
        End Get
        Set
            Me.pUm1PastureDSEFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm1PastureLegumePercent() As Double
        Get
            Return Me.pUm1PastureLegumePercentField
        End Get
        Set
            Me.pUm1PastureLegumePercentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm1PastureLegumePercentSpecified() As Boolean
        Get
            Return Me.pUm1PastureLegumePercentFieldSpecified
        End Get
        Set
            Me.pUm1PastureLegumePercentFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2BacreCropID() As Integer
        Get
            Return Me.pUm2BacreCropIDField
        End Get
        Set
            ' Independent of PUm1BacreCropID. The two crop IDs may hold the same value, and
            ' nothing here compares them.
            Me.pUm2BacreCropIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2BacreCropIDSpecified() As Boolean
        Get
            Return Me.pUm2BacreCropIDFieldSpecified
        End Get
        Set
            Me.pUm2BacreCropIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2LupinYield() As Double
        Get
            Return Me.pUm2LupinYieldField
        End Get
        Set
            Me.pUm2LupinYieldField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2LupinYieldSpecified() As Boolean
        Get
            Return Me.pUm2LupinYieldFieldSpecified
        End Get
        Set
            Me.pUm2LupinYieldFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2LupinHIID() As Integer
        Get
            Return Me.pUm2LupinHIIDField
        End Get
        Set
            ' Follows the same rule as PUm1LupinHIID: the value reaches the XML only while
            ' PUm2LupinHIIDSpecified is True.
            Me.pUm2LupinHIIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2LupinHIIDSpecified() As Boolean
        Get
            Return Me.pUm2LupinHIIDFieldSpecified
        End Get
        Set
            Me.pUm2LupinHIIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2PastureProduction() As Double
        Get
            Return Me.pUm2PastureProductionField
        End Get
        Set
            Me.pUm2PastureProductionField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2PastureProductionSpecified() As Boolean
        Get
            Return Me.pUm2PastureProductionFieldSpecified
        End Get
        Set
            Me.pUm2PastureProductionFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2PastureDSE() As Double
        Get
            Return Me.pUm2PastureDSEField
        End Get
        Set
            Me.pUm2PastureDSEField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2PastureDSESpecified() As Boolean
        Get
            Return Me.pUm2PastureDSEFieldSpecified
        End Get
        Set
            Me.pUm2PastureDSEFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property PUm2PastureLegumePercent() As Double
        Get
            Return Me.pUm2PastureLegumePercentField
        End Get
        Set
            Me.pUm2PastureLegumePercentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PUm2PastureLegumePercentSpecified() As Boolean
        Get
            Return Me.pUm2PastureLegumePercentFieldSpecified
        End Get
        Set
            ' The last flag of the pUm2 group. Leaving all six pUm2 flags False omits that whole
            ' group from the element.
            Me.pUm2PastureLegumePercentFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property GravelPercent() As Double
        Get
            Return Me.gravelPercentField
        End Get
        Set
            ' Accepts values outside 0 to 100 unchanged, as the legume percents do.
            Me.gravelPercentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property GravelPercentSpecified() As Boolean
        Get
            Return Me.gravelPercentFieldSpecified
        End Get
        Set
            Me.gravelPercentFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property RALTEVIASoilTextureID() As Integer
        Get
            Return Me.ralteViaSoilTextureIDField
        End Get
        Set
            ' Only stores the Integer; any meaning attached to a texture ID is outside this class.
            Me.ralteViaSoilTextureIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RALTEVIASoilTextureIDSpecified() As Boolean
        Get
            Return Me.ralteViaSoilTextureIDFieldSpecified
        End Get
        Set
            Me.ralteViaSoilTextureIDFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property SoilColour() As String
        Get
            ' Returns Nothing when unset. Because there is no flag, the only way to omit
            ' SoilColour is to leave it Nothing.
            Return Me.soilColourField
        End Get
        Set
            Me.soilColourField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            ' Unlike the flagged properties, a Date assigned here is always serialized, and so is
            ' the default Date when nothing is assigned.
            Me.dateCreatedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set
            ' Receives no automatic update from other setters. The stored value is written exactly
            ' as the caller supplied it.
            Me.dateModifiedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://tempuri.org/SoilMateMerge_v1.xsd")>  _
Public Class MergeDocumentLabTestGroupLabTestLabTestAnalyte
    
    ''' <summary>
    ''' Always written because it has no Specified flag, so an unassigned object emits
    ''' LabTestAnalyteID as 0.
    ''' </summary>
    Private labTestAnalyteIDField As Integer
    
    ''' <summary>
    ''' Shares its name and Integer type with LabTestID in
    ''' MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil. Like that one, it is always written and
    ''' has no flag.
    ''' </summary>
    Private labTestIDField As Integer
    
    ''' <summary>
    ''' Always serialized, so an unassigned AnalyteID goes out as 0, indistinguishable in the XML
    ''' from a real 0.
    ''' </summary>
    Private analyteIDField As Integer
    
    ''' <summary>
    ''' Can hold a text result alongside resultValueField. Both may be present, either may be
    ''' missing, and nothing here checks that they agree.
    ''' </summary>
    Private resultTextField As String
    
    ''' <summary>
    ''' The only flagged field in this class. The numeric result is written only when
    ''' resultValueFieldSpecified is True, so a result of 0 needs that flag to appear.
    ''' </summary>
    Private resultValueField As Double
    
    Private resultValueFieldSpecified As Boolean
    
    ''' <summary>
    ''' Has the same always-written behaviour as the soil class dates, giving the default Date when
    ''' it was never assigned.
    ''' </summary>
    Private dateCreatedField As Date
    
    Private dateModifiedField As Date
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestAnalyteID() As Integer
        Get
            Return Me.labTestAnalyteIDField
        End Get
        Set
            Me.labTestAnalyteIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property LabTestID() As Integer
        Get
            Return Me.labTestIDField
        End Get
        Set
            ' Stores without checking that any matching lab test object exists.
            Me.labTestIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property AnalyteID() As Integer
        Get
            Return Me.analyteIDField
        End Get
        Set
            Me.analyteIDField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ResultText() As String
        Get
            Return Me.resultTextField
        End Get
        Set
            ' Stored as given. Nothing leaves the attribute out, and an empty string is written as
            ' an empty attribute.
            Me.resultTextField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ResultValue() As Double
        Get
            Return Me.resultValueField
        End Get
        Set
            ' Does not set ResultValueSpecified. For example, assigning 6.5 with the flag False
            ' writes no ResultValue, and reading that XML back yields 0 with the flag False.
            Me.resultValueField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ResultValueSpecified() As Boolean
        Get
            Return Me.resultValueFieldSpecified
        End Get
        Set
            ' XmlSerializer sets this to True when ResultValue is present in the input. A caller
            ' that builds objects directly must set it to get ResultValue into the output.
            Me.resultValueFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set
            ' No default is supplied beyond the Date type's own. Creation time must be assigned
            ' explicitly or the default goes out.
            Me.dateCreatedField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set
            ' Independent of DateCreated, and no check requires it to be later than the creation
            ' date.
            Me.dateModifiedField = value
        End Set
    End Property
End Class
