' Lets the user add, edit or delete one recommendation group's name in a dialog. The constructor
' takes the group object, which the form reads and writes throughout. On load, the group's
' EditMode picks the title and its name is shown. OK validates the name, copies it back to the
' group and calls updateDetail, keeping the group's LastError for the failure message.
Imports System.ComponentModel

Public Class frmDetailRecommendationGroup
    Private m_recommendationGroup As Data.RecommendationGroup = Nothing
    Private m_lastError As String
    Private m_dataUtil As Data.DataUtil = New SoilMate.Data.DataUtil

    Public Sub New(ByVal RecommendationGroup As SoilMate.Data.RecommendationGroup)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation
        ' Load and saveDetail both dereference this group, so it must not be Nothing.
        m_recommendationGroup = RecommendationGroup
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' Setting DialogResult already closes a modal dialog, so Close is called only when the
            ' form is shown modelessly.
            If Not Me.Modal Then Me.Close()
        Else
            MsgBox("Error updating details" + vbNewLine + "Error: " + m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then Me.Close()
    End Sub

    Private Sub frmDetailRecommendationGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case m_recommendationGroup.EditMode
            Case Data.EditModes.Add
                Me.Text = "Add RecommendationGroup"
            Case Data.EditModes.Edit
                Me.Text = "Edit RecommendationGroup"
            Case Data.EditModes.Delete
                Me.Text = "Delete RecommendationGroup"
            ' An unknown mode only warns; loading continues and the name is still displayed.
            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        displayDetail()
    End Sub

    Private Sub displayDetail()
        txtRecommendationGroupName.Text = m_recommendationGroup.RecommendationGroupName
    End Sub

    Private Function saveDetail() As Boolean
        Dim hasErrors As Boolean = False

        ' Or (not OrElse) runs every validator so each field gets marked, and any single failure
        ' leaves hasErrors True.
        hasErrors = hasErrors Or Not validateRecommendationGroupName()

        If hasErrors Then
            m_lastError = "Validation errors"
            Return False
        End If

        m_recommendationGroup.RecommendationGroupName = txtRecommendationGroupName.Text
        ' updateDetail's result becomes the return value; LastError is copied whether or not it
        ' succeeded.
        saveDetail = m_recommendationGroup.updateDetail(Nothing)
        m_lastError = m_recommendationGroup.LastError
    End Function

    Private Sub txtRecommendationGroupName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRecommendationGroupName.Validating
        ' The result is discarded, so focus can still leave the box; it is only flagged.
        validateRecommendationGroupName()
    End Sub

    Private Function validateRecommendationGroupName() As Boolean
        If Not Data.DataUtil.validateString(txtRecommendationGroupName.Text, False) Then
            ' Selecting the whole text lets the user retype straight over the rejected entry.
            txtRecommendationGroupName.Select(0, txtRecommendationGroupName.Text.Length)
            erpDetail.SetError(txtRecommendationGroupName, "A RecommendationGroup name must be entered" + vbNewLine + m_dataUtil.lastError)
            Return False
        End If

        ' An empty message clears any earlier error marker on the box.
        erpDetail.SetError(txtRecommendationGroupName, "")
        Return True

    End Function

End Class
