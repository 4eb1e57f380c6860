' Collects a farm and a growing season for a fertilizer summary, starting from IDs passed to the
' constructor and letting the user change them through selection dialogs. The form's Load event
' turns the stored IDs into loaded objects, and each selection handler then replaces those
' objects, refreshes the text boxes and re-checks its own field. When only an organisation is
' known, the form fills in the organisation or farm automatically if the data holds exactly one
' candidate. The OK button checks both fields, and callers read the chosen IDs back through the
' read-only properties, which return -1 when nothing is chosen.
Imports SoilMate.Data

Public Class frmFertilizerSummary
    ''' <summary>
    ''' -1 means no ID was supplied, and the Load handler then skips loading that object.
    ''' </summary>
    Private m_farmID As Long = -1
    Private m_seasonYearID As Long = -1

    Private m_organisation As Organisation = Nothing
    Private m_farm As Farm = Nothing
    Private m_seasonYear As SeasonYear = Nothing

    Private m_dataUtil As New DataUtil

    Public Sub New(ByVal FarmID As Long, ByVal SeasonYearID As Long)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.
        m_farmID = FarmID
        m_seasonYearID = SeasonYearID
    End Sub

#Region " Public Properties "
    ''' <summary>
    ''' Reads the loaded farm rather than m_farmID, so it reflects any selection the user made and
    ''' returns -1 if no farm could be resolved.
    ''' </summary>
    Public ReadOnly Property FarmID() As Integer
        Get
            If m_farm Is Nothing Then
                Return -1
            Else
                Return m_farm.ID
            End If
        End Get
    End Property
    Public ReadOnly Property SeasonYearID() As Integer
        Get
            If m_seasonYear Is Nothing Then
                Return -1
            Else
                Return m_seasonYear.ID
            End If
        End Get
    End Property
#End Region

#Region "  Local/Private Functions  "
    '  Form Load.
    Private Sub frmFertilizerSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_farmID <> -1 Then
            Dim farm As New Farm
            ' The farm is kept only if its organisation also loads, because displayDetail reads
            ' the organisation's name whenever a farm is set.
            If farm.loadDetail(EditModes.Edit, m_farmID) Then
                Dim organisation As New Organisation
                If organisation.loadDetail(EditModes.Edit, CLng(farm.OrganisationID)) Then
                    m_organisation = organisation
                    m_farm = farm
                End If
            End If
        End If
        If m_seasonYearID <> -1 Then
            Dim storeSeason As New SeasonYear
            If storeSeason.loadDetail(EditModes.Edit, m_seasonYearID) Then
                m_seasonYear = storeSeason
            End If
        End If
        displayDetail()
    End Sub
    '  Form Buttons.
    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        If validateDetail() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' A modal dialog closes when DialogResult is set, so Close is needed only when the
            ' form was shown modelessly.
            If Me.Modal = False Then Me.Close()
        Else
            MessageBox.Show("Error validating details", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    '  Get Farm.
    Private Sub button_FarmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmSelect.Click
        Dim selectedExplorer As Explorer = Nothing
        Dim selectedID As Long
        Dim mbResult As DialogResult
        Dim form As New frmTreeSelection
        mbResult = form.ShowDialog()
        If mbResult = DialogResult.OK Then
            selectedExplorer = form.SelectedExplorer
            selectedID = form.SelectedID
        End If
        ' The selection dialog is disposed before the choice is applied, and DoEvents lets the
        ' screen repaint before the data loads.
        form.Dispose()
        Application.DoEvents()
        ' selectedExplorer stays Nothing unless the dialog returned OK, so a cancelled selection
        ' leaves the current farm unchanged.
        If mbResult = DialogResult.OK And selectedExplorer IsNot Nothing Then
            populateFarm(selectedExplorer, selectedID)
        End If
    End Sub
    ''' <summary>
    ''' Maps the selected tree node to a farm and an organisation. A paddock resolves to its farm
    ''' and then to that farm's organisation, while an organisation node clears the farm so the
    ''' fallback below can choose one.
    ''' </summary>
    Private Sub populateFarm(ByVal explorer As Explorer, ByVal ID As Long)
        If explorer Is Nothing Then
            m_farm = Nothing
            m_organisation = Nothing
        ElseIf TypeOf explorer Is Organisation Then
            m_farm = Nothing
            m_organisation = New Organisation
            m_organisation.loadDetail(EditModes.Edit, ID)
        ElseIf TypeOf explorer Is Farm Then
            m_farm = New Farm
            m_farm.loadDetail(EditModes.Edit, ID)
            m_organisation = New Organisation
            m_organisation.loadDetail(EditModes.Edit, CLng(m_farm.OrganisationID))
        ElseIf TypeOf explorer Is Paddock Then
            Dim paddock As New Paddock
            paddock.loadDetail(EditModes.Edit, ID)
            m_farm = New Farm
            m_farm.loadDetail(EditModes.Edit, paddock.FarmID)
            m_organisation = New Organisation
            m_organisation.loadDetail(EditModes.Edit, CLng(m_farm.OrganisationID))
        Else
            m_farm = Nothing
            m_organisation = Nothing
        End If

        ' If no organisation was resolved, the only organisation is used when the table holds
        ' exactly one row; with zero or several rows, nothing is chosen.
        If m_organisation Is Nothing Then
            '  FindOrganisation
            Dim organisationTable As DataTable
            organisationTable = m_dataUtil.getData("Organisation", "")
            If organisationTable.Rows.Count = 1 Then
                m_organisation = New Organisation
                m_organisation.loadDetail(EditModes.Edit, CLng(organisationTable.Rows(0)("OrganisationID")))
            End If
        End If
        ' For example, an organisation with one farm gets that farm filled in, but with two farms
        ' m_farm stays Nothing and validateFarm shows its error.
        If m_organisation IsNot Nothing And m_farm Is Nothing Then
            '  FindFarm.
            Dim farmTable As DataTable
            farmTable = m_dataUtil.getData("Farm", "OrganisationID", CLng(m_organisation.ID))
            If farmTable.Rows.Count = 1 Then
                m_farm = New Farm
                m_farm.loadDetail(EditModes.Edit, CLng(farmTable.Rows(0)("FarmID")))
            End If
        End If
        displayDetail()
        validateFarm()
    End Sub

    '  Seasons.
    Private Sub button_SeasonYearSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SeasonYearSelection.Click
        Dim storeSeasonYear As New SeasonYear
        ' The list dialog is given the SeasonYear instance to list from, and on OK the chosen ID
        ' is loaded into that same instance.
        Dim form As New frmListSelection(storeSeasonYear, Nothing, Nothing, False)
        If form.ShowDialog() = DialogResult.OK Then
            storeSeasonYear.loadDetail(EditModes.Edit, CLng(form.ID))
            m_seasonYear = storeSeasonYear
        End If
        form.Dispose()
        ' Runs even after a cancel, so the field is redrawn and re-validated against the season
        ' that was already held.
        displayDetail()
        validateGrowingSeason()
    End Sub
    '  Display/Validation.
    Private Sub displayDetail()
        ' The organisation fields are blanked whenever there is no farm, even if an organisation
        ' is loaded, because the form shows the pair only when both are present.
        If m_farm Is Nothing Then
            text_Organisation.Text = ""
            text_Farm.Text = ""
        Else
            text_Organisation.Text = m_organisation.OrganisationName
            text_Farm.Text = m_farm.FarmName
        End If
        If m_seasonYear Is Nothing Then
            text_GrowingSeason.Text = ""
        Else
            text_GrowingSeason.Text = m_seasonYear.SeasonYearName
        End If
    End Sub

    Private Function validateDetail() As Boolean
        Dim blnErrors As Boolean = False
        ' Or, not OrElse, is used so both validators always run and both error icons are set. If
        ' neither value is chosen, both messages appear and False is returned.
        blnErrors = blnErrors Or Not validateFarm()
        blnErrors = blnErrors Or Not validateGrowingSeason()
        Return Not blnErrors
    End Function
    Private Function validateFarm() As Boolean
        If m_farm Is Nothing Then
            ' Setting the error text to an empty string, as in the Else branch, clears the icon
            ' once a farm is chosen.
            error_Detail.SetError(text_Farm, "A Farm must be selected")
            Return False
        Else
            error_Detail.SetError(text_Farm, "")
            Return True
        End If
    End Function
    Private Function validateGrowingSeason() As Boolean
        If m_seasonYear Is Nothing Then
            error_Detail.SetError(text_GrowingSeason, "A Growing Season must be selected")
            Return False
        Else
            error_Detail.SetError(text_GrowingSeason, "")
            Return True
        End If
    End Function
#End Region
End Class
