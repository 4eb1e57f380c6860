' Fills an ActiveReports sheet of recommended sugarcane nutrient rates. The constructor only
' stores the recommendation, print width and blank-sheet flag. The work happens at ReportStart:
' the optimised N, P, K and S values are read from the first evaluation's sugarcane model and
' written to the Plant row and four ratoon rows, and then any comments are shown. Each value is
' looked up by exact property name through getPropertyValue, which hands the wanted name to its
' Find predicate through a shared field.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Recommendation

Partial Public Class rptSugar_RecommendedRates
    Inherits ActiveReport3

    Private m_printWidth As Single = 0
    Private m_blankSheet As Boolean

    Private m_dataUtil As New SoilMate.Data.DataUtil

    Public Sub New( _
    ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, _
    ByVal reportParameters As SoilMate.Recommendation.ReportParameters, _
    ByVal PrintWidth As Single, _
    Optional ByVal BlankSheet As Boolean = False)

        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        m_blankSheet = BlankSheet
        m_reportRowCollection = New ReportRowCollection(2)
        InitializeComponent()
    End Sub

    Private Sub rptSugar_RecommendedRates_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' The width is applied before the blank-sheet check, so blank sheets get it too.
        Me.PrintWidth = m_printWidth
        ' A blank sheet keeps the layout's cycle headings and leaves every rate and the comments empty.
        If m_blankSheet Then Exit Sub
        m_normalSize = text_Cycle.Font.Size
        m_titleSize = label_Column1.Font.Size
        Dim LineLeft As Single
        LineLeft = text_Cycle.Left
        LineLeft = LineLeft + 0.00069444446F

        Dim eval As List(Of SoilMate.EvalModelProperty) = New List(Of SoilMate.EvalModelProperty)

        ' With no sugarcane model on the first evaluation, every cycle and rate box keeps its
        ' layout text and only the comments below can change.
        If Not m_localRecommendation.localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSugarcane Is Nothing Then
            eval = m_localRecommendation.localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSugarcane.getProperties
            text_Cycle.Text = "Plant"
            ' The Decimal returned is converted to text, so a stored 120 shows as "120" and a
            ' missing property shows as "0".
            text_N.Text = getPropertyValue("Optimised N (Plant)", eval)
            text_P.Text = getPropertyValue("Optimised P (Plant)", eval)
            text_K.Text = getPropertyValue("Optimised K (Plant)", eval)
            text_S.Text = getPropertyValue("Optimised S (Plant)", eval)


            ' Only the Plant row's secondary nutrient boxes are cleared; rows 2 to 5 have no such
            ' boxes set here.
            text_Ca.Text = ""
            text_Mg.Text = ""
            text_Zn.Text = ""
            text_Cu.Text = ""
            text_Si.Text = ""


            text_Cycle2.Text = "Ratoon 1"
            text_N2.Text = getPropertyValue("Optimised N (1st Ratoon)", eval)
            text_P2.Text = getPropertyValue("Optimised P (1st Ratoon)", eval)
            text_K2.Text = getPropertyValue("Optimised K (1st Ratoon)", eval)
            text_S2.Text = getPropertyValue("Optimised S (1st Ratoon)", eval)

            text_Cycle3.Text = "Ratoon 2"
            text_N3.Text = getPropertyValue("Optimised N (2nd Ratoon)", eval)
            text_P3.Text = getPropertyValue("Optimised P (2nd Ratoon)", eval)
            text_K3.Text = getPropertyValue("Optimised K (2nd Ratoon)", eval)
            text_S3.Text = getPropertyValue("Optimised S (2nd Ratoon)", eval)

            text_Cycle4.Text = "Ratoon 3"
            text_N4.Text = getPropertyValue("Optimised N (3rd Ratoon)", eval)
            text_P4.Text = getPropertyValue("Optimised P (3rd Ratoon)", eval)
            text_K4.Text = getPropertyValue("Optimised K (3rd Ratoon)", eval)
            text_S4.Text = getPropertyValue("Optimised S (3rd Ratoon)", eval)

            text_Cycle5.Text = "Ratoon 4"
            text_N5.Text = getPropertyValue("Optimised N (4th Ratoon)", eval)
            text_P5.Text = getPropertyValue("Optimised P (4th Ratoon)", eval)
            text_K5.Text = getPropertyValue("Optimised K (4th Ratoon)", eval)
            text_S5.Text = getPropertyValue("Optimised S (4th Ratoon)", eval)

        End If


        ' In VB a Nothing string compares equal to "", so both empty and absent comments leave the
        ' box unbordered.
        If m_localRecommendation.localRecommendationSoilMate.Comments <> "" Then
            Me.text_Comments.Text = m_localRecommendation.localRecommendationSoilMate.Comments
            text_Comments.Border.Style = BorderLineStyle.Solid
        End If

    End Sub

    ''' <summary>
    ''' Places a header label and its bound text box side by side at PosLeft with the same width,
    ''' then advances PosLeft by that width. Successive calls therefore lay out adjacent columns:
    ''' starting at 1.0 with width 0.5, the column sits at 1.0 and the next call starts at 1.5.
    ''' </summary>
    Private Sub LabelColumns(ByVal Label As DataDynamics.ActiveReports.Label, ByVal Text As DataDynamics.ActiveReports.TextBox, ByVal DataField As String, ByVal Width As Single, ByRef PosLeft As Single)
        Label.Left = PosLeft
        Label.Width = Width
        Text.Left = PosLeft
        Text.Width = Width
        Label.Text = DataField.ToUpper
        Text.DataField = DataField
        PosLeft = PosLeft + Width
    End Sub


    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format


    End Sub

    ''' <summary>
    ''' Holds the name FindProperty matches against, because a List.Find predicate takes only the
    ''' item; it must be set before each Find call.
    ''' </summary>
    Dim _propertyFind As String = ""
    ''' <summary>
    ''' Returns the Value of the first property whose name matches exactly and case-sensitively, or
    ''' Decimal's default 0 when none does.
    ''' </summary>
    Private Function getPropertyValue(ByVal PropertyName As String, ByVal MyList As List(Of EvalModelProperty)) As Decimal
        _propertyFind = PropertyName
        Dim myProperty As EvalModelProperty = Nothing
        Dim myValue As Decimal
        myProperty = MyList.Find(AddressOf FindProperty)
        If Not myProperty Is Nothing Then
            myValue = myProperty.Value
        End If

        Return myValue
    End Function

    Private Function FindProperty(ByVal myProperty As EvalModelProperty) As Boolean
        If myProperty.Property = _propertyFind Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
