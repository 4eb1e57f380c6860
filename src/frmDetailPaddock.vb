' Shows a paddock's name, area and two rich-text notes for adding, editing or deleting, plus a
' grid of growing seasons with one paddock-plan comment per season. The form is built around a
' Paddock whose EditMode sets the title, and Load fills the fields through displayDetail. Plans
' are fetched only when their season row is first selected and are cached in an array indexed by
' grid row minus one. changeGrowingSeason keeps the comment editor and that cache in step.
' saveDetail writes the paddock first and then every cached plan.
Imports SoilMate.Data

Public Class frmDetailPaddock

    'Used for add and edit mode
    Private m_paddock As Paddock = Nothing

    ''' <summary>
    ''' Filled by saveDetail, either with the validation message or with the paddock's own
    ''' LastError, and shown by cmdOK_Click when a save fails.
    ''' </summary>
    Private m_lastError As String

    'Members to manage the growing season years
    Private m_seasonYear As New SeasonYear
    Private m_dtSeasonYear As DataTable        'Table holding the database records
    ''' <summary>
    ''' One slot per season row, in the same order as m_dtSeasonYear; a slot stays Nothing until
    ''' that season is first shown, and only filled slots are saved.
    ''' </summary>
    Private m_paddockPlans() As PaddockPlan

    ''' <summary>
    ''' Used for the plan lookup and for the extra error text in the validation messages.
    ''' </summary>
    Private m_dataUtil As New SoilMate.Data.DataUtil

    Public Sub New(ByVal Paddock As Paddock)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' This form handles all three modes
        Me.Icon = modMain.g_iconPaddock
        m_paddock = Paddock
    End Sub

    Private Sub cmdOK_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If saveDetail() Then
            ' cmdOK carries no DialogResult (Mono closes a modal form as soon as a button sets one,
            ' before this handler could set None), so OK is set here.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' Setting DialogResult closes the form only when it is shown modally, so a modeless
            ' form must be closed here.
            If Me.Modal = False Then Me.Close()
        Else
            MsgBox("Error updating details" & vbCrLf & _
                "Error: " & m_lastError)
            ' Leaving DialogResult as None keeps a modal form open so the user can correct the
            ' input.
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If
    End Sub

    Private Sub cmdCancel_Click( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Me.Modal = False Then Me.Close()
    End Sub

    Private Sub frmDetailPaddock_Load( _
                ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case m_paddock.EditMode
            Case EditModes.Add
                Me.Text = "Add Paddock"
            Case EditModes.Edit
                Me.Text = "Edit Paddock"
            Case EditModes.Delete
                Me.Text = "Delete Paddock"
            Case Else
                ' An unknown mode only warns; the details are still displayed below.
                MsgBox("Invalid form initialisation mode")
        End Select
        displayDetail()
    End Sub

    Private Sub displayDetail()

        TabControl_Main.SelectedTab = tab_General

        txtPaddockName.Text = m_paddock.PaddockName
        rtbGeneralNotes.rtf = If(m_paddock.GeneralNotes Is Nothing, "", m_paddock.GeneralNotes)
        rtbFertilizerNotes.rtf = If(m_paddock.FertilizerNotes Is Nothing, "", m_paddock.FertilizerNotes)
        ' Concatenating with "" turns a Nothing area into an empty string instead of failing.
        txtArea.Text = m_paddock.Area & ""

        m_seasonYear.updateSortColumn("GrowingYear", SortSequences.Descending)
        m_dtSeasonYear = m_seasonYear.getListRows(Nothing)
        If m_dtSeasonYear Is Nothing Then
            ReDim m_paddockPlans(-1)
            ' Only the header row is kept when there are no season years, and the plan array stays
            ' empty.
            Me.grdGrowingSeason.Rows.Count = 1
        Else
            ReDim m_paddockPlans(m_dtSeasonYear.Rows.Count - 1)
            With Me.grdGrowingSeason
                ' Row 0 of the grid is the header, so data row i holds season i-1; three seasons
                ' give four grid rows.
                .Rows.Count = m_dtSeasonYear.Rows.Count + 1
                Dim i As Integer = 1
                For Each r As DataRow In m_dtSeasonYear.Rows
                    .Item(i, "GrowingSeason") = r(m_seasonYear.getColumnName)
                    i = i + 1
                Next
            End With
            ' An old row of -1 means no comment is flushed, and only the current row is loaded.
            changeGrowingSeason(-1, Me.grdGrowingSeason.Row - 1)
        End If

        If m_paddockPlans.Length > 0 Then
            Me.rtfPaddockPlanComment.Enabled = True
        Else
            'No data
            Me.rtfPaddockPlanComment.Enabled = False
            Me.lblPaddockPlanText.Text = ""
        End If

    End Sub

    Private Function saveDetail() As Boolean
        Dim result As Boolean

        'Validate all components before saving any changes
        Dim errors As Boolean
        ' Or rather than OrElse, so both validators run and each field shows its own error marker.
        errors = errors Or (Not validatePaddockName())
        errors = errors Or (Not validateArea())
        If errors Then
            m_lastError = "Validation errors"
            Return False
        End If

        m_paddock.PaddockName = Me.txtPaddockName.Text
        ' The area is assigned as text, so an empty area is passed to the Paddock unchanged.
        m_paddock.Area = Me.txtArea.Text
        m_paddock.GeneralNotes = Me.rtbGeneralNotes.rtf
        m_paddock.FertilizerNotes = Me.rtbFertilizerNotes.rtf
        ' The paddock is written before any plan, so a plan failure cannot undo it.
        result = m_paddock.updateDetail(Nothing)
        m_lastError = m_paddock.LastError
        If Not result Then Return False

        'Update the real paddock plan
        changeGrowingSeason(Me.grdGrowingSeason.Row - 1, Me.grdGrowingSeason.Row - 1)
        Dim paddockPlan As PaddockPlan
        For Each paddockPlan In m_paddockPlans
            If paddockPlan Is Nothing Then Continue For
            ' Set after the paddock has been written, so each plan carries the paddock's ID as it
            ' stands after that save.
            paddockPlan.PaddockID = m_paddock.ID
            ' A plan that fails to save is reported; the paddock itself is already saved.
            If Not paddockPlan.updateDetail(Nothing) Then
                MsgBox("Error saving paddock plan" & vbNewLine & "Error: " & paddockPlan.LastError, MsgBoxStyle.Exclamation)
            End If
        Next

        Return result
    End Function

    Private Sub txtPaddockName_Validating( _
                ByVal sender As System.Object, _
                ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPaddockName.Validating

        ' The result is ignored and e.Cancel is not set, so focus can still leave the field; the
        ' ErrorProvider marker is the only feedback.
        validatePaddockName()
    End Sub


    Private Sub txtArea_Validating( _
                ByVal sender As System.Object, _
                ByVal e As System.ComponentModel.CancelEventArgs) Handles txtArea.Validating

        validateArea()
    End Sub

    Private Function validatePaddockName() As Boolean
        If DataUtil.validateString(txtPaddockName.Text, False) = False Then
            ' Selecting the whole text lets the user retype the name at once.
            txtPaddockName.Select(0, txtPaddockName.Text.Length)
            erpDetail.SetError(txtPaddockName, "A paddock name must be entered" & vbCrLf & _
                m_dataUtil.lastError)
            Return False
        End If
        erpDetail.SetError(txtPaddockName, "")
        Return True
    End Function

    Private Function validateArea() As Boolean
        If m_dataUtil.validateDouble(txtArea.Text, True, True) = False Then
            txtArea.Select(0, txtArea.Text.Length)
            erpDetail.SetError(txtArea, "Area must either be blank or a postive number" & vbCrLf & _
                m_dataUtil.lastError)
            Return False
        End If
        erpDetail.SetError(txtArea, "")
        Return True
    End Function

    'Manages changes to the growing season grid by managing the paddock plan
    'comments array for each growing season
    'Each time a new row is selected we:
    '   -Save the changes from the edit zone (paddock plan comment)
    '   -Display the new data
    Private Sub grdGrowingSeason_AfterRowColChange( _
        ByVal sender As System.Object, _
        ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdGrowingSeason.AfterRowColChange

        Cursor.Current = Cursors.WaitCursor

        ' RangeEventArgs rows are grid rows, so 1 is subtracted from each to get array and table
        ' indexes; moving from grid row 2 to row 3 passes 1 and 2.
        changeGrowingSeason(e.OldRange.r1 - 1, e.NewRange.r1 - 1)
        'Focus on the new row
        Me.rtfPaddockPlanComment.Focus()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub changeGrowingSeason(ByVal oldRow As Integer, ByVal curRow As Integer)
        ' Leaves at once when there are no seasons, so an empty array is never indexed.
        If m_paddockPlans.Length = 0 Then Exit Sub
        If oldRow >= 0 Then
            If Not m_paddockPlans(oldRow) Is Nothing Then
                ' The editor holds the previous row's text at this point, so it is stored before
                ' the new row's text replaces it.
                m_paddockPlans(oldRow).Comment = rtfPaddockPlanComment.rtf
            End If
        End If
        ' Equal rows mean a flush only, as in saveDetail; when both are negative there is no row
        ' to show, so the editor is cleared.
        If oldRow = curRow Then
            If oldRow >= 0 Then Exit Sub
            rtfPaddockPlanComment.rtf = ""
            rtfPaddockPlanComment.Enabled = False
            Me.lblPaddockPlanText.Text = ""
            Exit Sub
        End If
        If curRow < 0 Then
            rtfPaddockPlanComment.rtf = ""
            rtfPaddockPlanComment.Enabled = False
            Me.lblPaddockPlanText.Text = ""
            Exit Sub
        End If

        'Get the paddock plan data
        Dim dtPlan As DataTable
        ' The plans table is queried on every row change, even when that row's plan is already
        ' cached.
        dtPlan = m_dataUtil.getData("PaddockPlan", _
            "PaddockID = " & m_paddock.ID & " AND SeasonYearID = " & _
            m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnID))

        If dtPlan Is Nothing Then
            rtfPaddockPlanComment.rtf = ""
            rtfPaddockPlanComment.Enabled = False
            Me.lblPaddockPlanText.Text = ""
            Exit Sub
        End If

        ' A cached plan is reused, so unsaved comment edits survive moving between rows.
        If m_paddockPlans(curRow) Is Nothing Then
            m_paddockPlans(curRow) = New PaddockPlan
            ' With no stored plan for this paddock and season, a new plan is created in Add mode
            ' for that pair; otherwise the first matching row is loaded for editing.
            If dtPlan.Rows.Count = 0 Then
                m_paddockPlans(curRow).loadDetail(EditModes.Add, 0)
                m_paddockPlans(curRow).PaddockID = m_paddock.ID
                m_paddockPlans(curRow).SeasonYearID = m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnID)
            Else
                m_paddockPlans(curRow).loadDetail(EditModes.Edit, CLng(dtPlan.Rows(0).Item("PaddockPlanID")))
            End If
        End If

        rtfPaddockPlanComment.rtf = m_paddockPlans(curRow).Comment
        rtfPaddockPlanComment.Enabled = True
        Me.lblPaddockPlanText.Text = "Paddock Plan Text for " & m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnName)

    End Sub

End Class
