' Builds a landscape report table with one column per evaluation in the supplied recommendation
' and one row per rotation-history measure. The constructor records the column count, then
' ReportStart lays out the column text boxes, fills the row collection and calls initRow.
' DataInitialize declares a Rotation field plus one numbered field per column. FetchData copies
' one ReportRow into those fields per call until nextRow returns Nothing. Columns are matched only
' by 0-based index, so field names, text boxes and row cells must use the same position.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptEvalRotation

    '** MEMBER VARIABLES
    '******************************************************************
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    ''' <summary>
    ''' Column count, fixed at construction, that bounds every per-column loop in this class.
    ''' </summary>
    Private m_labTestCt As Integer
    ''' <summary>
    ''' Prefix for per-column names: column 0 gives field LabTest0, detail box txtLabTest0 and
    ''' header box hdrLabTest0.
    ''' </summary>
    Private Const m_fieldName As String = "LabTest"
    ''' <summary>
    ''' Shared width of every generated column, set in ReportStart before AddField reads it.
    ''' </summary>
    Private m_controlWidth As Double = 0
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    Private m_dataUtil As New SoilMate.Data.DataUtil
    Private m_printWidth As Single = 0

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal parentPrintWidth As Single)
        MyBase.New()
        m_localRecommendation = localRecommendation
        ' The count is read once here, so every later loop uses this stored value rather than the
        ' live collection.
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count
        m_reportRowCollection = New ReportRowCollection(m_labTestCt)
        m_printWidth = parentPrintWidth
        InitializeComponent()
    End Sub

    Private Sub rptEvalRotation_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Dim pLeft As Double = 0.02083333395421505
        Me.PageSettings.Orientation = Document.PageOrientation.Landscape

        txtLabTestTitle.Left = 0.02083333395421505
        txtRotation.Left = 0.02083333395421505

        txtRotation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        txtRotation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        txtRotation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.ExtraThickSolid

        Me.PrintWidth = m_printWidth

        ' Splits the space right of the caption box evenly and reserves a margin per column. With
        ' PrintWidth 10, txtRotation Width 2, Left 0.0208 and 4 columns, this gives (10 - 2 -
        ' 0.0208) / 4 - 0.0208 ≈ 1.974.
        m_controlWidth = (Me.PrintWidth - txtRotation.Width - txtRotation.Left) / m_labTestCt - 0.020833334F

        ' The first column starts just right of the Rotation caption box, with a small gap.
        pLeft = txtRotation.Left + txtRotation.Width + 0.00069444446F

        SetUpHeaderAndDetailFields(m_controlWidth, pLeft)

        SetupDataCollection()

        ' Called after all rows are added and before FetchData starts pulling rows with nextRow.
        m_reportRowCollection.initRow()

    End Sub

    Private Sub rptEvalRotation_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        ' These names must match the DataField values set in AddField, or the boxes show nothing.
        Me.Fields.Add("Rotation")

        Dim ct As Integer = 0

        For ct = 0 To m_labTestCt - 1
            Me.Fields.Add(m_fieldName & ct)
        Next

    End Sub

    Private Sub rptEvalRotation_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData

        m_reportRow = m_reportRowCollection.nextRow()

        ' Nothing from nextRow marks the end of the rows and stops the report through EOF.
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False

            Dim ct As Integer = 0

            Me.Fields("Rotation").Value = m_reportRow.rowCaption
            For ct = 0 To m_labTestCt - 1
                ' Cells that SetupDataCollection left unset, such as lupin rows for a pasture
                ' column, pass on their default cellValue.
                Me.Fields(m_fieldName & ct).Value = m_reportRow.rowCells(ct).cellValue
            Next

        End If

    End Sub

    ''' <summary>
    ''' Stretches every detail box to the section height, so that when one CanGrow box grows the
    ''' bordered cells stay level. The loop variable is typed TextBox, so the Detail section is
    ''' expected to hold only text boxes.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        Dim c As DataDynamics.ActiveReports.TextBox
        For Each c In Me.Detail.Controls
            c.Height = Me.Detail.Height
        Next
    End Sub

    ''' <summary>
    ''' Each column starts at the previous left plus the width plus a small gap. With a start of
    ''' 2.0215 and a width of 1.974, the second column starts at about 3.9962.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)

        Dim pTitle As String
        Dim ct As Integer
        Dim pLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation

        For ct = 0 To m_labTestCt - 1

            pLocalRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(ct)
            pTitle = ""

            ' A missing evaluation still gets a column, with a blank header, so later indices stay
            ' aligned with the field numbers.
            If (pLocalRecommendationEvaluation IsNot Nothing) Then
                pTitle = pLocalRecommendationEvaluation.PaddockSection.PaddockSectionName
            End If

            AddField(m_fieldName & ct, pTitle, _pLeft)

            ' AddField takes the position ByVal, so the caller has to advance it here itself.
            _pLeft = _pLeft + _pWidth + 0.0006944444612599909

        Next
    End Sub

    ''' <summary>
    ''' Creates a bordered detail box bound to the field and a matching header box in the report
    ''' header, with the same left and width so each header sits over its column.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double)

        Dim tb As New DataDynamics.ActiveReports.TextBox

        Detail.Controls.Add(tb)
        With tb
            .Name = "txt" & sFieldName
            .Text = ""
            .DataField = sFieldName
            .Top = txtRotation.Top
            .Left = _pLeft
            .Height = txtRotation.Height
            .Width = m_controlWidth

            .Alignment = TextAlignment.Center
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            ' Both boxes take their font from the caption box: regular for data, bold for headers.
            .Font = New Font(txtRotation.Font, FontStyle.Regular)

            .Border.TopStyle = BorderLineStyle.Solid
            .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid

        End With

        Dim hdr As New DataDynamics.ActiveReports.TextBox
        ReportHeader.Controls.Add(hdr)
        With hdr
            .Name = "hdr" & sFieldName
            .Text = sFieldDscr
            ' column header placed below the title, above the matching detail field
            .Top = txtLabTestTitle.Top + txtLabTestTitle.Height
            .Left = _pLeft
            .Height = txtRotation.Height
            .Width = m_controlWidth

            .Alignment = TextAlignment.Center
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .MultiLine = True
            .Font = New Font(txtRotation.Font, FontStyle.Bold)
        End With

        _pLeft = _pLeft + m_controlWidth

    End Sub

    ''' <summary>
    ''' Rows are added in display order. For each column, only the rows that fit that year's crop
    ''' type are filled.
    ''' </summary>
    Private Sub SetupDataCollection()

        Dim ct As Integer = 0
        Dim pLocalRecommendationEvaluation As Recommendation.localRecommendationEvaluation

        'Add rows for last year's crop
        Dim pReportRow_PaddockUseLastYear As ReportRow _
            = m_reportRowCollection.addRow("Paddock use last year", False)
        Dim pReportRow_LupinYieldLastYear As ReportRow _
            = m_reportRowCollection.addRow("Lupin yield last year (t/ha)", False)
        Dim pReportRow_LupinHarvestIndexLastYear As ReportRow _
            = m_reportRowCollection.addRow("Lupin harvest index last year", False)
        Dim pReportRow_PastureProductionLastYear As ReportRow _
            = m_reportRowCollection.addRow("Pasture production last year (t/ha)", False)
        Dim pReportRow_LegumeInPastureLastYear As ReportRow _
            = m_reportRowCollection.addRow("Legume in pasture last year (%)", False)

        'Add rows for the year before last year's crop
        Dim pReportRow_PaddockUseTwoYearsAgo As ReportRow _
            = m_reportRowCollection.addRow("Paddock use two years ago", False)
        Dim pReportRow_LupinYieldTwoYearsAgo As ReportRow _
            = m_reportRowCollection.addRow("Lupin yield two years ago (t/ha)", False)
        Dim pReportRow_LupinHarvestIndexTwoYearsAgo As ReportRow _
            = m_reportRowCollection.addRow("Lupin harvest index two years ago", False)
        Dim pReportRow_PastureProductionTwoYearsAgo As ReportRow _
            = m_reportRowCollection.addRow("Pasture production two years ago (t/ha)", False)
        Dim pReportRow_LegumeInPastureTwoYearsAgo As ReportRow _
            = m_reportRowCollection.addRow("Legume in pasture two years ago (%)", False)

        'Populate each section's data
        For ct = 0 To m_labTestCt - 1

            pLocalRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(ct)

            ' Columns without an evaluation or without this model's data are skipped, so all their
            ' cells stay unset.
            If pLocalRecommendationEvaluation IsNot Nothing AndAlso pLocalRecommendationEvaluation.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then

                '***Set data for last year's crop
                With pLocalRecommendationEvaluation.Extra.EvaluationModelCSBPBNSSoil

                    Dim crop As Long
                    crop = .advPUm1BacreCropID
                    ' Turns the stored crop ID into display text from the reference table.
                    pReportRow_PaddockUseLastYear.rowCells(ct).cellValue = m_dataUtil.getRefText("Ref_RALTEVIABacreCrop", crop)

                    ' Any crop ID other than those listed fills only the paddock-use row.
                    Select Case crop
                        'RALTEVIABacreCrop item with ID 4 is Lupins
                        Case 4
                            ' The "0.##" format drops trailing zeros: 2.5 gives "2.5", 3 gives "3"
                            ' and 1.236 gives "1.24".
                            pReportRow_LupinYieldLastYear.rowCells(ct).cellValue = Format(.advPUm1LupinYield, "0.##")
                            pReportRow_LupinHarvestIndexLastYear.rowCells(ct).cellValue = m_dataUtil.getRefText( _
                                "Ref_RALTEVIASoilLupinHI", .advPUm1LupinHIID)

                        'RALTEVIABacreCrop items with IDs 6,7,8 are Pasture types
                        Case 6, 7, 8
                            ' Concatenating with an empty string turns the value into text, and
                            ' Nothing becomes an empty string.
                            pReportRow_PastureProductionLastYear.rowCells(ct).cellValue = _
                                .advPUm1PastureProduction & ""
                            pReportRow_LegumeInPastureLastYear.rowCells(ct).cellValue = _
                                .advPUm1PastureLegumePercent & ""
                    End Select

                    '***Set data for the year before last year's crop
                    crop = .advPUm2BacreCropID
                    ' The two-years-ago block reuses crop and repeats the last-year logic on the
                    ' second set of fields.
                    pReportRow_PaddockUseTwoYearsAgo.rowCells(ct).cellValue = m_dataUtil.getRefText("Ref_RALTEVIABacreCrop", crop)

                    Select Case crop
                        'RALTEVIABacreCrop item with ID 4 is Lupins
                        Case 4
                            pReportRow_LupinYieldTwoYearsAgo.rowCells(ct).cellValue = Format(.advPUm2LupinYield, "0.##")
                            pReportRow_LupinHarvestIndexTwoYearsAgo.rowCells(ct).cellValue = m_dataUtil.getRefText( _
                                "Ref_RALTEVIASoilLupinHI", .advPUm2LupinHIID)

                        'RALTEVIABacreCrop items with IDs 6,7,8 are Pasture types
                        Case 6, 7, 8
                            pReportRow_PastureProductionTwoYearsAgo.rowCells(ct).cellValue = _
                                .advPUm2PastureProduction & ""
                            pReportRow_LegumeInPastureTwoYearsAgo.rowCells(ct).cellValue = _
                                .advPUm2PastureLegumePercent & ""
                    End Select

                End With
            End If

        Next
    End Sub

End Class
