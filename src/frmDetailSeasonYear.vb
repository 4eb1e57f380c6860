' A dialog for adding or editing the Data.SeasonYear given to the constructor. On load it fills
' the season combo and the year textbox from that object. OK runs both field checks, writes the
' values back onto the held object and calls its updateDetail. Each field is also checked when
' focus leaves it, with messages shown through the error provider, and the caller reads
' DialogResult to learn whether the save succeeded.
Imports System.ComponentModel
Imports System.Data.SqlClient

Public Class frmDetailSeasonYear
    Private _seasonYear As Data.SeasonYear = Nothing

    Private m_lastError As String
    Private m_dataUtil As New Data.DataUtil

#Region "Constructor/Destructor"

    Public Sub New(ByVal SeasonYear As Data.SeasonYear)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconGrowingSeason

        _seasonYear = SeasonYear

    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Setting DialogResult closes a modal dialog by itself, so an explicit Close is needed only
    ''' when the form is shown modelessly. On failure the form stays open so the user can correct
    ''' the fields.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.saveDetail = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If Not Modal Then Me.Close()
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
            Return
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Modal Then Me.Close()
    End Sub

    Private Sub frmDetailGrowingSeason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An unknown mode only shows a warning, and the detail is still displayed.
        Select Case _seasonYear.EditMode
            Case Data.EditModes.Add
                Me.Text = "Add Season Year"

            Case Data.EditModes.Edit
                Me.Text = "Edit Season Year"

            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        Me.displayDetail()

    End Sub

    Private Sub txtGrowingYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGrowingYear.Validating
        Me.validateGrowingYear()
    End Sub

    Private Sub cboSeason_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboSeason.Validating
        Me.validateRef_Season()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub displayDetail()
        ' The held SeasonID is passed so the combo is filled around the record's current season.
        If m_dataUtil.populateCombo(Me.cboSeason, "Ref_Season", "Description", Data.SortSequences.Ascending, _seasonYear.SeasonID, False) = False Then
            MsgBox("Error loading Ref_Season list" & vbCrLf & "Error: " & m_dataUtil.lastError)
        End If

        Me.txtGrowingYear.Text = _seasonYear.GrowingYear

    End Sub

    Private Function saveDetail() As Boolean
        Dim result As Boolean = False
        Dim errorsExist As Boolean

        ' Or rather than OrElse makes both validators run, so every invalid field gets its error
        ' icon in one pass.
        errorsExist = errorsExist Or Not validateGrowingYear()
        errorsExist = errorsExist Or Not validateRef_Season()

        If errorsExist = True Then
            m_lastError = "Validation errors"
            ' In a Boolean function, Nothing becomes False.
            Return Nothing
        End If

        ' The fields are written onto the object before updateDetail, so they stay changed even if
        ' the update fails.
        _seasonYear.GrowingYear = Me.txtGrowingYear.Text
        _seasonYear.SeasonID = Me.cboSeason.SelectedValue

        result = _seasonYear.updateDetail(Nothing)
        m_lastError = _seasonYear.LastError

        Return result

    End Function

    Private Function validateGrowingYear() As Boolean
        If m_dataUtil.validateLong(txtGrowingYear.Text, False, True) = False Then
            Me.txtGrowingYear.Select(0, Me.txtGrowingYear.Text.Length)
            Me.erpDetail.SetError(Me.txtGrowingYear, "Year must either be blank or a postive number" & vbCrLf & m_dataUtil.lastError)
            Return False

        Else

            Dim year As Long

            year = CLng(Me.txtGrowingYear.Text)
            ' The bounds are inclusive, so 1979 fails and 2100 passes.
            If year < 1980 Or year > 2100 Then
                Me.erpDetail.SetError(Me.txtGrowingYear, "Year must a value between 1980 and 2100" & vbCrLf & m_dataUtil.lastError)
                Return False
            Else
                Me.erpDetail.SetError(Me.txtGrowingYear, "")
                Return True
            End If

        End If
    End Function

    Private Function validateRef_Season() As Boolean
        ' Concatenating with an empty string turns a Nothing SelectedValue into an empty string,
        ' so a missing value fails the same way as no selection.
        If Me.cboSeason.SelectedIndex = -1 Or Me.cboSeason.SelectedValue & "" = "" Then
            Me.erpDetail.SetError(Me.cboSeason, "A Season must be selected")
            Return False
        Else
            Me.erpDetail.SetError(Me.cboSeason, "")
            Return True
        End If
    End Function

#End Region

End Class
