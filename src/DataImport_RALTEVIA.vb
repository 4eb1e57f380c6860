' Fills a report's text boxes with farm, adviser and evaluation details and with nutrient rates
' and prices from a saved evaluation model, then defines the classes the XML serializer maps a lab
' result file onto. The constructor stores the recommendation and caches its SoilMate record and
' first evaluation, and the ReportStart handler later reads those cached objects to fill the
' report. That handler also reads the current adviser, a model loaded from one evaluation scenario
' and a crop description looked up in the database. The XML classes nest as LabResult, then
' LabTestGroup elements, then LabTest elements, with each property backed by a private field.
' Optional value-type attributes are paired with Specified flags.
Partial Class rptWABAcreGrain
  Inherits DataDynamics.ActiveReports.ActiveReport3

  Private m_dataUtil As Data.DataUtil = New Data.DataUtil

  Private _propertyFind As String = ""

  Private m_hasDisclaimer As Boolean = False

  ''' <summary>
  ''' Order matters here: the base constructor and InitializeComponent create the report's controls
  ''' before the recommendation fields are set. ReportStart later reads the three fields assigned
  ''' below, so the recommendation passed in must carry a SoilMate record and at least one
  ''' evaluation.
  ''' </summary>
  Public Sub New(ByVal plocalRecommendation As Recommendation.localRecommendation, ByVal pWidth As Single)
    MyBase.New()

    '
    'This call is required by the Windows Form Designer.
    '
    InitializeComponent()

    ' Kept for ReportStart, which reads the recommendation's name, modification date and SoilMate
    ' barcode from it.
    m_localRecommendation = plocalRecommendation

    ' Cached so ReportStart can reach the lab test ID directly.
    m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
    ' Only the first evaluation in the collection feeds the report; farm, paddock, sample date,
    ' crop and scenario data all come from it.
    m_localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(0)

  End Sub

  ''' <summary>
  ''' Runs when the report engine starts the report, before any section is rendered, so every text
  ''' box is filled from what the instance holds at that moment.
  ''' </summary>
  Private Sub rptWABAcreGrain_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

    Dim vm As LoadedModel = New LoadedModel()

    '  page setup
    Me.Document.Printer.PrinterName = ""
    ' Paper size and orientation are set here in code rather than taken from the printer's own
    ' defaults.
    Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4
    Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait

    ' The recommendation's last modification date is what the report prints as the interpretation
    ' date.
    Dim due As Date = m_localRecommendation.Recommendation.DateModified

    '  mandatory data
    Dim _adviser As Data.Adviser = New Data.Adviser
    ' Loads the adviser record for the globally current user; only its work phone is shown.
    _adviser.loadDetail(Data.EditModes.Edit, g_currentUserAdviserID)

    Dim labTest As Data.LabTest = New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
    ' Loads lab test detail for the cached SoilMate record's LabTestID, using the SoilMate result
    ' source.
    labTest.loadDetail(Data.EditModes.Edit, m_localRecommendationSoilMate.LabTestID)

    '-----------------------------------------------------------------
    'Update the text fields
    '-----------------------------------------------------------------


    Me.text_TradingName.Text = m_localRecommendationEvaluation.TradingName
    Me.text_Paddock.Text = m_localRecommendationEvaluation.PaddockName
    Me.text_Address.Text = m_localRecommendationEvaluation.FarmAddress
    Me.text_Phone.Text = m_localRecommendationEvaluation.FarmPhoneWork

    ' ToLongDateString follows the current culture's long date pattern, so the wording changes
    ' with the machine's regional settings.
    Me.text_InterpretationDate.Text = due.ToLongDateString
    ' The adviser name comes from a global for the current user, not from the adviser record
    ' loaded above.
    Me.text_AdviserName.Text = g_currentUserAdviserName
    Me.text_AdvisierPhone.Text = _adviser.Contact.PhoneWork
    ' The dd-MMM-yyyy pattern gives a two-digit day, a month abbreviation from the current culture
    ' and a four-digit year, joined by hyphens.
    Me.text_SampleDate.Text = Format(m_localRecommendationEvaluation.SampleDate, "dd-MMM-yyyy")
    ' The barcode is read through the recommendation's SoilMate property, the same property the
    ' constructor cached.
    Me.text_Barcode.Text = m_localRecommendation.localRecommendationSoilMate.Barcode


    Me.text_Evaluation.Text = m_localRecommendationEvaluation.Evaluation.EvaluationName
    Me.text_Description.Text = m_localRecommendation.Recommendation.RecommendationName
    ' This is provisional crop text; when a model loads below, it is replaced by the description
    ' looked up from the model's crop type.
    Me.text_Crop.Text = m_localRecommendationEvaluation.Evaluation.CropText

    vm.Model = New SoilMate.EvaluationModel.EvaluationModelWABAcreGrain


    ' The scenario at index 1 of the evaluation supplies the model whose values appear on the
    ' report.
    Dim localEvalationScenario As Recommendation.localRecommendationEvaluationScenario = m_localRecommendationEvaluation.Item(1)

    ' CType casts the loaded model to the grain model type. A Nothing result passes through and
    ' skips the whole block below, while an object of another model type raises an invalid cast
    ' exception here.
    vm.Model = CType(localEvalationScenario.loadEvaluationModel(Recommendation.EvalModels.SoilMate_WABAcreGrain), EvaluationModel.EvaluationModelWABAcreGrain)

    'Post processing of any vm.Model variables for presentation purposes
    Dim db As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)

    ' Without a model, every model-driven box keeps its designer text and only the farm, adviser
    ' and evaluation fields above are filled.
    If Not vm.Model Is Nothing Then
      ' FirstOrDefault returns Nothing when no reference crop has the model's CropType ID, which
      ' blanks the crop box instead of keeping the evaluation's crop text.
      Dim crops As String = (From x In db.Ref_RALTEVIABacreCrops
                            Where x.RALTEVIABacreCropID = vm.Model.CropType
                           Select x.Description).FirstOrDefault()

      text_Crop.Text = crops

      ' Numeric model values are assigned straight to Text through implicit conversion, so they
      ' print in the current culture's default number format with no fixed decimal places.
      Me.text_ExpectedKPrice.Text = vm.Model.ExpectedKPrice
      Me.text_ExpectedPPrice.Text = vm.Model.ExpectedPPrice
      Me.text_ExpGrainPrice.Text = vm.Model.ExpectedGrainPrice

      Me.text_FutureKPrice.Text = vm.Model.ResidualValueK
      Me.text_FuturePPrice.Text = vm.Model.ResidualValueP

      Me.text_InterestPeriod.Text = vm.Model.InterestPeriod
      Me.text_InterestRate.Text = vm.Model.InterestRate
      ' The #,##0 pattern groups thousands and rounds to whole units, so 1234.6 shows as 1,235 and
      ' zero shows as 0.
      Me.text_KAdjusted.Text = Format(vm.Model.KAdjusted, "#,##0")

      ' Math.Round with no digit count uses round-half-to-even, so 12.5 prints as 12 and 13.5 as
      ' 14. Each row pairs a model rate with its crop-removal rate at the low, middle and high
      ' levels.
      Me.text_KRateModelLow.Text = Math.Round(vm.Model.KRateLow)
      Me.text_KRateRemovalLow.Text = Math.Round(vm.Model.KRate_CropRemovalLow)

      Me.text_KRateModel.Text = Math.Round(vm.Model.KRate)
      Me.text_KRateRemoval.Text = Math.Round(vm.Model.KRate_CropRemoval)

      Me.text_KRateModelHigh.Text = Math.Round(vm.Model.KRateHigh)
      Me.text_KRateRemovalHigh.Text = Math.Round(vm.Model.KRate_CropRemovalHigh)

      ' PAdjusted goes through the default conversion rather than the #,##0 pattern used for
      ' KAdjusted, so it keeps any decimals and has no thousands separator.
      Me.text_PAdjusted.Text = vm.Model.PAdjusted

      ' Phosphorus rows follow the same low, middle and high pairing and the same half-to-even
      ' rounding as the potassium rows.
      Me.text_PRateModelLow.Text = Math.Round(vm.Model.PRateLow)
      Me.text_PRateRemovalLow.Text = Math.Round(vm.Model.PRate_CropRemovalLow)

      Me.text_PRateModel.Text = Math.Round(vm.Model.PRate)
      Me.text_PRateRemoval.Text = Math.Round(vm.Model.PRate_CropRemoval)

      Me.text_PRateModelHigh.Text = Math.Round(vm.Model.PRateHigh)
      Me.text_PRateRemovalHigh.Text = Math.Round(vm.Model.PRate_CropRemovalHigh)

      ' Sulfur rows use the same layout and rounding.
      Me.text_SRateModelLow.Text = Math.Round(vm.Model.SRateLow)
      Me.text_SRateRemovalLow.Text = Math.Round(vm.Model.SRate_CropRemovalLow)

      Me.text_SRateModel.Text = Math.Round(vm.Model.SRate)
      Me.text_SRateRemoval.Text = Math.Round(vm.Model.SRate_CropRemoval)

      Me.text_SRateModelHigh.Text = Math.Round(vm.Model.SRateHigh)
      Me.text_SRateRemovalHigh.Text = Math.Round(vm.Model.SRate_CropRemovalHigh)

      ' The weighted mean and the three target yields are shown unrounded, in the default number
      ' format.
      Me.text_SWeightedMean.Text = vm.Model.SWeightedMean
      Me.text_TargetYield.Text = vm.Model.TargetYield
      Me.text_TargetYieldLow.Text = vm.Model.TargetYieldLow
      Me.text_TargetYieldHigh.Text = vm.Model.TargetYieldHigh

      ' PBI comes from the evaluation's stored analytes rather than from the model. The #,###
      ' pattern has no required digit, so for a numeric value zero prints as nothing and 1234
      ' prints as 1,234.
      Me.txtPBI.Text = Format(m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_WABAcreGrain, Recommendation.EvalModelParameters.PBI_LAB, Nothing), "#,###")


    End If

    db = Nothing
  End Sub
  ''' <summary>
  ''' A holder whose single Model field keeps the typed grain model while ReportStart fills the
  ''' boxes.
  ''' </summary>
  Friend NotInheritable Class LoadedModel
    Public Model As EvaluationModel.EvaluationModelWABAcreGrain
  End Class
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class LabResult

    ''' <summary>
    ''' Filled from LabTestGroup elements that sit directly under the root with no wrapper element,
    ''' one entry per element in file order.
    ''' </summary>
    Private labTestGroupField() As LabResultLabTestGroup

    ''' <summary>
    ''' This maps to the Orgin attribute of the root with that exact spelling; renaming the property
    ''' changes the attribute the serializer reads and writes.
    ''' </summary>
    Private orginField As String

    ''' <summary>
    ''' The root's Version attribute is held as text and never parsed here.
    ''' </summary>
    Private versionField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTestGroup")> _
    Public Property LabTestGroup() As LabResultLabTestGroup()
        Get
            ' Returns the field itself, so callers share the serializer's array and changes to its
            ' items are visible through this object.
            Return Me.labTestGroupField
        End Get
        Set(ByVal value As LabResultLabTestGroup())
            Me.labTestGroupField = value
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
    Public Property Version() As String
        Get
            Return Me.versionField
        End Get
        Set(ByVal value As String)
            Me.versionField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class LabResultLabTestGroup

    ''' <summary>
    ''' One group of tests from a file. LabTestGroupRALTEVIA is a child element and stays Nothing when
    ''' the file does not include it.
    ''' </summary>
    Private labTestGroupRALTEVIAField As LabResultLabTestGroupLabTestGroupRALTEVIA

    ''' <summary>
    ''' Each LabTest element under a group becomes one entry, in file order, again with no wrapper
    ''' element.
    ''' </summary>
    Private labTestField() As LabResultLabTestGroupLabTest

    ''' <summary>
    ''' Grower, town and farm names are plain attributes and stay Nothing when the attribute is
    ''' absent from the file.
    ''' </summary>
    Private growerNameField As String

    Private townNameField As String

    Private farmNameField As String

    ''' <summary>
    ''' These four are declared positiveInteger in the schema but held as String, because xsd maps
    ''' that unbounded schema type to text. Callers must parse them before doing any arithmetic.
    ''' </summary>
    Private sampleGroupCountField As String

    Private sampleMonthField As String

    Private cropYearField As String

    Private cropSeasonField As String

    '''<remarks/>
    Public Property LabTestGroupRALTEVIA() As LabResultLabTestGroupLabTestGroupRALTEVIA
        Get
            Return Me.labTestGroupRALTEVIAField
        End Get
        Set(ByVal value As LabResultLabTestGroupLabTestGroupRALTEVIA)
            Me.labTestGroupRALTEVIAField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("LabTest")> _
    Public Property LabTest() As LabResultLabTestGroupLabTest()
        Get
            Return Me.labTestField
        End Get
        Set(ByVal value As LabResultLabTestGroupLabTest())
            Me.labTestField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowerName() As String
        Get
            Return Me.growerNameField
        End Get
        Set(ByVal value As String)
            Me.growerNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property TownName() As String
        Get
            Return Me.townNameField
        End Get
        Set(ByVal value As String)
            Me.townNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FarmName() As String
        Get
            Return Me.farmNameField
        End Get
        Set(ByVal value As String)
            Me.farmNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property SampleGroupCount() As String
        Get
            Return Me.sampleGroupCountField
        End Get
        Set(ByVal value As String)
            Me.sampleGroupCountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property SampleMonth() As String
        Get
            Return Me.sampleMonthField
        End Get
        Set(ByVal value As String)
            Me.sampleMonthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property CropYear() As String
        Get
            Return Me.cropYearField
        End Get
        Set(ByVal value As String)
            Me.cropYearField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")> _
    Public Property CropSeason() As String
        Get
            Return Me.cropSeasonField
        End Get
        Set(ByVal value As String)
            Me.cropSeasonField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class LabResultLabTestGroupLabTestGroupRALTEVIA

    ''' <summary>
    ''' Every attribute of this element except the email date and time is held as raw text, so
    ''' callers must parse or compare the values themselves.
    ''' </summary>
    Private adviserNameField As String

    Private adviserEmailField As String

    Private adviserEmail2Field As String

    Private growerAccountField As String

    Private shireNameField As String

    Private shireCodeField As String

    Private gPSUsedField As String

    Private areaManagerField As String

    Private labEmailStatusField As String

    Private batchSubSystemField As String

    Private vRTCompoundField As String

    Private patchOutTDFertilizersField As String

    Private patchOutTDAmendmentsField As String

    Private vRTTDFertilizersField As String

    Private vRTTDAmendmentsField As String

    Private pastFertilizerUseField As String

    Private originalVegetationField As String

    Private irrigationUsedField As String

    Private foliarSpray3MonthField As String

    Private fertilizerAmendment3MonthField As String

    Private growthProblemsObservedField As String

    Private userNameField As String

    Private programIDField As String

    ''' <summary>
    ''' A Date is a value type, so a missing attribute would otherwise look like the default date.
    ''' The serializer sets EmailDateSpecified when it reads the attribute and writes the attribute
    ''' only when the flag is True.
    ''' </summary>
    Private emailDateField As Date

    Private emailDateFieldSpecified As Boolean

    ''' <summary>
    ''' Typed as XML time, so only the time of day is read or written and the date part of the value
    ''' is not carried.
    ''' </summary>
    Private emailTimeField As Date

    Private emailTimeFieldSpecified As Boolean

    Private workStationStampField As String

    Private addFertField As String

    Private addFertVRTField As String

    Private foliarField As String

    Private foliarPatchOutField As String

    Private fertAmendThisSeasonField As String

    Private fertHerbInLastMonthField As String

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
    Public Property GrowerAccount() As String
        Get
            Return Me.growerAccountField
        End Get
        Set(ByVal value As String)
            Me.growerAccountField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ShireName() As String
        Get
            Return Me.shireNameField
        End Get
        Set(ByVal value As String)
            Me.shireNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ShireCode() As String
        Get
            Return Me.shireCodeField
        End Get
        Set(ByVal value As String)
            Me.shireCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GPSUsed() As String
        Get
            Return Me.gPSUsedField
        End Get
        Set(ByVal value As String)
            Me.gPSUsedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AreaManager() As String
        Get
            Return Me.areaManagerField
        End Get
        Set(ByVal value As String)
            Me.areaManagerField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabEmailStatus() As String
        Get
            Return Me.labEmailStatusField
        End Get
        Set(ByVal value As String)
            Me.labEmailStatusField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property BatchSubSystem() As String
        Get
            Return Me.batchSubSystemField
        End Get
        Set(ByVal value As String)
            Me.batchSubSystemField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTCompound() As String
        Get
            Return Me.vRTCompoundField
        End Get
        Set(ByVal value As String)
            Me.vRTCompoundField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PatchOutTDFertilizers() As String
        Get
            Return Me.patchOutTDFertilizersField
        End Get
        Set(ByVal value As String)
            Me.patchOutTDFertilizersField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PatchOutTDAmendments() As String
        Get
            Return Me.patchOutTDAmendmentsField
        End Get
        Set(ByVal value As String)
            Me.patchOutTDAmendmentsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTTDFertilizers() As String
        Get
            Return Me.vRTTDFertilizersField
        End Get
        Set(ByVal value As String)
            Me.vRTTDFertilizersField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property VRTTDAmendments() As String
        Get
            Return Me.vRTTDAmendmentsField
        End Get
        Set(ByVal value As String)
            Me.vRTTDAmendmentsField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PastFertilizerUse() As String
        Get
            Return Me.pastFertilizerUseField
        End Get
        Set(ByVal value As String)
            Me.pastFertilizerUseField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property OriginalVegetation() As String
        Get
            Return Me.originalVegetationField
        End Get
        Set(ByVal value As String)
            Me.originalVegetationField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property IrrigationUsed() As String
        Get
            Return Me.irrigationUsedField
        End Get
        Set(ByVal value As String)
            Me.irrigationUsedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FoliarSpray3Month() As String
        Get
            Return Me.foliarSpray3MonthField
        End Get
        Set(ByVal value As String)
            Me.foliarSpray3MonthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertilizerAmendment3Month() As String
        Get
            Return Me.fertilizerAmendment3MonthField
        End Get
        Set(ByVal value As String)
            Me.fertilizerAmendment3MonthField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GrowthProblemsObserved() As String
        Get
            Return Me.growthProblemsObservedField
        End Get
        Set(ByVal value As String)
            Me.growthProblemsObservedField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property UserName() As String
        Get
            Return Me.userNameField
        End Get
        Set(ByVal value As String)
            Me.userNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ProgramID() As String
        Get
            Return Me.programIDField
        End Get
        Set(ByVal value As String)
            Me.programIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property EmailDate() As Date
        Get
            ' Read this only when EmailDateSpecified is True; otherwise the value is the default
            ' Date.
            Return Me.emailDateField
        End Get
        Set(ByVal value As Date)
            ' XmlSerializer writes this with the date type, so any time part of the value is
            ' dropped on output.
            Me.emailDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmailDateSpecified() As Boolean
        Get
            ' XmlIgnore keeps the flag itself out of the XML. Set it to True before serializing,
            ' or EmailDate is omitted.
            Return Me.emailDateFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emailDateFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="time")> _
    Public Property EmailTime() As Date
        Get
            ' As with EmailDate, this value is meaningful only while EmailTimeSpecified is True.
            Return Me.emailTimeField
        End Get
        Set(ByVal value As Date)
            Me.emailTimeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EmailTimeSpecified() As Boolean
        Get
            ' The serializer writes EmailTime only when this flag is True.
            Return Me.emailTimeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emailTimeFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property WorkStationStamp() As String
        Get
            Return Me.workStationStampField
        End Get
        Set(ByVal value As String)
            Me.workStationStampField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AddFert() As String
        Get
            Return Me.addFertField
        End Get
        Set(ByVal value As String)
            Me.addFertField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property AddFertVRT() As String
        Get
            Return Me.addFertVRTField
        End Get
        Set(ByVal value As String)
            Me.addFertVRTField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Foliar() As String
        Get
            Return Me.foliarField
        End Get
        Set(ByVal value As String)
            Me.foliarField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FoliarPatchOut() As String
        Get
            Return Me.foliarPatchOutField
        End Get
        Set(ByVal value As String)
            Me.foliarPatchOutField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertAmendThisSeason() As String
        Get
            Return Me.fertAmendThisSeasonField
        End Get
        Set(ByVal value As String)
            Me.fertAmendThisSeasonField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property FertHerbInLastMonth() As String
        Get
            Return Me.fertHerbInLastMonthField
        End Get
        Set(ByVal value As String)
            Me.fertHerbInLastMonthField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class LabResultLabTestGroupLabTest

    ''' <summary>
    ''' One laboratory test. The RALTEVIA, soil and plant detail elements are each optional and stay
    ''' Nothing when absent. Analyte elements repeat without a wrapper and leave the array Nothing
    ''' when there are none.
    ''' </summary>
    Private labTestRALTEVIAField As LabResultLabTestGroupLabTestLabTestRALTEVIA

    Private labTestRALTEVIASoilField As LabResultLabTestGroupLabTestLabTestRALTEVIASoil

    Private labTestRALTEVIAPlantField As LabResultLabTestGroupLabTestLabTestRALTEVIAPlant

    Private analyteField() As LabResultLabTestGroupLabTestAnalyte

    ''' <summary>
    ''' LabNo is an attribute held as plain text.
    ''' </summary>
    Private labNoField As String

    ''' <summary>
    ''' SamplingDate has no Specified flag, so it is always written, and when it is missing on read
    ''' it keeps the default Date value.
    ''' </summary>
    Private samplingDateField As Date

    Private gridReferenceField As String

    Private paddockNameField As String

    ''' <summary>
    ''' PaddockArea uses the Specified pattern, so a zero area and an absent area differ only by
    ''' PaddockAreaSpecified.
    ''' </summary>
    Private paddockAreaField As Single

    Private paddockAreaFieldSpecified As Boolean

    Private sampleRefField As String

    Private paddockSectionNameField As String

    ''' <summary>
    ''' The section area and the section area percent each carry their own Specified flag and are
    ''' written independently of each other.
    ''' </summary>
    Private paddockSectionAreaField As Single

    Private paddockSectionAreaFieldSpecified As Boolean

    Private paddockSectionAreaPercentField As Single

    Private paddockSectionAreaPercentFieldSpecified As Boolean

    ''' <summary>
    ''' Latitude, longitude and altitude are kept as text, so no number or coordinate format is
    ''' checked when a file is read.
    ''' </summary>
    Private latitudeGPSField As String

    Private longitudeGPSField As String

    Private altitudeField As String

    '''<remarks/>
    Public Property LabTestRALTEVIA() As LabResultLabTestGroupLabTestLabTestRALTEVIA
        Get
            Return Me.labTestRALTEVIAField
        End Get
        Set(ByVal value As LabResultLabTestGroupLabTestLabTestRALTEVIA)
            Me.labTestRALTEVIAField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LabTestRALTEVIASoil() As LabResultLabTestGroupLabTestLabTestRALTEVIASoil
        Get
            Return Me.labTestRALTEVIASoilField
        End Get
        Set(ByVal value As LabResultLabTestGroupLabTestLabTestRALTEVIASoil)
            Me.labTestRALTEVIASoilField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LabTestRALTEVIAPlant() As LabResultLabTestGroupLabTestLabTestRALTEVIAPlant
        Get
            Return Me.labTestRALTEVIAPlantField
        End Get
        Set(ByVal value As LabResultLabTestGroupLabTestLabTestRALTEVIAPlant)
            Me.labTestRALTEVIAPlantField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Analyte")> _
    Public Property Analyte() As LabResultLabTestGroupLabTestAnalyte()
        Get
            Return Me.analyteField
        End Get
        Set(ByVal value As LabResultLabTestGroupLabTestAnalyte())
            Me.analyteField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LabNo() As String
        Get
            Return Me.labNoField
        End Get
        Set(ByVal value As String)
            Me.labNoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")> _
    Public Property SamplingDate() As Date
        Get
            ' Typed as XML date, so only the calendar date is written and any time of day is lost.
            Return Me.samplingDateField
        End Get
        Set(ByVal value As Date)
            Me.samplingDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property GridReference() As String
        Get
            Return Me.gridReferenceField
        End Get
        Set(ByVal value As String)
            Me.gridReferenceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockName() As String
        Get
            Return Me.paddockNameField
        End Get
        Set(ByVal value As String)
            Me.paddockNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockArea() As Single
        Get
            ' Check PaddockAreaSpecified before trusting this value; an unspecified area reads as
            ' zero.
            Return Me.paddockAreaField
        End Get
        Set(ByVal value As Single)
            Me.paddockAreaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PaddockAreaSpecified() As Boolean
        Get
            Return Me.paddockAreaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' When this is False, the serializer leaves PaddockArea out of the output even if a
            ' non-zero value has been assigned.
            Me.paddockAreaFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property SampleRef() As String
        Get
            Return Me.sampleRefField
        End Get
        Set(ByVal value As String)
            Me.sampleRefField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionName() As String
        Get
            Return Me.paddockSectionNameField
        End Get
        Set(ByVal value As String)
            Me.paddockSectionNameField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionArea() As Single
        Get
            ' Meaningful only while PaddockSectionAreaSpecified is True; otherwise it reads as
            ' zero.
            Return Me.paddockSectionAreaField
        End Get
        Set(ByVal value As Single)
            Me.paddockSectionAreaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PaddockSectionAreaSpecified() As Boolean
        Get
            Return Me.paddockSectionAreaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.paddockSectionAreaFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property PaddockSectionAreaPercent() As Single
        Get
            ' Stored exactly as read, with no range check against 0 to 100 and no link to
            ' PaddockSectionArea.
            Return Me.paddockSectionAreaPercentField
        End Get
        Set(ByVal value As Single)
            Me.paddockSectionAreaPercentField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property PaddockSectionAreaPercentSpecified() As Boolean
        Get
            Return Me.paddockSectionAreaPercentFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' When this is False, the serializer leaves the percent attribute out of the output.
            Me.paddockSectionAreaPercentFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LatitudeGPS() As String
        Get
            Return Me.latitudeGPSField
        End Get
        Set(ByVal value As String)
            Me.latitudeGPSField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property LongitudeGPS() As String
        Get
            Return Me.longitudeGPSField
        End Get
        Set(ByVal value As String)
            Me.longitudeGPSField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property Altitude() As String
        Get
            ' Returned exactly as read from the file, with number format left for the caller to
            ' handle.
            Return Me.altitudeField
        End Get
        Set(ByVal value As String)
            Me.altitudeField = value
        End Set
    End Property
End Class
