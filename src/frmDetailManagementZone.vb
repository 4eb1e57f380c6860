' Dialog form for viewing and editing one management zone's name, area and two rich-text notes,
' then writing the changes back to that zone object. The constructor stores the zone. Load sets
' the caption from the zone's edit mode and calls displayDetail, which in Add mode also fills a
' parent combo with paddocks or growing seasons depending on the zone's key column. OK runs
' saveDetail, which validates the name, the area and, when adding, the parent, then copies the
' controls into the zone and calls its updateDetail. The same validate functions back both the
' per-control Validating handlers and the save path.
Imports SoilMate.Data

Public Class frmDetailManagementZone

    Private m_managementZone As ManagementZone = Nothing
    ''' <summary>
    ''' Set by saveDetail to either "Validation errors" or the zone's LastError, and shown by
    ''' cmdOK_Click when saving fails.
    ''' </summary>
    Private m_lastError As String
    Private m_dataUtil As New DataUtil

    Public Sub New(ByVal ManagementZone As ManagementZone)
        ' This call is required by designer
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

        Me.Icon = modMain.g_iconManagementZone
        m_managementZone = ManagementZone

    End Sub

    Private Sub frmDetailManagementZone_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An unrecognised mode only shows a message; loading continues and displayDetail still
        ' runs, with the caption left unchanged.
        Select Case m_managementZone.EditMode
            Case EditModes.Add
                Me.Text = "Add Management Zone"
            Case EditModes.Edit
                Me.Text = "Edit Management Zone"
            Case EditModes.Delete
                Me.Text = "Delete Management Zone"
            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        displayDetail()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' A modal form closes itself once DialogResult is set, so Close is only needed when
            ' the form was shown modelessly.
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub

    Private Sub displayDetail()

        Me.TabControl_Main.SelectedTab = tab_General

        Me.txtManagementZoneName.Text = m_managementZone.ManagementZoneName

        ' Notes that are Nothing become an empty string before being assigned to the rich-text
        ' boxes.
        Me.rtbGeneralNotes.rtf = If(m_managementZone.GeneralNotes, "")
        Me.rtbFertilizerNotes.rtf = If(m_managementZone.FertilizerNotes, "")
        ' Concatenating with "" turns a missing area into blank text, which validateArea accepts.
        Me.txtArea.Text = m_managementZone.Area & ""


        ' The parent picker stays hidden unless the zone is being added.
        Me.lblParent.Visible = False
        Me.cboParent.Visible = False

        If m_managementZone.EditMode = EditModes.Add Then
            ' Season-keyed zones pick a paddock, filtered to the zone's FarmID. Paddock-keyed
            ' zones pick a growing season from the full list, with no filter column and 0 as the
            ' filter value.
            Select Case m_managementZone.KeyCol
                Case ManagementZone.KeyCols.SeasonYearID, ManagementZone.KeyCols.SeasonYearID_FarmID
                    Me.lblParent.Text = "Paddock"
                    If Not m_dataUtil.populateCombo(cboParent, "vw_Paddock_List", "FarmID", m_managementZone.FarmID, "PaddockID", "Name", "", SortSequences.Ascending, Nothing, False) Then
                        MsgBox("Error loading Paddock parent list" & vbCrLf & "Error: " & m_dataUtil.lastError)
                    End If

                Case ManagementZone.KeyCols.PaddockID
                    Me.lblParent.Text = "Growing Season"

                    If Not m_dataUtil.populateCombo(cboParent, "vw_SeasonYear_List", "", 0L, "SeasonYearID", "Name", "", SortSequences.Ascending, Nothing, False) Then
                        MsgBox("Error loading Growing Season parent list" & vbCrLf & "Error: " & m_dataUtil.lastError)
                    End If
            End Select

            Me.lblParent.Visible = True
            Me.cboParent.Visible = True
        End If
    End Sub

    Private Function saveDetail() As Boolean
        Dim l_blnInvalid As Boolean = False

        ' VB's Or evaluates both operands, so every validator runs and sets its error icon even
        ' after an earlier one has failed.
        l_blnInvalid = l_blnInvalid Or Not validateManagementZoneName()

        If m_managementZone.EditMode = EditModes.Add Then
            Select Case m_managementZone.KeyCol
                ' The parent is only checked for the key columns whose combo displayDetail
                ' populates.
                Case ManagementZone.KeyCols.SeasonYearID, ManagementZone.KeyCols.SeasonYearID_FarmID, ManagementZone.KeyCols.PaddockID
                    l_blnInvalid = l_blnInvalid Or Not validateParent()
            End Select
        End If

        l_blnInvalid = l_blnInvalid Or Not validateArea()

        If l_blnInvalid Then
            m_lastError = "Validation errors"
            Return False
        Else

            ' Values are copied only after all validation passes, so a rejected save leaves the
            ' zone object untouched.
            m_managementZone.ManagementZoneName = txtManagementZoneName.Text
            m_managementZone.Area = txtArea.Text
            m_managementZone.GeneralNotes = rtbGeneralNotes.rtf
            m_managementZone.FertilizerNotes = rtbFertilizerNotes.rtf

            If m_managementZone.EditMode = EditModes.Add Then
                Select Case m_managementZone.KeyCol
                    Case ManagementZone.KeyCols.SeasonYearID, ManagementZone.KeyCols.SeasonYearID_FarmID
                        ' The combo's value member is PaddockID or SeasonYearID, matching which
                        ' list displayDetail loaded. The chosen id fills the zone's missing parent
                        ' key.
                        m_managementZone.PaddockID = cboParent.SelectedValue
                    Case ManagementZone.KeyCols.PaddockID
                        m_managementZone.SeasonYearID = cboParent.SelectedValue
                End Select
            End If

            Dim l_blnOK As Boolean = m_managementZone.updateDetail(Nothing)
            ' The zone's LastError is copied whether or not the update succeeded, so cmdOK_Click
            ' can report it.
            m_lastError = m_managementZone.LastError

            Return l_blnOK
        End If
    End Function

    ''' <summary>
    ''' The Validating handlers never set e.Cancel, so focus can still leave an invalid control;
    ''' they only update the error icon.
    ''' </summary>
    Private Sub txtManagementZoneName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtManagementZoneName.Validating
        validateManagementZoneName()
    End Sub
    Private Sub txtArea_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtArea.Validating
        validateArea()
    End Sub
    Private Sub cboParent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboParent.Validating
        validateParent()
    End Sub
    Private Function validateManagementZoneName() As Boolean
        If Not DataUtil.validateString(txtManagementZoneName.Text, False) Then
            ' Selecting the whole text lets the user retype the value straight away.
            txtManagementZoneName.Select(0, txtManagementZoneName.Text.Length)

            erpDetail.SetError(txtManagementZoneName, "A ManagementZone name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(txtManagementZoneName, "")
            Return True
        End If
    End Function
    Private Function validateArea() As Boolean
        ' The error text states the accepted rule: blank or a positive number. DataUtil's own
        ' message is appended on a second line.
        If Not m_dataUtil.validateDouble(txtArea.Text, True, True) Then
            txtArea.Select(0, txtArea.Text.Length)

            erpDetail.SetError(txtArea, "Area must either be blank or a postive number" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(txtArea, "")
            Return True
        End If
    End Function
    Private Function validateParent() As Boolean
        ' A selection is rejected both when there is none (index -1) and when the selected item's
        ' value is Nothing or empty; the & "" turns Nothing into "".
        If cboParent.SelectedIndex = -1 Or cboParent.SelectedValue & "" = "" Then
            erpDetail.SetError(cboParent, "A item must be selected")
            Return False
        Else
            erpDetail.SetError(cboParent, "")
            Return True
        End If
    End Function

End Class
