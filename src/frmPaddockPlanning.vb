''' <summary>
''' A form that collects the parameters for the Paddock Planning report: one farm and an ordered
''' list of up to 8 growing seasons. The farm comes from the ID passed to the constructor or from a
''' tree selection dialog, and m_organisation and m_farm hold it. Seasons are held in
''' m_seasonYearCollection, and the grid is rebuilt from that list after each add, delete or move,
''' so a grid data row r maps to list index r - 1. The report button joins the season IDs in list
''' order into m_seasonYearIDs and passes them with the farm ID to the report.
''' </summary>
Public Class frmPaddockPlanning
    Inherits Form
    ''' <summary>
    ''' One chosen season. The ID is what gets sent to the report, and the name is what the grid
    ''' shows.
    ''' </summary>
    Private Class SeasonYearRow
        Public SeasonYearID As Integer = 0
        Public SeasonYearName As String = ""
    End Class
    ''' <summary>
    ''' Set by the constructor. A value of -1 means no farm is bound when the form loads.
    ''' </summary>
    Private m_farmID As Long
    ''' <summary>
    ''' Whenever m_farm is set, this is set too, and displayDetail relies on that.
    ''' </summary>
    Private m_organisation As Data.Organisation = Nothing
    Private m_farm As Data.Farm = Nothing

    ''' <summary>
    ''' Holds SeasonYearRow items in the order the report will use them.
    ''' </summary>
    Private m_seasonYearCollection As New ArrayList
    ''' <summary>
    ''' Comma-separated IDs, rebuilt by getCommaSeparatedSeasonYearIDs just before the report is
    ''' created.
    ''' </summary>
    Private m_seasonYearIDs As String = ""
    Private m_dataUtil As New Data.DataUtil

    ''' <summary>
    ''' Show the Paddock Planning report parameters
    ''' </summary>
    ''' <param name="FarmID"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal FarmID As Long)
        MyBase.New()
        InitializeComponent()
        Icon = My.Resources.SoilMate
        'bind farm to report
        m_farmID = FarmID
    End Sub
    Private Sub frmPaddockPlanning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'bind farm to report
        If m_farmID <> -1 Then
            ' The farm and its organisation are kept only when both loads succeed, so a farm is
            ' never stored without its organisation.
            Dim farm As New Data.Farm
            If farm.loadDetail(Data.EditModes.Edit, m_farmID) Then
                Dim organisation As New Data.Organisation
                If organisation.loadDetail(Data.EditModes.Edit, farm.OrganisationID) Then
                    m_organisation = organisation
                    m_farm = farm
                End If
            End If
        End If

        displayDetail()
        showGrowingSeasons()
        enableButtons()
    End Sub
    ''' <summary>
    ''' Adds a row to the end of the list and returns it so the caller can fill in the name.
    ''' </summary>
    Private Function addSeasonYearRow(ByVal SeasonYearID As Integer) As SeasonYearRow
        Dim result As New SeasonYearRow

        result.SeasonYearID = SeasonYearID
        m_seasonYearCollection.Add(result)

        Return result
    End Function
    Private Sub showGrowingSeasons()
        ' Row 1 is the first data row below the grid's single header row, which matches the grid
        ' row to list index mapping used by the delete and move handlers.
        Dim row As Integer = 1

        ' Resizes the grid to the header rows plus one row per season. For example, with 3 seasons
        ' and 1 fixed row the grid gets 4 rows, and names go into rows 1 to 3.
        grdGrowingSeason.Rows.Count = grdGrowingSeason.Rows.Fixed + m_seasonYearCollection.Count
        For Each season As SeasonYearRow In m_seasonYearCollection
            grdGrowingSeason.Item(row, "GrowingSeason") = season.SeasonYearName
            row += 1
        Next
    End Sub
    
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frm As frmListSelection
        ' A ninth season is refused before the selection dialog opens.
        If m_seasonYearCollection.Count = 8 Then
            MsgBox("You may only select up to 8 Growing Seasons for this report.", MsgBoxStyle.Information)
            Exit Sub
        End If

        frm = New frmListSelection(New Data.SeasonYear(), Nothing, Nothing, False)
        With frm
            If .ShowDialog() = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor
                ' The ID picked in the list dialog is handed to addSeasonYear, which ignores
                ' duplicates.
                addSeasonYear(.ID)
                Cursor.Current = Cursors.Default

            End If

            .Dispose()
            ' The grid is refreshed even if the dialog was cancelled.
            showGrowingSeasons()
        End With
        enableButtons()
    End Sub
    Private Sub enableButtons()
        btnDelete.Enabled = m_seasonYearCollection.Count > 0
        ' Moving needs at least two seasons, so both move buttons share this one condition.
        btnMoveUp.Enabled = m_seasonYearCollection.Count > 1
        btnMoveDown.Enabled = btnMoveUp.Enabled
        ' A report needs at least one season and a chosen farm.
        btnReport.Enabled = m_seasonYearCollection.Count > 0 And (Not m_farm Is Nothing)
    End Sub

    Private Sub addSeasonYear(ByVal addSeasonYearID As Long)
        Dim season As SeasonYearRow

        Dim canAdd As Boolean = True

        ' Scans the list for the ID so the same season cannot appear twice.
        For Each season In m_seasonYearCollection
            If season.SeasonYearID = addSeasonYearID Then
                canAdd = False
                Exit For
            End If
        Next
        If canAdd Then
            Dim loadSeason As New Data.SeasonYear
            ' The season is loaded only to get its display name. The row is added whatever
            ' loadDetail returns.
            loadSeason.loadDetail(Data.EditModes.Edit, addSeasonYearID)
            season = addSeasonYearRow(addSeasonYearID)
            season.SeasonYearName = loadSeason.SeasonYearName
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Row 0 is the header row, so nothing is removed when it is the current row.
        If grdGrowingSeason.Row > 0 Then
            m_seasonYearCollection.RemoveAt(grdGrowingSeason.Row - 1)

        End If
        showGrowingSeasons()
        enableButtons()
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        ' The first data row cannot move up. For grid row 3, swapRow(2) swaps list indexes 2 and
        ' 1, and the selection then follows the item up to row 2.
        If grdGrowingSeason.Row > 1 Then
            swapRow(grdGrowingSeason.Row - 1)
            showGrowingSeasons()
            grdGrowingSeason.Row -= 1
        End If
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        ' The last data row, where Row equals Count, cannot move down. For grid row 2, swapRow(2)
        ' swaps list indexes 2 and 1, so the item moves down to grid row 3.
        If grdGrowingSeason.Row > 0 AndAlso grdGrowingSeason.Row < m_seasonYearCollection.Count Then
            swapRow(grdGrowingSeason.Row)
            showGrowingSeasons()
            grdGrowingSeason.Row += 1
        End If
    End Sub

    Private Sub grdGrowingSeason_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGrowingSeason.CellButtonClick
    End Sub

    ''' <summary>
    ''' Swaps list index row with index row - 1. The callers keep row between 1 and Count - 1.
    ''' </summary>
    Private Sub swapRow(ByVal row As Integer)
        Dim season As SeasonYearRow

        season = m_seasonYearCollection(row)
        m_seasonYearCollection(row) = m_seasonYearCollection(row - 1)
        m_seasonYearCollection(row - 1) = season

    End Sub

    Private Sub getCommaSeparatedSeasonYearIDs()
        ' Nothing joins as an empty string, so no comma is placed before the first ID. For IDs 5,
        ' 9 and 12 the result is "5,9,12".
        Dim separator As String = Nothing
        Dim seasonYear As SeasonYearRow

        m_seasonYearIDs = ""
        For Each seasonYear In m_seasonYearCollection
            m_seasonYearIDs &= separator & seasonYear.SeasonYearID
            separator = ","  'only want the first time
        Next
    End Sub

    Private Sub btnReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Dim creport As rptPaddockPlanning

        If m_seasonYearCollection.Count = 0 Then
            MsgBox("You must select at least one Growing Season.", MsgBoxStyle.Information)
            Exit Sub
        Else
            'get delimited seasonYear IDs 
            getCommaSeparatedSeasonYearIDs()
            Try
                ' The season count is passed along with the joined IDs.
                creport = New rptPaddockPlanning(m_farm.ID, m_seasonYearIDs, m_seasonYearCollection.Count)
                printPreview(creport, True, True, True)
                ' The form closes only after the preview runs without an exception. On an error
                ' the form stays open with the selections kept.
                Me.Close()
            Catch ex As Exception
                MsgBox("Error in launchReport: " & ex.Message, , "Project Error")
            Finally
                creport = Nothing
            End Try
        End If


    End Sub

    '--------------------------------------------------------------------------------------------
    ' Farm Selection stuff
    '--------------------------------------------------------------------------------------------

    Private Sub button_FarmSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_FarmSelect.Click
        ' Open a TreeSelection form at Farm level
        Dim dummyForm As New frmTreeSelection()
        ' Stays Nothing unless the dialog returns OK, and populateFarm is called only when it is
        ' set.
        Dim selectedExplorer As Data.Explorer = Nothing
        Dim ID As Long
        Dim selectionResult As DialogResult

        selectionResult = dummyForm.ShowDialog()
        If selectionResult = DialogResult.OK Then
            ' should jump to the selected object
            selectedExplorer = dummyForm.SelectedExplorer
            ID = dummyForm.SelectedID
        End If
        dummyForm.Dispose() 'don't need to keep the tree selection form around in memory.
        ' Lets queued window messages run after the dialog closes and before the data loads.
        Application.DoEvents()

        If selectionResult = DialogResult.OK And Not selectedExplorer Is Nothing Then
            ' populate farm from selection.
            populateFarm(selectedExplorer, ID)
        End If

    End Sub
    ''' <summary>
    ''' Populate the detail fields based on a Farm or organisation
    ''' </summary>
    ''' <param name="explorer">Farm, Organisation or Paddock</param>
    ''' <param name="ID">ID of the selected object</param>
    ''' <remarks></remarks>
    Private Sub populateFarm(ByVal explorer As Data.Explorer, ByVal ID As Long)
        ' An organisation choice clears the farm. A farm or paddock choice loads the farm and then
        ' its organisation through the farm's OrganisationID.
        If explorer Is Nothing Then
            m_farm = Nothing
            m_organisation = Nothing
        ElseIf TypeOf explorer Is Data.Organisation Then
            m_farm = Nothing
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(Data.EditModes.Edit, ID)
        ElseIf TypeOf explorer Is Data.Farm Then
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, ID)
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(Data.EditModes.Edit, m_farm.OrganisationID)
        ElseIf TypeOf explorer Is Data.Paddock Then
            Dim paddock As New Data.Paddock
            paddock.loadDetail(Data.EditModes.Edit, ID)
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, paddock.FarmID)
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(Data.EditModes.Edit, m_farm.OrganisationID)
        Else
            m_farm = Nothing
            m_organisation = Nothing
        End If

        If m_organisation Is Nothing Then
            ' When nothing gave an organisation and the data holds exactly one, that one is chosen
            ' automatically.
            Dim organisationTable As DataTable = m_dataUtil.getData("Organisation", "")

            If organisationTable.Rows.Count = 1 Then
                m_organisation = New Data.Organisation
                m_organisation.loadDetail(Data.EditModes.Edit, organisationTable.Rows(0)("OrganisationID"))
            End If
        End If

        If (Not m_organisation Is Nothing) And (m_farm Is Nothing) Then
            ' Likewise, when the organisation has exactly one farm, that farm is chosen. With none
            ' or several, the farm stays empty and validateFarm flags it.
            Dim farmTable As DataTable = m_dataUtil.getData("Farm", "OrganisationID", CLng(m_organisation.ID))

            If farmTable.Rows.Count = 1 Then
                m_farm = New Data.Farm
                m_farm.loadDetail(Data.EditModes.Edit, farmTable.Rows(0)("FarmID"))
            End If
        End If
        'show fields
        displayDetail()
        'check control validations
        validateFarm()

        enableButtons()
    End Sub
    ''' <summary>
    ''' Show the detail information
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub displayDetail()

        ' With no farm, the organisation name is still shown if one was found.
        If m_farm Is Nothing Then
            text_Organisation.Text = ""
            If Not m_organisation Is Nothing Then text_Organisation.Text = m_organisation.OrganisationName
            text_Farm.Text = ""
        Else
            ' Safe to read the organisation here only because it is always set whenever m_farm is
            ' set.
            text_Organisation.Text = m_organisation.OrganisationName
            text_Farm.Text = m_farm.FarmName
        End If

    End Sub
    ''' <summary>
    ''' Ensure the detail is complete
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function validateDetail() As Boolean
        Dim result As Boolean

        result = False


        ' Each failed check sets result to True, so the function returns True only when every
        ' check passes.
        result = result Or Not validateFarm()


        Return Not result
    End Function
    ''' <summary>
    ''' Ensure that a farm is selected
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function validateFarm() As Boolean
        If m_farm Is Nothing Then
            ' Shows the error icon next to the farm box. An empty message clears the icon.
            Me.error_Detail.SetError(text_Farm, "A Farm must be selected")
            Return False
        Else
            Me.error_Detail.SetError(text_Farm, "")
            Return True
        End If
    End Function
End Class
