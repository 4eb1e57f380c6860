' A dialog for adding or editing an application comment object handed in by the caller. On load it
' sets the caption from the object's edit mode and copies the name and abbreviation into text
' boxes. On OK, both fields are validated, written back to the object and saved through
' updateDetail. If the save fails, the error is shown and the form stays open. The same checks
' also run as the user leaves each box, so error marks appear before OK is pressed.
Imports SoilMate.Data
Imports System.ComponentModel

Public Class frmDetailApplicationComment

    ''' <summary>
    ''' Edits are written into the caller's object itself, so the caller sees the new values even
    ''' when updateDetail then fails.
    ''' </summary>
    Private m_applicationComment As ApplicationComment = Nothing
    Private m_lastError As String
    Private m_dataUtil As New DataUtil

    Public Sub New(ByVal ApplicationComment As ApplicationComment)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate
        m_applicationComment = ApplicationComment

    End Sub


    ''' <summary>
    ''' Setting DialogResult is enough to close a form shown with ShowDialog, so Close is called
    ''' only when the form is shown modeless.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If saveDetail() Then

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            If Me.Modal = False Then
                Me.Close()
            End If
        Else
            ' m_lastError holds either "Validation errors" or the error the object reported from
            ' its save.
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If

    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        If Me.Modal = False Then
            Me.Close()
        End If

    End Sub

    Private Sub frmDetailApplicationComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Select Case m_applicationComment.EditMode
            Case EditModes.Add

                Me.Text = "Add ApplicationComment"

            Case EditModes.Edit

                Me.Text = "Edit ApplicationComment"

            Case EditModes.Delete

                Me.Text = "Delete ApplicationComment"

            Case Else
                ' Any other mode still shows the message box and then fills the fields.
                MsgBox("Invalid form initialisation mode")
        End Select

        displayDetail()

    End Sub

    Private Sub displayDetail()
        With m_applicationComment
            ' OK is enabled only when the comment's adviserID equals g_currentUserAdviserID, so
            ' comments of other advisers can be viewed but not saved.
            cmdOK.Enabled = .adviserID = g_currentUserAdviserID

            txtApplicationCommentName.Text = .applicationCommentName
            txtAbbreviation.Text = .abbreviation

        End With
    End Sub

    Private Function saveDetail() As Boolean
        Dim ValidationError = False

        ' Or is used rather than OrElse so that both validators always run and both boxes get
        ' their error marks in one pass.
        ValidationError = (ValidationError Or Not validateApplicationCommentName())
        ValidationError = (ValidationError Or Not validateAbbreviation())
        If ValidationError Then
            m_lastError = "Validation errors"
            Return False
        End If

        m_applicationComment.applicationCommentName = txtApplicationCommentName.Text
        m_applicationComment.abbreviation = txtAbbreviation.Text


        Dim ret As Boolean = m_applicationComment.updateDetail(Nothing)
        m_lastError = m_applicationComment.LastError
        Return ret

    End Function

    Private Function validateApplicationCommentName() As Boolean
        'validate that a ApplicationComment name has been entered
        If Not DataUtil.validateString(txtApplicationCommentName.Text, False) Then
            ' The text is selected so the user can retype over it; for an empty box the selection
            ' length is 0.
            txtApplicationCommentName.Select(0, txtApplicationCommentName.Text.Length)
            erpDetail.SetError(txtApplicationCommentName, "A Adviser Comment name must be entered" & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(txtApplicationCommentName, "")
            Return True
        End If
    End Function

    Private Function validateAbbreviation() As Boolean
        'validate that an abbreviation has been entered
        If Not DataUtil.validateString(txtAbbreviation.Text, False) Then
            txtAbbreviation.Select(0, txtAbbreviation.Text.Length)
            erpDetail.SetError(txtAbbreviation, "A Abbreviation name must be entered" & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(txtAbbreviation, "")
            Return True
        End If
    End Function


    ''' <summary>
    ''' e.Cancel is never set, so focus may leave an invalid box; only the error mark is shown.
    ''' </summary>
    Private Sub txtApplicationCommentName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtApplicationCommentName.Validating
        validateApplicationCommentName()
    End Sub

    Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
        validateAbbreviation()
    End Sub
End Class
