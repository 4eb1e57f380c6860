' A dialog for adding, editing or deleting a trading name passed in by the caller. Its EditMode
' sets the caption on load and decides whether the existing farm contacts and references are read
' into two grids. On OK, saveDetail validates the name and saves the organisation. It then walks
' the reference grid to add, update or delete each reference, and finally deletes the references
' whose rows the user removed, whose IDs the grid's BeforeDeleteRow handler collected. Farm
' contact rows keep their contact ID in UserData so that a cell button can open that contact's own
' form.
Imports SoilMate.Data
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Public Class frmDetailOrganisation
    Dim m_organisation As Organisation = Nothing
    ''' <summary>
    ''' IDs of saved references whose grid rows the user deleted; filled in
    ''' grdOrganisationReference_BeforeDeleteRow and deleted from the data at the end of saveDetail.
    ''' </summary>
    Dim m_orgnisationReferenceColleciton As New ArrayList
    ''' <summary>
    ''' Set by saveDetail and shown by cmdOK_Click when saving fails.
    ''' </summary>
    Dim m_lastError As String
    Dim m_dataUtil As New DataUtil()

    Public Sub New(ByVal organisation As Organisation)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            Me.Icon = g_iconOrganisation                                    ' Set form icon
            m_organisation = organisation
        Catch Ex As Exception
            MsgBox("Error! " & Ex.Message)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            DialogResult = Windows.Forms.DialogResult.OK
            ' When the form was opened with ShowDialog, setting DialogResult closes it, so Close
            ' is needed only for a modeless form.
            If Not Modal Then Close()
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Modal Then Close()
    End Sub

    Private Sub frmDetailOrganisation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set form caption
        Select Case m_organisation.EditMode
            Case EditModes.Add
                Me.Text = "Add Trading Name"
            Case EditModes.Edit
                Me.Text = "Edit Trading Name"
            Case EditModes.Delete
                Me.Text = "Delete Trading Name"
            Case Else
                ' The form still goes on to display the detail after this message.
                MsgBox("Invalid form initialisation mode")
        End Select

        displayDetail()
    End Sub


    ''' <summary>
    ''' Display organisation detail
    ''' </summary>
    Private Sub displayDetail()
        ' Display organisation detail
        txtOrganisationName.Text = m_organisation.OrganisationName

        Select Case m_organisation.EditMode
            Case EditModes.Edit, EditModes.Delete
                ' Populate farm contact details
                Dim farm As New Farm(Farm.KeyCols.OrganisationID, m_organisation.ID)
                Dim farmRows As DataTable = farm.getListRows(Nothing)
                If farmRows Is Nothing Then
                    MsgBox("Error loading Farm Contact Details - " & farm.LastError, MsgBoxStyle.Critical)
                Else
                    ' Row 0 is the fixed header row, so the count is data rows plus one; for
                    ' example, 3 farms give 4 rows, filled at rows 1 to 3.
                    grdFarmContact.Rows.Count = farmRows.Rows.Count + 1
                    Dim rowCount As Integer = 0
                    For Each row As DataRow In farmRows.Rows
                        rowCount += 1
                        grdFarmContact(rowCount, "Farm") = row("FarmName")
                        grdFarmContact(rowCount, "Contact") = row("Surname") & ", " & row("FirstName")
                        ' The contact ID is kept for grdFarmContact_CellButtonClick, which opens
                        ' that contact.
                        grdFarmContact.Rows(rowCount).UserData = row("ContactID")
                    Next
                End If

                ' Populate organisation reference details
                Dim organisationReference As New OrganisationReference(OrganisationReference.KeyCols.OrganisationID, m_organisation.ID)
                Dim organRefRows As DataTable = organisationReference.getListRows(Nothing)
                If organRefRows Is Nothing Then
                    MsgBox("Error loading Trading Name Reference Details - " & organisationReference.LastError, MsgBoxStyle.Critical)
                Else
                    grdOrganisationReference.Rows.Count = organRefRows.Rows.Count + 1
                    Dim rowCount As Integer = 0
                    For Each row As DataRow In organRefRows.Rows
                        rowCount += 1
                        grdOrganisationReference(rowCount, "Reference") = row("Reference")
                        ' Saved rows carry their reference ID here; rows the user types in have
                        ' none, and saveDetail treats them as new references.
                        grdOrganisationReference.Rows(rowCount).UserData = row("OrganisationReferenceID")
                    Next
                End If

            ' Add mode, and any other mode, leaves each grid with only its header row.
            Case Else
                Try
                    grdFarmContact.Rows.Count = 1
                    grdOrganisationReference.Rows.Count = 1
                Catch ex As Exception
                    MsgBox("Error : " & ex.Message, MsgBoxStyle.Critical)
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Save organisation detail
    ''' </summary>
    Private Function saveDetail() As Boolean

        Dim anyErrors As Boolean = False
        Dim referenceID As Object

        ' Validation
        anyErrors = anyErrors Or Not validateOrganisationName()

        If anyErrors Then
            m_lastError = "Validation errors"
            Return False
        End If

        ' Update organisation detail
        m_organisation.OrganisationName = txtOrganisationName.Text
        ' References are processed only when this update succeeds, and m_lastError holds the
        ' organisation's error either way.
        Dim ok As Boolean = m_organisation.updateDetail(Nothing)
        m_lastError = m_organisation.LastError

        If ok Then
            ' One object is reused for every row, and loadDetail resets it before each add or
            ' edit.
            Dim organisationReference As New OrganisationReference(OrganisationReference.KeyCols.OrganisationID, m_organisation.ID)
            For counter As Integer = 1 To grdOrganisationReference.Rows.Count - 1
                ' Column 1 is the Reference column. A blank row with an ID is deleted, a blank row
                ' without one is skipped, text without an ID is added, and text with an ID is
                ' edited.
                Dim strReference As String = grdOrganisationReference(counter, 1)
                referenceID = grdOrganisationReference.Rows(counter).UserData
                If strReference = "" Then
                    If referenceID Is Nothing = False Then
                        ' Delete reference
                        organisationReference.deleteDetail(New List(Of Integer)({CInt(referenceID)}), Nothing)
                    End If
                Else
                    If referenceID Is Nothing Then
                        organisationReference.loadDetail(EditModes.Add, 0)
                    Else
                        organisationReference.loadDetail(EditModes.Edit, referenceID)
                    End If
                    organisationReference.Reference = strReference
                    ' A failed reference save only shows a message; the function still returns the
                    ' organisation's result.
                    If organisationReference.updateDetail(Nothing) = False Then
                        MsgBox("Error updating Trading Name Reference '" & strReference & "' - " & organisationReference.LastError, MsgBoxStyle.Critical)
                    End If
                End If
            Next
            ' Delete deleted Trading Name Reference
            For Each referenceID In m_orgnisationReferenceColleciton
                organisationReference.deleteDetail(New List(Of Integer)({CInt(referenceID)}), Nothing)
            Next
        End If
        Return ok
    End Function

    Private Sub txtOrganisationName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOrganisationName.Validating
        validateOrganisationName()
    End Sub

    Private Function validateOrganisationName() As Boolean
        If Not DataUtil.validateString(txtOrganisationName.Text, False) Then
            ' Selecting the whole text lets the user type over it straight away.
            txtOrganisationName.Select(0, txtOrganisationName.Text.Length)
            erpDetail.SetError(txtOrganisationName, "A Trading Name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            ' An empty message clears the error icon.
            erpDetail.SetError(txtOrganisationName, "")
            Return True
        End If
    End Function

    Private Sub grdOrganisationReference_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdOrganisationReference.BeforeDeleteRow
        ' DefaultButton2 makes No the default answer, so pressing Enter keeps the row.
        If MsgBox("Ok to delete reference '" & grdOrganisationReference(e.Row, 1) & "'?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim referenceID As Object = grdOrganisationReference.Rows(e.Row).UserData
            If referenceID Is Nothing = False Then
                ' Only rows already saved have an ID, so deleting a new, unsaved row needs no
                ' follow-up in saveDetail.
                m_orgnisationReferenceColleciton.Add(referenceID)
            End If
        Else
            ' Cancelling stops the grid from removing the row.
            e.Cancel = True
        End If
    End Sub

    Private Sub grdFarmContact_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdFarmContact.CellButtonClick
        ' Check if contact exists
        If e.Row < 1 Then Exit Sub
        Dim contactID As Long = grdFarmContact.Rows(e.Row).UserData
        Dim contact As New Data.Contact
        Dim detailForm As Form = contact.formDetail(Data.EditModes.Edit, contactID)
        If detailForm Is Nothing = False Then
            If detailForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Only the grid text is refreshed, from the contact object after its form returns
                ' OK.
                grdFarmContact(e.Row, "Contact") = contact.Surname & ", " & contact.FirstName
            End If
            detailForm.Dispose()
        End If
    End Sub
End Class
