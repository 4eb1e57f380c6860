' Holds one named set of evaluation figures as attributes for XmlSerializer: three cost values, a
' price, an interest rate, a loan term in months, overhead costs, a summer rain flag and a grain
' grade ID. Almost every numeric or Boolean value has a Specified flag that the serializer reads
' by name. When a flag is False, that value's attribute is left out on write, and on read the flag
' turns True only when the attribute was present. Only EvaluationModelParameterID, the name and
' local reference strings, and the two dates lack such a flag. No arithmetic happens here, and
' each figure is stored and returned exactly as set.
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/SoilMateMerge_v1.xsd")> _
Partial Public Class MergeDocumentEvaluationModelParameter

    ''' <summary>
    ''' Always written, so a new object writes EvaluationModelParameterID="0".
    ''' </summary>
    Private evaluationModelParameterIDField As Integer

    ''' <summary>
    ''' The serializer writes Doubles in invariant form, so 12.5 becomes "12.5" whatever the
    ''' machine's culture.
    ''' </summary>
    Private nkgCostField As Double

    ''' <summary>
    ''' This flag starts False, so setting NkgCost alone writes nothing: NkgCost = 12.5 with
    ''' NkgCostSpecified False gives no attribute, and reading that XML back yields NkgCost 0.
    ''' </summary>
    Private nkgCostFieldSpecified As Boolean

    Private pkgCostField As Double

    Private pkgCostFieldSpecified As Boolean

    Private priceField As Double

    Private priceFieldSpecified As Boolean

    ''' <summary>
    ''' The name string is written only when not Nothing; no uniqueness is enforced between
    ''' parameter sets here.
    ''' </summary>
    Private evaluationModelParameterNameField As String

    Private kkgCostField As Double

    Private kkgCostFieldSpecified As Boolean

    ''' <summary>
    ''' InterestRate is stored as given, with no scaling or range check, so 5 and 0.05 are both kept
    ''' unchanged.
    ''' </summary>
    Private interestRateField As Double

    Private interestRateFieldSpecified As Boolean

    ''' <summary>
    ''' LoanMonths is a Double, so fractional values such as 1.5 are kept and written.
    ''' </summary>
    Private loanMonthsField As Double

    Private loanMonthsFieldSpecified As Boolean

    Private overheadCostsField As Double

    Private overheadCostsFieldSpecified As Boolean

    ''' <summary>
    ''' SummerRain has its own flag, so a reader can tell an explicit false (flag True) from an
    ''' absent attribute (flag False, value False).
    ''' </summary>
    Private summerRainField As Boolean

    Private summerRainFieldSpecified As Boolean

    Private uniqueRefLocalField As String

    Private dateCreatedField As Date

    Private dateModifiedField As Date

    ''' <summary>
    ''' GrainGradeID is written last among the attributes when GrainGradeIDSpecified is True;
    ''' otherwise it is omitted and reads back as 0.
    ''' </summary>
    Private grainGradeIDField As Integer

    Private grainGradeIDFieldSpecified As Boolean

  
    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property EvaluationModelParameterID() As Integer
        Get
            Return Me.evaluationModelParameterIDField
        End Get
        Set(ByVal value As Integer)
            Me.evaluationModelParameterIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property NkgCost() As Double
        Get
            Return Me.nkgCostField
        End Get
        Set(ByVal value As Double)
            Me.nkgCostField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property NkgCostSpecified() As Boolean
        Get
            Return Me.nkgCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.nkgCostFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PkgCost() As Double
        Get
            Return Me.pkgCostField
        End Get
        Set(ByVal value As Double)
            Me.pkgCostField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PkgCostSpecified() As Boolean
        Get
            Return Me.pkgCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pkgCostFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Price() As Double
        Get
            Return Me.priceField
        End Get
        Set(ByVal value As Double)
            Me.priceField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PriceSpecified() As Boolean
        Get
            Return Me.priceFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.priceFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property EvaluationModelParameterName() As String
        Get
            Return Me.evaluationModelParameterNameField
        End Get
        Set(ByVal value As String)
            Me.evaluationModelParameterNameField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property KkgCost() As Double
        Get
            Return Me.kkgCostField
        End Get
        Set(ByVal value As Double)
            Me.kkgCostField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property KkgCostSpecified() As Boolean
        Get
            Return Me.kkgCostFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.kkgCostFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property InterestRate() As Double
        Get
            Return Me.interestRateField
        End Get
        Set(ByVal value As Double)
            Me.interestRateField = Value
        End Set
    End Property

    ''' <summary>
    ''' Each XxxSpecified property is marked XmlIgnore, so it is never written as an attribute
    ''' itself; the serializer links it to its value only through the matching name, and renaming
    ''' either one breaks that pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property InterestRateSpecified() As Boolean
        Get
            Return Me.interestRateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.interestRateFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LoanMonths() As Double
        Get
            Return Me.loanMonthsField
        End Get
        Set(ByVal value As Double)
            Me.loanMonthsField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LoanMonthsSpecified() As Boolean
        Get
            Return Me.loanMonthsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.loanMonthsFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OverheadCosts() As Double
        Get
            Return Me.overheadCostsField
        End Get
        Set(ByVal value As Double)
            Me.overheadCostsField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property OverheadCostsSpecified() As Boolean
        Get
            Return Me.overheadCostsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.overheadCostsFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SummerRain() As Boolean
        Get
            Return Me.summerRainField
        End Get
        Set(ByVal value As Boolean)
            Me.summerRainField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property SummerRainSpecified() As Boolean
        Get
            Return Me.summerRainFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.summerRainFieldSpecified = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UniqueRefLocal() As String
        Get
            Return Me.uniqueRefLocalField
        End Get
        Set(ByVal value As String)
            Me.uniqueRefLocalField = Value
        End Set
    End Property

    ''' <summary>
    ''' Both dates lack flags and are always written, as the year-1 minimum when unset.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateCreated() As Date
        Get
            Return Me.dateCreatedField
        End Get
        Set(ByVal value As Date)
            Me.dateCreatedField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property DateModified() As Date
        Get
            Return Me.dateModifiedField
        End Get
        Set(ByVal value As Date)
            Me.dateModifiedField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrainGradeID() As Integer
        Get
            Return Me.grainGradeIDField
        End Get
        Set(ByVal value As Integer)
            Me.grainGradeIDField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GrainGradeIDSpecified() As Boolean
        Get
            Return Me.grainGradeIDFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.grainGradeIDFieldSpecified = Value
        End Set
    End Property
End Class
