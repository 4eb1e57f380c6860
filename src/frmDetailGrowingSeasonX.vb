' A dialog that edits a growing season object handed to the constructor, using late-bound members.
' On load, the title is chosen from EditMode, and displayDetail fills the season list, year and
' comments. In Add mode it also fills a base growing season list filtered by FarmID. OK runs
' saveDetail, which validates both inputs, copies the control values back, calls updateDetail and
' keeps LastError; on failure a message box appears and the form stays open.
Imports SoilMate.Data

Public Class frmDetailGrowingSeasonX

    ''' <summary>
    ''' Declared As Object, so EditMode, SeasonID, updateDetail and the other members are resolved
    ''' only at run time.
    ''' </summary>
    Private _growingSeason As Object = Nothing

    Public Sub New(ByVal GrowingSeason As Object)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconGrowingSeason
        _growingSeason = GrowingSeason
    End Sub

    Private m_lastError As String
    Private m_dataUtil As New DataUtil

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If saveDetail() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' A modal form closes once DialogResult is set, so Close is needed only when the form
            ' is shown modelessly.
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub

    Private Sub frmDetailGrowingSeason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' An unknown mode only shows a message; the form still loads and displayDetail still runs.
        Select Case CType(_growingSeason.EditMode, EditModes)
            Case EditModes.Add
                Me.Text = "Add Growing Season"
            Case EditModes.Edit
                Me.Text = "Edit Growing Season"
            Case EditModes.Delete
                Me.Text = "Delete Growing Season"
            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        displayDetail()

    End Sub

    Private Sub displayDetail()

        ' The current SeasonID is passed so that the existing season is preselected.
        If Not m_dataUtil.populateCombo(cboSeason, "Ref_Season", "Description", SortSequences.Ascending, _growingSeason.SeasonID, False) Then
            MsgBox("Error loading Ref_Season list" & vbCrLf & "Error: " & m_dataUtil.lastError)
        End If

        txtGrowingYear.Text = _growingSeason.GrowingYear
        rtbComents.rtf = _growingSeason.Comments

        If _growingSeason.EditMode = EditModes.Add Then
            lblBaseGrowingSeason.Visible = True
            cboBaseGrowingSeason.Visible = True

            ' This list is shown only in Add mode, and saveDetail reads its selection only in that
            ' mode.
            If Not m_dataUtil.populateCombo(cboBaseGrowingSeason, _
                        "vw_GrowingSeason_List", _
                        "FarmID", _
                        _growingSeason.FarmID, _
                        "ID", _
                        "Name", _
                        "", _
                        SortSequences.Ascending, Nothing, True) Then
                MsgBox("Error loading Growing Season list" & vbCrLf & "Error: " & m_dataUtil.lastError)
            End If

        Else
            lblBaseGrowingSeason.Visible = False
            cboBaseGrowingSeason.Visible = False
        End If

    End Sub

    Private Function saveDetail() As Boolean

        Dim error_condition As Boolean = False

        ' validate input fields that have changed
        ' use multiple statements to ensure all validation routines are called
        error_condition = error_condition Or Not validateGrowingYear()
        error_condition = error_condition Or Not validateRef_Season()

        If error_condition Then
            m_lastError = "Validation errors"
            Return False
        End If

        ' CLng runs only after validateGrowingYear has returned True for this text.
        _growingSeason.GrowingYear = CLng(txtGrowingYear.Text)
        _growingSeason.SeasonID = cboSeason.SelectedValue
        _growingSeason.Comments = rtbComents.rtf

        If _growingSeason.EditMode = EditModes.Add Then _growingSeason.BaseGrowingSeasonID = cboBaseGrowingSeason.SelectedValue

        ' Assigning to the function name makes updateDetail's result the return value, and
        ' LastError is then copied for the OK handler's message.
        saveDetail = _growingSeason.updateDetail
        m_lastError = _growingSeason.LastError

    End Function

    Private Sub txtGrowingYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGrowingYear.Validating

        ' The result is ignored and e.Cancel is never set, so focus can still leave the field
        ' while the error icon stays shown.
        validateGrowingYear()

    End Sub

    Private Sub cboSeason_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboSeason.Validating

        validateRef_Season()

    End Sub



    Private Function validateGrowingYear() As Boolean

        If Not m_dataUtil.validateLong(txtGrowingYear.Text, False, True) Then
            ' '*** be nice for text fields and select the whole contents to allow the user
            ' '*** to just start typing
            txtGrowingYear.Select(0, txtGrowingYear.Text.Length)
            erpDetail.SetError(txtGrowingYear, "Year must either be blank or a postive number" & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        Dim Year As Long = txtGrowingYear.Text
        ' Both bounds are inclusive: 1979 fails, while 1980 and 2100 pass.
        If Year < 1980 Or Year > 2100 Then
            erpDetail.SetError(txtGrowingYear, "Year must a value between 1980 and 2100" & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        ' An empty message removes the error icon left by an earlier failed check.
        erpDetail.SetError(txtGrowingYear, "")
        Return True

    End Function

    Private Function validateRef_Season() As Boolean

        ' Appending an empty string turns a Nothing SelectedValue into an empty string, so a null
        ' value also counts as no selection.
        If cboSeason.SelectedIndex = -1 Or (cboSeason.SelectedValue & "") = "" Then
            erpDetail.SetError(cboSeason, "A Season must be selected")
            Return False
        End If

        erpDetail.SetError(cboSeason, "")
        Return True

    End Function

End Class
