' Lets the user build an ordered list of up to eight growing seasons and then opens a crop
' rotation report for one farm over them. Seasons chosen in a selection dialog are loaded only to
' get their names and are appended to an in-memory list, skipping duplicates. The grid is redrawn
' from that list after each change. Grid rows are filled starting at row 1, so grid row n shows
' list index n-1, and the delete and move handlers rely on this. The report receives the farm ID,
' the season IDs joined by commas in list order, and the season count.
Imports SoilMate.Data
Imports C1.Win.C1FlexGrid

Public Class frmRptFarmCropRotation

    Private Class SeasonYearRow
        Public SeasonYearID As Integer = 0
        Public SeasonYearName As String = ""
    End Class

    ''' <summary>
    ''' Passed unchanged to the report, so the caller should set it before the Report button is
    ''' used; otherwise it stays 0.
    ''' </summary>
    Public FarmID As Integer = 0
    
    ''' <summary>
    ''' Holds SeasonYearRow items in the order shown in the grid and sent to the report.
    ''' </summary>
    Private m_seasonYearCollection As New ArrayList
    ''' <summary>
    ''' Rebuilt by getCommaSeparatedGrowingSeasonIDs just before the report is created.
    ''' </summary>
    Private m_seasonYearIDs As String = ""

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
    End Sub

    Private Sub frmRptFarmCropRotation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        showGrowingSeasons()
        enableButtons()
    End Sub

    Private Function addSeasonYearRow(ByVal SeasonYearID As Integer) As SeasonYearRow
        Dim row As New SeasonYearRow
        row.SeasonYearID = SeasonYearID
        m_seasonYearCollection.Add(row)
        Return row
    End Function

    Private Sub showGrowingSeasons()
        Dim row As Integer = 1
        ' Setting the row count from the list also removes leftover rows after a delete; for
        ' example, one fixed row and three seasons gives four rows.
        grdGrowingSeason.Rows.Count = grdGrowingSeason.Rows.Fixed + m_seasonYearCollection.Count
        For Each r As SeasonYearRow In m_seasonYearCollection
            grdGrowingSeason.Item(row, "GrowingSeason") = r.SeasonYearName
            row += 1
        Next
    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Each click adds at most one season, so checking for exactly 8 keeps the list from going
        ' past eight.
        If m_seasonYearCollection.Count = 8 Then
            MsgBox("You may only select up to 8 Growing Seasons for this report.", MsgBoxStyle.Information)
            Exit Sub
        End If
        'dlg specific growing season
        With New frmListSelection(New SeasonYear, 0, Nothing, False)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor
                addSeasonYear(.ID)
                Cursor.Current = Cursors.Default
            End If
            .Dispose()
            ' The grid is redrawn even when the dialog is cancelled.
            showGrowingSeasons()
        End With
        enableButtons()
    End Sub

    Private Sub enableButtons()
        btnDelete.Enabled = m_seasonYearCollection.Count > 0
        ' Moving needs at least two entries, and the same rule applies to Move Down.
        btnMoveUp.Enabled = m_seasonYearCollection.Count > 1
        btnMoveDown.Enabled = btnMoveUp.Enabled
        btnReport.Enabled = m_seasonYearCollection.Count > 0
    End Sub

    Private Sub addSeasonYear(ByVal addSeasonYearID As Long)
        Dim row As SeasonYearRow
        'only add if the growing season is not already in the list
        Dim addFlag As Boolean = True
        For Each row In m_seasonYearCollection
            If row.SeasonYearID = addSeasonYearID Then
                addFlag = False
                Exit For
            End If
        Next
        If addFlag Then
            Dim seasonYear As New SeasonYear
            ' The record is loaded only to copy its name into the new row.
            seasonYear.loadDetail(EditModes.Edit, addSeasonYearID)
            row = addSeasonYearRow(addSeasonYearID)
            row.SeasonYearName = seasonYear.SeasonYearName
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If grdGrowingSeason.Row > 0 Then
            ' Row 0 is the header, so nothing is removed when it is selected; grid row 2, for
            ' example, removes list index 1.
            m_seasonYearCollection.RemoveAt(grdGrowingSeason.Row - 1)
        End If
        showGrowingSeasons()
        enableButtons()
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        ' The top entry cannot move up. For grid row 3, swapRow(2) swaps list indexes 2 and 1, and
        ' the cursor then follows the entry to row 2.
        If grdGrowingSeason.Row > 1 Then
            swapRow(grdGrowingSeason.Row - 1)
            showGrowingSeasons()
            grdGrowingSeason.Row -= 1
        End If
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        ' The last entry is excluded. swapRow(Row) swaps the selected item at index Row-1 with the
        ' one below it at index Row.
        If grdGrowingSeason.Row > 0 AndAlso grdGrowingSeason.Row < m_seasonYearCollection.Count Then
            swapRow(grdGrowingSeason.Row)
            showGrowingSeasons()
            grdGrowingSeason.Row += 1
        End If
    End Sub

    Private Sub grdGrowingSeason_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGrowingSeason.CellButtonClick
    End Sub

    ''' <summary>
    ''' Swaps the entries at row and row-1, so callers must pass a value from 1 to Count-1.
    ''' </summary>
    Private Sub swapRow(ByVal row As Integer)
        Dim r As SeasonYearRow = m_seasonYearCollection.Item(row)
        m_seasonYearCollection.Item(row) = m_seasonYearCollection.Item(row - 1)
        m_seasonYearCollection.Item(row - 1) = r
    End Sub

    Private Sub getCommaSeparatedGrowingSeasonIDs()
        Dim delim As String = ""
        m_seasonYearIDs = ""
        For Each r As SeasonYearRow In m_seasonYearCollection
            ' For example, seasons with IDs 5, 9 and 2 give "5,9,2". An empty list gives an empty
            ' string.
            m_seasonYearIDs &= delim & r.SeasonYearID
            delim = ","
        Next
    End Sub

    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        If m_seasonYearCollection.Count = 0 Then
            MsgBox("You must select at least one Growing Season.", MsgBoxStyle.Information)
            Exit Sub
        End If

        'finally launch the report
        getCommaSeparatedGrowingSeasonIDs()
        Dim rpt As rptFarmCropRotation
        Try
            rpt = New rptFarmCropRotation(Me.FarmID, Me.m_seasonYearIDs, m_seasonYearCollection.Count)
            modMain.printPreview(rpt, True, True, True)
            ' The form closes only if the preview returns without an exception. On an error, it
            ' stays open and keeps the selection.
            Me.Close()
        Catch ex As Exception
            MsgBox("Error in launchReport: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
        Finally
            rpt = Nothing
        End Try
    End Sub
End Class
