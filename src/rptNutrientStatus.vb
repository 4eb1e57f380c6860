' Builds a landscape nutrient-status report with one row per nutrient and one column per lab-test
' evaluation of a local recommendation. The constructor records the evaluation count and creates a
' row collection sized to it. At ReportStart the column width is computed, header and detail text
' boxes are added at runtime, the row collection is filled from the nutrient table, and initRow is
' called before fetching begins. DataInitialize registers the matching fields, and FetchData
' copies one row at a time into them until the collection runs out.
Imports SoilMate.Data
Imports SoilMate.Recommendation
Imports DataDynamics.ActiveReports
Imports C1.C1Excel

Public Class rptNutrientStatus
    Private m_localRecommendation As localRecommendation = Nothing
    Private m_labTestCt As Integer
    ''' <summary>
    ''' Prefix that takes the column index as a suffix (LabTest0, LabTest1, ...). DataInitialize,
    ''' FetchData and AddField all build names from it, so the names must stay identical in all
    ''' three.
    ''' </summary>
    Private Const m_fieldName As String = "LabTest"
    Private m_controlWidth As Double = 0
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    Private m_printWidth As Single = 0
    Dim m_dataUtil As New DataUtil

    Public Sub New(ByVal localRecommendation As localRecommendation, ByVal parentPrintWidth As Single)
        m_localRecommendation = localRecommendation
        ' This count fixes the number of columns, fields and cells per row for the life of the
        ' report.
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count
        m_reportRowCollection = New ReportRowCollection(m_labTestCt)
        m_printWidth = parentPrintWidth

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub rptNutrientStatus_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim sideMargin As Double = 0.020833334F
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        'need to set up nutrient desc stuff here
        txtLabTestTitle.Left = 0.020833334F
        txtNutrientDesc.Left = 0.020833334F
        txtNutrientDesc.Border.TopStyle = BorderLineStyle.Solid
        txtNutrientDesc.Border.BottomStyle = BorderLineStyle.Solid
        txtNutrientDesc.Border.RightStyle = BorderLineStyle.Double
        ' The parent's width must be applied before the column width is computed. That width
        ' splits the space right of txtNutrientDesc equally among the lab tests, less 0.020833334
        ' each. For example, a print width of 10, left 0.0208, width 2 and 4 tests give (10 - 2 -
        ' 0.0208) / 4 - 0.0208 ≈ 1.974.
        Me.PrintWidth = m_printWidth

        'Set control width
        m_controlWidth = (Me.PrintWidth - txtNutrientDesc.Width - txtNutrientDesc.Left) / m_labTestCt - 0.020833334F
        ' The first column starts just right of the description box, after a small gap.
        sideMargin = txtNutrientDesc.Left + txtNutrientDesc.Width + 0.00069444446F

        ' Must run after m_controlWidth is set, because AddField sizes the controls from the field
        ' rather than from the passed width.
        SetUpHeaderAndDetailFields(m_controlWidth, sideMargin)
        SetupDataCollection()
        m_reportRowCollection.initRow()
    End Sub
    Private Sub rptNutrientStatus_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        ' The caption field name must match the one FetchData writes to.
        Me.Fields.Add("NutrientDesc")
        For ct As Integer = 0 To m_labTestCt - 1
            Me.Fields.Add(m_fieldName & ct)
        Next
    End Sub
    Private Sub rptNutrientStatus_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' A Nothing row means every row has been fetched, so EOF ends the detail loop.
        m_reportRow = m_reportRowCollection.nextRow
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False
            Me.Fields.Item("NutrientDesc").Value = m_reportRow.rowCaption
            For idx As Integer = 0 To m_labTestCt - 1
                Me.Fields(m_fieldName & idx).Value = m_reportRow.rowCells(idx).cellValue
            Next
        End If
    End Sub

    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        Dim ctlFld As TextBox
        ' Sets every cell to the section height so bordered cells in a row line up even when one
        ' grows. The loop assumes every Detail control is a TextBox.
        For Each ctlFld In Me.Detail.Controls
            ctlFld.Height = Me.Detail.Height
        Next
    End Sub

    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim trialDesc As String
        Dim leToAdd As localRecommendationEvaluation

        For idx As Integer = 0 To m_labTestCt - 1
            leToAdd = m_localRecommendation.localRecommendationEvaluationCollection.Item(idx)

            leToAdd = m_localRecommendation.localRecommendationEvaluationCollection.Item(idx)
            trialDesc = ""
            ' A missing evaluation leaves that column header blank.
            If leToAdd IsNot Nothing Then
                trialDesc = leToAdd.PaddockSection.PaddockSectionName
            End If
            AddField(m_fieldName & idx, trialDesc, _pLeft)
            ' Each following column moves right by one width plus the gap. For example, 2.0215 +
            ' 1.974 + 0.0007 ≈ 3.9962.
            _pLeft = _pLeft + _pWidth + 0.00069444446F
        Next
    End Sub

    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double)
        Dim txtControl As New TextBox
        Me.Detail.Controls.Add(txtControl)
        With txtControl
            .Name = "txt" & sFieldName
            .Text = ""  'Clear the name that it comes up with
            ' Binds the cell to the field registered in DataInitialize, which FetchData fills for
            ' each row.
            .DataField = sFieldName
            ' Aligning with txtNutrientDesc keeps each cell level with its row caption.
            .Top = txtNutrientDesc.Top
            .Left = _pLeft
            .Height = txtNutrientDesc.Height
            .Width = m_controlWidth


            '================ Cosmetics ===============================
            .Alignment = TextAlignment.Center
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(txtNutrientDesc.Font, FontStyle.Regular)
            .Border.TopStyle = BorderLineStyle.Solid
            .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
            '=========================================================
        End With

        Dim hdr As New TextBox
        Me.ReportHeader.Controls.Add(hdr)
        With hdr
            .Name = "hdr" & sFieldName
            .Text = sFieldDscr
            ' column header placed below the title, above the matching detail field
            .Top = txtLabTestTitle.Top + txtLabTestTitle.Height
            .Left = _pLeft
            .Height = txtNutrientDesc.Height
            .Width = m_controlWidth
            .Alignment = TextAlignment.Center
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .MultiLine = True
            .Font = New System.Drawing.Font(txtNutrientDesc.Font, FontStyle.Bold)
        End With
        _pLeft = _pLeft + m_controlWidth

    End Sub

    ''' <summary>
    ''' Builds one report row per nutrient table row. The caption is the description and unit on two
    ''' lines. Each cell holds the status text returned by that column's evaluation for the row's
    ''' AnalyteID and NutrientID.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim laCell As Integer = 0
        Dim locDataRow As DataRow
        Dim leToAdd As localRecommendationEvaluation
        Dim rRow As ReportRow
        Dim nutrientId As Integer = 0
        Dim dispVal As String = ""
        For idx As Integer = 0 To m_localRecommendation.dtNutrients.Rows.Count - 1
            'step through the table of nutrients to get key value
            locDataRow = m_localRecommendation.dtNutrients.Rows(idx)

            nutrientId = locDataRow("NutrientID")
            rRow = m_reportRowCollection.addRow(locDataRow("Description") & vbNewLine & locDataRow("Unit"), False)
            For laCell = 0 To m_labTestCt - 1
                dispVal = ""
                leToAdd = m_localRecommendation.localRecommendationEvaluationCollection.Item(laCell)
                ' A missing evaluation leaves its cell empty.
                If leToAdd IsNot Nothing Then
                    dispVal = leToAdd.getNutrientStatusDesc(locDataRow("AnalyteID"), locDataRow("NutrientID"))
                End If
                ' Trim removes only spaces, so a value made only of spaces, or exactly a single
                ' line break, is shown as an empty cell.
                If Trim(dispVal) = "" Or Trim(dispVal) = vbNewLine Then
                    dispVal = ""
                End If
                rRow.rowCells(laCell).cellValue = dispVal & ""
            Next

        Next

    End Sub
End Class
