' Fills a sugar-crop product nutrient summary report when the report starts. The constructor
' stores the recommendation and the print width. The ReportStart handler then reads the
' recommendation's first evaluation and writes applied and actual nutrient amounts into a fixed
' grid of text boxes. The grid has one row per crop cycle (Plant, then Ratoon 1 to 4) and one
' column per nutrient. LabelColumns is a layout helper that sets a label and text box pair side by
' side, but ReportStart does not call it.
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Recommendation

Partial Public Class rptSugar_ProductRecommendNutrients
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Page width in inches. It stays zero until the constructor sets it, and ReportStart copies it
    ''' into PrintWidth and uses it to size the title.
    ''' </summary>
    Dim m_printWidth As Single = 0 ' inches

    Dim m_dataUtil As New SoilMate.Data.DataUtil()
    Private _smDB As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

    ''' <summary>
    ''' Stores the inputs the ReportStart handler reads later, so they are already set before the
    ''' designer components are built and before any report event can fire.
    ''' </summary>
    Sub New(ByVal localRecommendation As localRecommendation, ByVal reportParameters As ReportParameters, ByVal PrintWidth As Single)
        MyBase.New()
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        m_reportRowCollection = New ReportRowCollection(2)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' For every blend and every nutrient row, builds one formatted cell string and puts it in the
    ''' text box chosen by the blend's crop cycle and the nutrient. Cells that no blend or nutrient
    ''' reaches keep their designer text.
    ''' </summary>
    Private Sub rptSugar_ProductRecommendNutrients_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' orientate
        Me.PrintWidth = m_printWidth
        txtRecommendationTitle.Text = "PRODUCT TOTAL NUTRIENT SUMMARY (kg/ha) : " + m_localRecommendation.Recommendation.RecommendationName
        ' Stretches the title to the right page edge. For example, a print width of 7.5 with the
        ' title at Left 0.5 gives a width of 7.0.
        txtRecommendationTitle.Width = m_printWidth - txtRecommendationTitle.Left

        ' get the font size sample we'll use for shrinking and stretching
        m_normalSize = text_Cycle.Font.Size
        m_titleSize = label_Column1.Font.Size

        Dim posLeft As Single = text_Cycle.Left
        posLeft += 0.00069444444444444

        ' Each blend fills the row for its CropCycleID. If two blends share a cycle, the later
        ' blend overwrites the earlier blend's cells.
        For Each localRecommendationBlend As SoilMate.Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
            Dim isFirstRow As Boolean = True

            'nutrient
            For Each nutrientRow As DataRow In m_localRecommendation.dtNutrients.Rows
                Dim NutrientID As Integer = CInt(nutrientRow("NutrientID"))
                Dim AnalyteID As Integer = CInt(nutrientRow("AnalyteID"))
                Dim Description As String = CStr(nutrientRow("Description"))
                Dim analyteType As Data.AnalyteTypes = CInt(nutrientRow("AnalyteTypeID"))

                Dim ReportDecimalPlaces As Integer = CInt(nutrientRow("ReportDecimalPlaces"))
                ' Whole-number format with thousands separators, plus fixed decimals when asked.
                ' For example, ReportDecimalPlaces 2 gives "#,##0.00", so 1234.5 prints as
                ' "1,234.50". Zero or a negative value keeps the whole-number format.
                Dim ReportFormat As String = "#,##0"
                If ReportDecimalPlaces > 0 Then
                    ReportFormat += "." + StrDup(ReportDecimalPlaces, "0")
                End If

                Dim strValue As String = ""
                Dim evaluation As SoilMate.Recommendation.localRecommendationEvaluation
                ' Only the first evaluation is read. When it is Nothing, this nutrient writes
                ' nothing for this blend.
                evaluation = m_localRecommendation.localRecommendationEvaluationCollection(0)
                If (evaluation IsNot Nothing) Then
                    ' The applied amount is looked up by analyte, nutrient and cycle, and the
                    ' actual amount by nutrient and cycle only. Both pass through convDouble with
                    ' 0 as the fallback argument.
                    Dim apply As Double = Data.DataUtil.convDouble(evaluation.getApplyAmount(AnalyteID, NutrientID, localRecommendationBlend.CropCycleID), 0)
                    Dim actual As Double = Data.DataUtil.convDouble(evaluation.getActualAmount(NutrientID, localRecommendationBlend.CropCycleID), 0)

                    ' A zero amount is left out of the string. With apply 120 and actual 115 the
                    ' cell reads "120 (115)". With apply 0 and actual 40 it reads " (40)" with a
                    ' leading space. When both are zero the empty string clears the cell.
                    If apply <> 0 Then
                        strValue = Format(apply, ReportFormat)
                    End If
                    If actual <> 0 Then
                        strValue = (strValue + " (" + Format(actual, ReportFormat) + ")")
                    End If

                    ' Crop cycle IDs 1 to 5 map to the five rows. Any other ID writes nothing. The
                    ' row label is rewritten on every nutrient pass, which leaves it unchanged.
                    If localRecommendationBlend.CropCycleID = 1 Then ' Plant
                        text_Cycle.Text = "Plant"
                        ' Only the nine listed nutrient IDs have a column. Any other nutrient row
                        ' is formatted and then dropped.
                        Select Case NutrientID
                            Case NITROGEN
                                text_N.Text = strValue
                            Case PHOSPHORUS
                                text_P.Text = strValue
                            Case POTASSIUM
                                text_K.Text = strValue
                            Case SULFUR
                                text_S.Text = strValue
                            Case CALCIUM
                                text_Ca.Text = strValue
                            Case MAGNESIUM
                                text_Mg.Text = strValue
                            Case ZINC
                                text_Zn.Text = strValue
                            Case COPPER
                                text_Cu.Text = strValue
                            Case SILICON
                                text_Si.Text = strValue
                        End Select
                    ElseIf localRecommendationBlend.CropCycleID = 2 Then
                        ' Second row. The column mapping is the same as for Plant, but the
                        ' controls carry the suffix 2.
                        text_Cycle2.Text = "Ratoon 1"
                        Select Case NutrientID
                            Case NITROGEN
                                text_N2.Text = strValue
                            Case PHOSPHORUS
                                text_P2.Text = strValue
                            Case POTASSIUM
                                text_K2.Text = strValue
                            Case SULFUR
                                text_S2.Text = strValue
                            Case CALCIUM
                                text_Ca2.Text = strValue
                            Case MAGNESIUM
                                text_Mg2.Text = strValue
                            Case ZINC
                                text_Zn2.Text = strValue
                            Case COPPER
                                text_Cu2.Text = strValue
                            Case SILICON
                                text_Si2.Text = strValue
                        End Select

                    ElseIf localRecommendationBlend.CropCycleID = 3 Then
                        ' Third row, using controls with the suffix 3.
                        text_Cycle3.Text = "Ratoon 2"
                        Select Case NutrientID
                            Case NITROGEN
                                text_N3.Text = strValue
                            Case PHOSPHORUS
                                text_P3.Text = strValue
                            Case POTASSIUM
                                text_K3.Text = strValue
                            Case SULFUR
                                text_S3.Text = strValue
                            Case CALCIUM
                                text_Ca3.Text = strValue
                            Case MAGNESIUM
                                text_Mg3.Text = strValue
                            Case ZINC
                                text_Zn3.Text = strValue
                            Case COPPER
                                text_Cu3.Text = strValue
                            Case SILICON
                                text_Si3.Text = strValue
                        End Select

                    ElseIf localRecommendationBlend.CropCycleID = 4 Then
                        ' Fourth row, using controls with the suffix 4.
                        text_Cycle4.Text = "Ratoon 3"
                        Select Case NutrientID
                            Case NITROGEN
                                text_N4.Text = strValue
                            Case PHOSPHORUS
                                text_P4.Text = strValue
                            Case POTASSIUM
                                text_K4.Text = strValue
                            Case SULFUR
                                text_S4.Text = strValue
                            Case CALCIUM
                                text_Ca4.Text = strValue
                            Case MAGNESIUM
                                text_Mg4.Text = strValue
                            Case ZINC
                                text_Zn4.Text = strValue
                            Case COPPER
                                text_Cu4.Text = strValue
                            Case SILICON
                                text_Si4.Text = strValue
                        End Select

                    ElseIf localRecommendationBlend.CropCycleID = 5 Then
                        ' Fifth and last row, using controls with the suffix 5. Any blend with a
                        ' higher cycle ID has nowhere to go.
                        text_Cycle5.Text = "Ratoon 4"
                        Select Case NutrientID
                            Case NITROGEN
                                text_N5.Text = strValue
                            Case PHOSPHORUS
                                text_P5.Text = strValue
                            Case POTASSIUM
                                text_K5.Text = strValue
                            Case SULFUR
                                text_S5.Text = strValue
                            Case CALCIUM
                                text_Ca5.Text = strValue
                            Case MAGNESIUM
                                text_Mg5.Text = strValue
                            Case ZINC
                                text_Zn5.Text = strValue
                            Case COPPER
                                text_Cu5.Text = strValue
                            Case SILICON
                                text_Si5.Text = strValue
                        End Select

                    End If

                End If ' nothing
            Next 'nutrient

        Next 'product

    End Sub

    ''' <summary>
    ''' Lays out one column: the header label and the bound text box share the same left edge and
    ''' width. Because PosLeft is passed ByRef, it moves right by Width, so repeated calls place
    ''' columns from left to right. For example, starting at 1.0 with width 0.75 leaves PosLeft at
    ''' 1.75 for the next column.
    ''' </summary>
    Private Sub LabelColumns(ByVal Label As DataDynamics.ActiveReports.Label, ByVal Text As DataDynamics.ActiveReports.TextBox, ByVal DataField As String, ByVal Width As Single, ByRef PosLeft As Single)
        Label.Left = PosLeft
        Label.Width = Width
        Text.Left = PosLeft
        Text.Width = Width
        ' The header shows the upper-cased field name, so the header text follows the DataField
        ' string passed in.
        Label.Text = DataField.ToUpper
        ' Binds the text box to the data source field of the same name, so its value comes from
        ' the report's data rather than being set in code.
        Text.DataField = DataField
        PosLeft += Width

    End Sub

    ''' <summary>
    ''' The handler has no body, so the header formats as designed. All header text is set in
    ''' ReportStart instead.
    ''' </summary>
    Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format

    End Sub
End Class
