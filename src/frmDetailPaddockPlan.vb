' Dialog that shows a paddock plan for adding, editing or deleting, and saves only its rich-text
' comment. The caller passes the plan to the public constructor; on load the caption follows the
' plan's edit mode, and the paddock and season-year names are looked up by ID for display. OK
' copies the comment back into the plan and calls its updateDetail, closing on success or showing
' the error kept in m_lastError.
Option Explicit On
Option Strict On

Public Class frmDetailPaddockPlan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private, so every caller must use the public constructor that supplies the plan.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.Icon = g_iconPaddock
    End Sub

#Region " Private local data "
    Private m_paddockPlan As Data.PaddockPlan = Nothing
    Private m_lastError As String
#End Region

    Public Sub New(ByVal PaddockPlan As Data.PaddockPlan)
        Me.New()
        m_paddockPlan = PaddockPlan
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.saveDetail Then
            Me.DialogResult = DialogResult.OK
            ' A modal dialog closes itself once DialogResult is set, so only a modeless form needs
            ' an explicit Close.
            If Me.Modal = False Then Me.Close()
        Else
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        If Me.Modal = False Then Me.Close()
    End Sub

    Private Sub frmDetailPaddockPlan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case m_paddockPlan.EditMode
            Case Data.EditModes.Add
                Me.Text = "Add Paddock Plan"
            Case Data.EditModes.Edit
                Me.Text = "Edit Paddock Plan"
            Case Data.EditModes.Delete
                Me.Text = "Delete Paddock Plan"
            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        Me.displayDetail()
    End Sub

    Private Sub displayDetail()
        Dim paddock As New Data.Paddock
        Dim SeasonYear As New Data.SeasonYear

        ' Both records are loaded only to read their display names for the read-only text boxes.
        paddock.loadDetail(Data.EditModes.Edit, m_paddockPlan.PaddockID)
        SeasonYear.loadDetail(Data.EditModes.Edit, m_paddockPlan.SeasonYearID)

        txtPaddockName.Text = paddock.PaddockName
        txtGrowingSeasonName.Text = SeasonYear.SeasonYearName

        ' A Nothing comment becomes an empty string, so the rich-text box is cleared.
        Me.rtbComment.rtf = If(m_paddockPlan.Comment, "")
    End Sub

    Private Function saveDetail() As Boolean
        Dim bGotError As Boolean = False

        If bGotError Then
            m_lastError = "Validation errors"
            Return False
        End If

        m_paddockPlan.Comment = rtbComment.rtf
        saveDetail = m_paddockPlan.updateDetail(Nothing)
        ' LastError is copied whether or not the update succeeded, so the message in cmdOK_Click
        ' shows the plan's own error text.
        m_lastError = m_paddockPlan.LastError
    End Function

End Class
