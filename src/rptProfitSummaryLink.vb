''' <summary>
''' Prints the profit summary grid as shown: its first row as column headings on every page and one
''' report line per further grid row.
''' </summary>
Partial Public Class rptProfitSummaryLink

    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_grid As C1.Win.C1FlexGrid.C1FlexGrid

    Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
        MyBase.New()
        InitializeComponent()
        m_localRecommendationEvaluation = localRecommendationEvaluation
        m_grid = grid
    End Sub

    Private Sub rptProfitSummaryLink_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        SetPrinterMargins(Me, -1)
        Me.lblTitle.Width = Me.PrintWidth
        Me.txtPaddock.Width = Me.PrintWidth
        Me.txtPaddock.Text = m_localRecommendationEvaluation.ToString

        ' The first column holds the row labels and gets twice the width of a value column.
        Dim colCount As Integer = m_grid.Cols.Count
        ' The first column holds the row labels and counts as two shares, so the print width is
        ' split into colCount + 1 shares. For example, 4 grid columns on a 7.5 inch width give
        ' shares of 1.5: column 0 spans 0 to 3, column 1 starts at 3 and column 3 ends at 7.5.
        Dim colWidth As Single = Me.PrintWidth / (colCount + 1)
        Dim table As New DataTable
        For col As Integer = 0 To colCount - 1
            table.Columns.Add("Col" & col, GetType(String))
            ' A value column starts at (col + 1) shares, one share further than its index, because
            ' the label column takes the first two shares.
            Dim left As Single = If(col = 0, 0, (col + 1) * colWidth)
            Dim width As Single = If(col = 0, 2 * colWidth, colWidth)
            Dim heading As New DataDynamics.ActiveReports.TextBox
            With heading
                .Name = "txtHeading" & col
                ' The heading texts come from grid row 0, as the grid displays them, and sit in
                ' the page header so they repeat on every page.
                .Text = m_grid.GetDataDisplay(0, col)
                .Left = left : .Top = 0 : .Width = width : .Height = 0.2!
                .Style = "font-weight: bold; font-size: 8pt; " & If(col = 0, "", "text-align: right; ")
            End With
            Me.PageHeader.Controls.Add(heading)
            Dim value As New DataDynamics.ActiveReports.TextBox
            With value
                .Name = "txtCol" & col
                ' Each detail textbox is bound by name to the table column of the same name, so
                ' every table row fills one report line.
                .DataField = "Col" & col
                .Left = left : .Top = 0 : .Width = width : .Height = 0.2!
                .Style = "font-size: 8pt; " & If(col = 0, "", "text-align: right; ")
            End With
            Me.Detail.Controls.Add(value)
        Next
        ' Row 0 is skipped here because it already became the headings; a grid with only that row
        ' gives an empty table and prints headings only.
        For row As Integer = 1 To m_grid.Rows.Count - 1
            Dim values(colCount - 1) As Object
            For col As Integer = 0 To colCount - 1
                values(col) = m_grid.GetDataDisplay(row, col)
            Next
            table.Rows.Add(values)
        Next
        ' The detail controls and table columns are built first, so the binding finds a column for
        ' every DataField.
        Me.DataSource = table
    End Sub

End Class
