''' <summary>
''' Shows one adviser comment in a dialog for adding, editing or deleting, and on OK writes the
''' edited fields back into that same object and saves it. The load handler sets the title from the
''' comment's edit mode, then displayDetail fills the controls. OK runs saveDetail, which validates
''' the name, category and comment text, copies the controls into the comment and calls its
''' updateDetail. Any error text is kept in m_lastError for the message box. DialogResult reports
''' the outcome to the caller, and the form closes itself only when it is not shown modally.
''' </summary>
Public Class frmDetailAdviserComment

    'local variable(s) to hold property value(s)
    Private m_adviserComment As Data.AdviserComment = Nothing
    Private m_lastError As String 'local copy
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Set only by the load handler in Add mode; displayDetail uses it to apply the editor's
    ''' default font for a new comment.
    ''' </summary>
    Private m_newComment As Boolean


    Public Sub New(ByVal AdviserComment As Data.AdviserComment)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Icon = My.Resources.SoilMate

        ' Add any initialization after the InitializeComponent() call.
        m_adviserComment = AdviserComment
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If saveDetail() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' A modal dialog closes once DialogResult is set, so Close is called only when the
            ' form was shown modelessly.
            If Not Me.Modal Then Me.Close()
        Else
            ' m_lastError holds either "Validation errors" or the comment object's own LastError
            ' from updateDetail.
            MsgBox("Error updating details" & vbCrLf & _
                   "Error: " & m_lastError)
        End If


    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then Me.Close()
    End Sub

    Private Sub frmDetailAdviserComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Reset first so only Add mode marks the comment as new; an unrecognised mode just warns
        ' and still displays the detail.
        m_newComment = False

        Select Case m_adviserComment.EditMode
            Case Data.EditModes.Add
                Me.Text = "Add Adviser Comment"
                m_newComment = True

            Case Data.EditModes.Edit
                Me.Text = "Edit Adviser Comment"

            Case Data.EditModes.Delete
                Me.Text = "Delete Adviser Comment"

            Case Else
                MsgBox("Invalid form initialisation mode")

        End Select

        rtfComment.AllowSelectComments = False

        displayDetail()

    End Sub


    Private Sub displayDetail()

        With m_adviserComment

            ' OK is enabled only when the comment's adviser ID matches the current user's, so
            ' other advisers' comments cannot be saved from this form.
            Me.cmdOK.Enabled = (.adviserID = g_currentUserAdviserID)


            txtAdviserCommentName.Text = .AdviserCommentName


            txtCategory.Text = .Category

            rtfComment.rtf = .Comment

            chkFavourite.Checked = .Favourite


        End With

        If m_newComment Then
            rtfComment.setDefaultFont()
        End If

    End Sub

    Private Function saveDetail() As Boolean
        Dim errors As Boolean
        Dim b As Boolean

        errors = False

        ' Or does not short-circuit, so all three validators always run and each failing control
        ' gets its error marker, not just the first.
        errors = errors Or (Not validateAdviserCommentName())
        errors = errors Or (Not validateCategory())
        errors = errors Or (Not validateComment())

        If errors Then
            m_lastError = "Validation errors"
            Return False
        End If

        ' The object passed to the constructor is changed in place before updateDetail is called.
        With m_adviserComment

            .AdviserCommentName = txtAdviserCommentName.Text
            .Category = txtCategory.Text
            .Comment = rtfComment.rtf
            .Favourite = chkFavourite.Checked


            b = .updateDetail(Nothing)
            m_lastError = .LastError

        End With

        Return b

    End Function

    Private Function validateAdviserCommentName() As Boolean

        ' On failure the text is selected so the user can retype it; passing an empty string to
        ' SetError on success clears the marker.
        If Not Data.DataUtil.validateString(txtAdviserCommentName.Text, False) Then
            txtAdviserCommentName.Select(0, txtAdviserCommentName.Text.Length)
            Me.erpDetail.SetError(txtAdviserCommentName, "An Adviser Comment name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        Me.erpDetail.SetError(txtAdviserCommentName, "")

        Return True
    End Function

    Private Function validateCategory() As Boolean

        If Not Data.DataUtil.validateString(txtCategory.Text, False) Then
            txtCategory.Select(0, txtCategory.Text.Length)
            Me.erpDetail.SetError(txtCategory, "A Category name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        Me.erpDetail.SetError(txtCategory, "")

        Return True
    End Function

    Private Function validateComment() As Boolean

        ' Checks the Text of the control's richtext_Detail member rather than the RTF that
        ' saveDetail stores.
        If Not Data.DataUtil.validateString(rtfComment.richtext_Detail.Text, False) Then
            Me.erpDetail.SetError(rtfComment, "A Comment name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        Me.erpDetail.SetError(rtfComment, "")

        Return True
    End Function

    ''' <summary>
    ''' These handlers only refresh the error markers when focus leaves a field; e.Cancel is never
    ''' set, so focus can always move on.
    ''' </summary>
    Private Sub txtAdviserCommentName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdviserCommentName.Validating
        validateAdviserCommentName()
    End Sub

    Private Sub txtCategory_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCategory.Validating
        validateCategory()
    End Sub

    Private Sub rtfComment_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rtfComment.Validating
        validateComment()
    End Sub


End Class
