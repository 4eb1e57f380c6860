Partial Public Class rptNPlanNGrain2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Each control field is Private, so only code inside this class can reach it. Renaming a field
    ''' means updating every reference to it within the class as well.
    ''' </summary>
    Private picture_Brand As DataDynamics.ActiveReports.Picture
    Private Line2 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Line2 and lineHoriz are both Line controls. Only the name of lineHoriz suggests its
    ''' direction, so check the layout before assuming which one a change affects.
    ''' </summary>
    Private lineHoriz As DataDynamics.ActiveReports.Line
    Private label_ReportTitle As DataDynamics.ActiveReports.Label
    Private label_Location As DataDynamics.ActiveReports.Label
    Private imgDealerBitmap1 As DataDynamics.ActiveReports.Picture
    Private imgDealerBitmap2 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' label_Page is a Label, but txtPageNumber and txtPageCount below it are TextBox controls.
    ''' Code that sets their values must treat them as TextBoxes, not Labels.
    ''' </summary>
    Private label_Page As DataDynamics.ActiveReports.Label
    Private txtPageNumber As DataDynamics.ActiveReports.TextBox
    Private txtPageCount As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The numbered Label fields do not follow declaration order. For example, Label42 comes after
    ''' Label49 and before Label50, so you cannot use the number to find a label's place in this
    ''' list.
    ''' </summary>
    Private Label As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Label8 As DataDynamics.ActiveReports.Label
    Private Label9 As DataDynamics.ActiveReports.Label
    Private Label10 As DataDynamics.ActiveReports.Label
    Private Label11 As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    Private Label13 As DataDynamics.ActiveReports.Label
    Private Label14 As DataDynamics.ActiveReports.Label
    Private Label15 As DataDynamics.ActiveReports.Label
    Private Label16 As DataDynamics.ActiveReports.Label
    Private Label17 As DataDynamics.ActiveReports.Label
    Private Label18 As DataDynamics.ActiveReports.Label
    Private Label19 As DataDynamics.ActiveReports.Label
    Private Label20 As DataDynamics.ActiveReports.Label
    Private Label21 As DataDynamics.ActiveReports.Label
    Private Label23 As DataDynamics.ActiveReports.Label
    Private Label24 As DataDynamics.ActiveReports.Label
    Private Label27 As DataDynamics.ActiveReports.Label
    Private Label43 As DataDynamics.ActiveReports.Label
    Private Label44 As DataDynamics.ActiveReports.Label
    Private Label45 As DataDynamics.ActiveReports.Label
    Private Label46 As DataDynamics.ActiveReports.Label
    Private Label47 As DataDynamics.ActiveReports.Label
    Private Label48 As DataDynamics.ActiveReports.Label
    Private Label49 As DataDynamics.ActiveReports.Label
    Private Label42 As DataDynamics.ActiveReports.Label
    Private Label50 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The text_ fields from here to text_CNR each hold one value for the report, not one value per
    ''' soil layer. Keep names such as text_AdvisierPhone exactly as spelled, because code refers to
    ''' each field by that exact identifier.
    ''' </summary>
    Private text_TradingName As DataDynamics.ActiveReports.TextBox
    Private text_Paddock As DataDynamics.ActiveReports.TextBox
    Private text_Address As DataDynamics.ActiveReports.TextBox
    Private text_Phone As DataDynamics.ActiveReports.TextBox
    Private text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Private text_AdviserName As DataDynamics.ActiveReports.TextBox
    Private text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Private text_Location As DataDynamics.ActiveReports.TextBox
    Private text_Crop As DataDynamics.ActiveReports.TextBox
    Private text_LocationSoil As DataDynamics.ActiveReports.TextBox
    Private text_SampleDate As DataDynamics.ActiveReports.TextBox
    Private text_PlantingDate As DataDynamics.ActiveReports.TextBox
    Private text_HarvestDate As DataDynamics.ActiveReports.TextBox
    Private text_TestDate As DataDynamics.ActiveReports.TextBox
    Private text_TargetYield As DataDynamics.ActiveReports.TextBox
    Private text_TargetProtein As DataDynamics.ActiveReports.TextBox
    Private text_EstimatedNTE As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' text_GND, text_CND, text_SMN, text_RC, text_SMC, text_MC and text_CNR are all TextBox
    ''' fields. Nothing declared here defines their abbreviations, so match them only by exact name.
    ''' </summary>
    Private text_GND As DataDynamics.ActiveReports.TextBox
    Private text_CND As DataDynamics.ActiveReports.TextBox
    Private text_SMN As DataDynamics.ActiveReports.TextBox
    Private text_RC As DataDynamics.ActiveReports.TextBox
    Private text_SMC As DataDynamics.ActiveReports.TextBox
    Private text_MC As DataDynamics.ActiveReports.TextBox
    Private text_EstTotalN As DataDynamics.ActiveReports.TextBox
    Private text_CNR As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Soil layer controls follow the pattern text_S{n}Field, with n from 1 to 5, one per depth
    ''' layer. A column added or removed for one layer has to be added or removed for all five.
    ''' </summary>
    Private text_S1Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S2Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S1DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S2DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S3DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S1DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S2DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S3DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S4Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S4DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S4DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S3Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S1BulkDensity As DataDynamics.ActiveReports.TextBox
    Private text_S2BulkDensity As DataDynamics.ActiveReports.TextBox
    Private text_S3BulkDensity As DataDynamics.ActiveReports.TextBox
    Private text_S4BulkDensity As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Label30 and Label51 are declared among the per-layer groups, not in the numbered Label block
    ''' above. A search limited to that block will miss them.
    ''' </summary>
    Private Label30 As DataDynamics.ActiveReports.Label
    Private text_S1NO3 As DataDynamics.ActiveReports.TextBox
    Private text_S2NO3 As DataDynamics.ActiveReports.TextBox
    Private text_S3NO3 As DataDynamics.ActiveReports.TextBox
    Private text_S4NO3 As DataDynamics.ActiveReports.TextBox
    Private Label51 As DataDynamics.ActiveReports.Label
    Private text_S1NH4 As DataDynamics.ActiveReports.TextBox
    Private text_S2NH4 As DataDynamics.ActiveReports.TextBox
    Private text_S3NH4 As DataDynamics.ActiveReports.TextBox
    Private text_S4NH4 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' picture_QUASAREN is the third Picture field, after picture_Brand and the two imgDealerBitmap
    ''' fields. text_QUASARENSupport and text_NMSwww that follow are plain TextBox fields without
    ''' WithEvents.
    ''' </summary>
    Private picture_QUASAREN As DataDynamics.ActiveReports.Picture
    Private text_QUASARENSupport As DataDynamics.ActiveReports.TextBox
    Private text_NMSwww As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Every field from rtf_Comment through text_TargetOilHigh is declared WithEvents, so a method
    ''' in this class can handle its events with a Handles clause. The control fields above lack
    ''' WithEvents and would need AddHandler instead. rtf_Comment is the only RichTextBox among all
    ''' these fields.
    ''' </summary>
    Private WithEvents rtf_Comment As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents Label28 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' These boxes are numbered 1 to 5 without the S prefix. They still count one per soil layer,
    ''' matching the other per-layer fields.
    ''' </summary>
    Private WithEvents text_MineralN1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MineralN2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MineralN3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MineralN4 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Label29 is the only Label declared between the mineral N boxes and the depth weighting
    ''' boxes. Like the other labels, it does not follow numeric order.
    ''' </summary>
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Depth weighting is one box per layer. The box for the fifth layer is declared with the other
    ''' fifth-layer controls below.
    ''' </summary>
    Private WithEvents text_S1DepthWeighting As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S2DepthWeighting As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S3DepthWeighting As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S4DepthWeighting As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The fifth layer's controls are declared apart from the first four. A change that applies to
    ''' every layer has to reach this block as well.
    ''' </summary>
    Private WithEvents text_S5Barcode As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S5DepthTo As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S5DepthFrom As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S5BulkDensity As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S5NO3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S5NH4 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' text_S5OC is a WithEvents TextBox declared inside the fifth-layer block.
    ''' </summary>
    Private WithEvents text_S5OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MineralN5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S5DepthWeighting As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The oil target uses a named label rather than a numbered Label field. Its value boxes follow
    ''' the same low, expected and high pattern.
    ''' </summary>
    Private WithEvents lblTargetOil As DataDynamics.ActiveReports.Label
    Private WithEvents text_TargetOil As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' text_TargetOilLow and text_TargetOilHigh are WithEvents like text_TargetOil, so all three
    ''' can take Handles clauses. Handlers written for one do not apply to the others.
    ''' </summary>
    Private WithEvents text_TargetOilLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_TargetOilHigh As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Every reference-typed field from here down starts as Nothing until code in the class assigns
    ''' it. Reading a member through one of them before that assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' m_scenario is a plain Integer, so it starts at 0 and can never be Nothing. Code that reads
    ''' it before assigning it gets 0, which it cannot tell apart from a deliberate scenario value
    ''' of 0.
    ''' </summary>
    Private m_scenario As Integer
    ''' <summary>
    ''' m_localRecommendation, m_localRecommendationEvaluation and m_localRecommendationSoilMate are
    ''' separate fields with no link declared between them. Each must be assigned on its own.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    ''' <summary>
    ''' m_localRecommendationEvaluation holds a single evaluation and sits beside the collection
    ''' field above. Nothing in these declarations ties the two together, so code that needs both
    ''' must assign both.
    ''' </summary>
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate


    ''' <summary>
    ''' m_evaluationModelSMNPlanNGrain holds one EvaluationModelSMNPlanNGrain instance. Like the
    ''' recommendation fields, it is Nothing until assigned.
    ''' </summary>
    Private m_evaluationModelSMNPlanNGrain As EvaluationModel.EvaluationModelSMNPlanNGrain
    ''' <summary>
    ''' m_location is a reference to a Data.Location object and starts as Nothing. Unlike
    ''' m_locationSoilID below it, it is not Nullable(Of T); an unset value is simply Nothing, so
    ''' check it with IsNothing or "Is Nothing" rather than HasValue.
    ''' </summary>
    Private m_location As Data.Location
    ''' <summary>
    ''' This is Nullable, so the field can hold no soil ID at all. Check HasValue before reading
    ''' Value, because Value throws InvalidOperationException when the field is empty.
    ''' </summary>
    Private m_locationSoilID As Nullable(Of Integer)

End Class
