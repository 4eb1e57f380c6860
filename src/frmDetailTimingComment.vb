' A dialog for adding, editing or deleting one TimingComment passed to the constructor. On load,
' the title is picked from the comment's EditMode and its fields are copied into the text boxes.
' OK runs all three field validators, writes the text back into the comment and calls
' updateDetail, closing only if that succeeds. Each text box's Validating event runs the same
' validator, so error markers appear as focus moves, before OK is pressed.
Imports SoilMate.Data

Public Class frmDetailTimingComment
    Private m_timingComment As TimingComment = Nothing
    Private m_lastError As String
    Private m_dataUtil As New DataUtil
    Public Sub New(ByVal TimingComment As TimingComment)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate

        m_timingComment = TimingComment
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' A modal dialog closes once DialogResult is set, so Close is needed only when the
            ' form was shown modelessly.
            If Not Me.Modal Then Me.Close()
        Else
            MsgBox("Error updating details" & Chr(13) & Chr(10) &
                "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub

    Private Sub frmDetailTimingComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case m_timingComment.EditMode
            Case EditModes.Add
                Me.Text = "Add Timing Comment"
            Case EditModes.Edit
                Me.Text = "Edit Timing Comment"
            Case EditModes.Delete
                Me.Text = "Delete Timing Comment"
            Case Else
                ' An unknown mode only shows a message; the fields are still displayed below.
                MsgBox("Invalid form initialisation mode")
        End Select
        displayDetail()
    End Sub

    Private Sub displayDetail()
        With m_timingComment
            ' Saving is allowed only for the adviser who owns the comment; anyone else can view
            ' the details but cannot press OK.
            Me.cmdOK.Enabled = (.adviserID = g_currentUserAdviserID)
            Me.txtTimingCommentName.Text = .timingCommentName
            Me.txtAbbreviation.Text = .abbreviation
            Me.txtReportSequence.Text = .reportSequence
        End With
    End Sub

    Private Function saveDetail() As Boolean
        'Validate
        Dim blnError As Boolean = False
        ' Or, rather than OrElse, makes every validator run, so each bad field gets its own error
        ' marker rather than only the first.
        blnError = blnError Or Not validateTimingCommentName()
        blnError = blnError Or Not validateAbbreviation()
        blnError = blnError Or Not validateReportSequence()

        If blnError Then
            m_lastError = "Validation errors"
            Return False
        End If

        With m_timingComment
            .timingCommentName = Me.txtTimingCommentName.Text
            .abbreviation = Me.txtAbbreviation.Text
            .reportSequence = Me.txtReportSequence.Text
            ' The Long result is turned into the Boolean return value: 0 gives False, so
            ' cmdOK_Click shows LastError, and any nonzero value gives True.
            Dim l_int As Long = .updateDetail(Nothing)
            m_lastError = .LastError

            Return l_int
        End With
    End Function

    Private Function validateTimingCommentName() As Boolean
        ' On failure, the whole text is selected so typing replaces it; on success, the empty
        ' message clears any earlier marker.
        If Not DataUtil.validateString(Me.txtTimingCommentName.Text, False) Then
            Me.txtTimingCommentName.Select(0, Me.txtTimingCommentName.Text.Length)
            Me.erpDetail.SetError(Me.txtTimingCommentName, "A Adviser Comment name must be entered" & Chr(13) & Chr(10) & m_dataUtil.lastError)
            Return False
        Else
            Me.erpDetail.SetError(Me.txtTimingCommentName, "")
            Return True
        End If
    End Function
    Private Function validateAbbreviation() As Boolean
        If Not DataUtil.validateString(Me.txtAbbreviation.Text, False) Then
            Me.txtAbbreviation.Select(0, Me.txtAbbreviation.Text.Length)
            Me.erpDetail.SetError(Me.txtAbbreviation, "A Abbreviation name must be entered" & Chr(13) & Chr(10) & m_dataUtil.lastError)
            Return False
        Else
            Me.erpDetail.SetError(Me.txtAbbreviation, "")
            Return True
        End If
    End Function
    Private Function validateReportSequence() As Boolean
        ' The text must parse as a Long, so the assignment to reportSequence in saveDetail takes
        ' only validated text.
        If Not m_dataUtil.validateLong(Me.txtReportSequence.Text, False, False) Then
            Me.txtReportSequence.Select(0, Me.txtReportSequence.Text.Length)
            Me.erpDetail.SetError(Me.txtReportSequence, "A Report Sequence name must be entered" & Chr(13) & Chr(10) & m_dataUtil.lastError)
            Return False
        Else
            Me.erpDetail.SetError(Me.txtReportSequence, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' e.Cancel is never set, so focus can leave a bad field; the marker stays until the value is
    ''' fixed.
    ''' </summary>
    Private Sub txtTimingCommentName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTimingCommentName.Validating
        validateTimingCommentName()
    End Sub
    Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
        validateAbbreviation()
    End Sub
    Private Sub txtReportSequence_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtReportSequence.Validating
        validateReportSequence()
    End Sub
End Class
