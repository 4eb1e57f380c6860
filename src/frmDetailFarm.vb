Imports SoilMate.Data

''' <summary>
''' Dialog that edits the Farm passed to New in place. Saving, contact changes and GPS choices all
''' write straight to that object.
''' </summary>
Public Class frmDetailFarm
    Private m_farm As Farm = Nothing
    Private m_seasonYear As New SeasonYear
    Private m_dtSeasonYear As DataTable
    ''' <summary>
    ''' One slot per row of m_dtSeasonYear; grid row r maps to index r - 1 because grid row 0 is the
    ''' header. A slot stays Nothing until that season is first shown, and only filled slots are
    ''' saved.
    ''' </summary>
    Private m_growingSeasonComment() As GrowingSeasonComment
    Private m_lastError As String
    Private m_dataUtil As New DataUtil

    ' *** Database object ***
    Private m_smDB As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

    ' *********************************
    ' *** Must be public for reports
    ' *********************************
    Public Sub New(ByVal Farm As Farm)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the form icon
        Me.Icon = modMain.g_iconFarm

        ' Add any initialization after the InitializeComponent() call.
        m_farm = Farm
        ' The contact control is read-only and sits in gbxContact, which the designer hides. The
        ' combo box and labels in GroupBox1 show the contact instead.
        Me.ctlDetailContact.contact = m_farm.Contact
        Me.ctlDetailContact.makeReadOnly()
    End Sub

    ''' <summary>
    ''' An unknown edit mode only shows a message; the detail is still displayed.
    ''' </summary>
    Private Sub frmDetailFarm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title based on the edit mode
        Select Case m_farm.EditMode
            Case EditModes.Add
                Me.Text = "Add Farm"
            Case EditModes.Edit
                Me.Text = "Edit Farm"
            Case EditModes.Delete
                Me.Text = "Delete Farm"
            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        ' Display the details
        displayDetail()
    End Sub

    ''' <summary>
    ''' cmdOK has no DialogResult, so a failed save leaves the dialog open with its error icons
    ''' showing.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' Setting DialogResult closes a modal form by itself, but a non-modal one must be
            ' closed explicitly.
            If Me.Modal = False Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Me.Modal = False Then
            Me.Close()
        End If
    End Sub

    Private Sub displayDetail()
        ' **************************************************
        ' Load up the detail
        ' **************************************************
        '
        ' Tab one
        Me.TabControl_Main.SelectedTab = Me.tab_General
        Me.txtFarmName.Text = m_farm.FarmName
        Me.rtbGeneralNotes.rtf = m_farm.GeneralNotes

        ' Tab two
        Me.rtbFertilizerNotes.rtf = m_farm.FertilizerNotes

        ' Do not show the contact details until a contact is added
        Me.lblAddress.Text = ""
        Me.lblContactDetails.Text = ""

        ' Get all of the contacts
        Dim myContacts = (From x In m_smDB.Contacts Order By x.Surname, x.FirstName, x.Company Select x).ToList()

        For Each myContact In myContacts
            Dim myFirstName As String = ""
            Dim mySurname As String = ""
            Dim myCompany As String = ""
            Dim myAddress As String = ""
            Dim myContactDetails As String = ""

            If myContact.FirstName Is Nothing Then
                myFirstName = ""
            Else
                myFirstName = myContact.FirstName
            End If
            If myContact.Surname Is Nothing Then
                mySurname = ""
            Else
                mySurname = myContact.Surname
            End If
            If myContact.Company Is Nothing Then
                myCompany = ""
            Else
                myCompany = myContact.Company
            End If

            ' The name shows as "Surname, FirstName" unless both parts are blank; then the company
            ' is shown. For example, a first name of "Ann" with no surname gives ", Ann". IIf
            ' evaluates both branches.
            Me.cboContact.Items.Add(New ValueAndText(myContact.ContactID, IIf(myFirstName & mySurname = "", myCompany, mySurname & ", " & myFirstName)))

            ' Check if this is the farms contact so that the detail is shown
            If m_farm.ContactID = myContact.ContactID Then
                ' Setting SelectedIndex raises cboContact_SelectedIndexChanged, which also loads
                ' the contact and fills the labels.
                Me.cboContact.SelectedIndex = Me.cboContact.Items.Count - 1

                ' Can only populate once the contact combo box has been populated
                Dim workingContact As Contact = New Contact
                workingContact.loadDetail(EditModes.Edit, myContact.ContactID)
                populateLabels(workingContact)
            End If
        Next

        ' *** Seasons ***
        ' Get all the current growing seasons
        m_dtSeasonYear = m_seasonYear.getListRows(Nothing)
        ' Nothing from getListRows is treated as no seasons. A zero-length array makes
        ' changeGrowingSeason return at once.
        If m_dtSeasonYear Is Nothing Then
            ' None selected
            ReDim m_growingSeasonComment(-1)

            ' Only one empty row for the growing season grid
            grdGrowingSeason.Rows.Count = 1
        Else
            ' Size the comment array between the number of rows
            ReDim m_growingSeasonComment(0 To m_dtSeasonYear.Rows.Count - 1)

            ' Set the number of rows and load the data
            grdGrowingSeason.Rows.Count = m_dtSeasonYear.Rows.Count + 1
            Dim curRow As Integer = 1
            For Each myRow As DataRow In m_dtSeasonYear.Rows
                grdGrowingSeason.Item(curRow, "GrowingSeason") = myRow.Item(m_seasonYear.getColumnName)
                curRow += 1
            Next

            ' Display the details for the selected row
            changeGrowingSeason(-1, grdGrowingSeason.Row - 1)
        End If

        ' Only let the screen be enabled if a grid has been selected
        If m_growingSeasonComment.Length > 0 Then
            Me.rtfGrowingSeasonComment.Enabled = True
        Else
            Me.rtfGrowingSeasonComment.Enabled = False
            Me.lblGrowingSeasonCommentText.Text = ""
        End If

        '
        ' *** GPS Coordinates ***
        '
        Me.check_OverrideGPS.Checked = Not DataUtil.isBlank(m_farm.GPSDatumID)
        displayGPSCoordinates()
    End Sub

    Private Function saveDetail() As Boolean
        Dim valError As Boolean = False

        ' Validate the form data
        valError = valError Or Not validateFarmName()
        valError = valError Or Not validateGPS()
        valError = valError Or Not validateContact()

        If valError = True Then
            m_lastError = "Validation errors"
            Return False
        End If

        m_farm.FarmName = Me.txtFarmName.Text

        ' Set up the text fields
        m_farm.GeneralNotes = Me.rtbGeneralNotes.rtf
        m_farm.FertilizerNotes = Me.rtbFertilizerNotes.rtf
        If Me.check_OverrideGPS.Checked Then
            ' validateGPS has already ensured that all three combos have a selection when override
            ' is checked.
            m_farm.GPSDatumID = CType(Me.combo_GPSDatum.SelectedItem, GPSItem).ID
            m_farm.GPSGridID = CType(Me.combo_GPSGrid.SelectedItem, GPSItem).ID
            m_farm.GPSFormatID = CType(Me.combo_GPSFormat.SelectedItem, GPSItem).ID
        Else
            ' Blank IDs make the farm load with override unchecked next time. The defaults shown
            ' in the combos are never stored.
            m_farm.GPSDatumID = Nothing
            m_farm.GPSGridID = Nothing
            m_farm.GPSFormatID = Nothing
        End If

        ' Update the farm
        Dim retVal As Boolean = m_farm.updateDetail(Nothing)
        m_lastError = m_farm.LastError
        If retVal = True Then
            ' All records saved correctly so update the growing season comments

            ' Get the current record and save the text
            changeGrowingSeason(grdGrowingSeason.Row - 1, grdGrowingSeason.Row - 1)

            ' Now save all that have been thru the edit process
            For Each gsc As GrowingSeasonComment In m_growingSeasonComment
                ' If the record has been viewed, save it
                If gsc IsNot Nothing Then
                    ' In case this is an add record not yet saved
                    gsc.FarmID = m_farm.ID
                    ' A comment that fails to save is reported; the farm itself is already saved.
                    If gsc.updateDetail(Nothing) = False Then
                        MsgBox("Error saving growing season comment" & vbNewLine & "Error: " & gsc.LastError, MsgBoxStyle.Exclamation)
                    End If
                End If
            Next
        End If

        Return retVal
    End Function

    Private Sub cmdContactSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContactSelect.Click
        ' *** Select a new Contact for a Farm ***
        Dim frmlist As frmListSelection = New frmListSelection(New SoilMate.Data.Contact, m_farm.ContactID, Nothing, False)
        With frmlist
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Get the new detail
                m_farm.ContactID = .ID
                m_farm.Contact.loadDetail(EditModes.Edit, .ID)
                ' Display the new detail
                ctlDetailContact.displayDetail()
            End If

            ' To avoid wierd stuff, manually destroy the object
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' e.Cancel is never set, so focus may leave an invalid field. Only the error icon marks it.
    ''' </summary>
    Private Sub txtFarmName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFarmName.Validating
        validateFarmName()
    End Sub

    Private Sub combo_GPSDatum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles combo_GPSDatum.Validating
        validateGPS()
    End Sub

    Private Sub combo_GPSGrid_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles combo_GPSGrid.Validating
        validateGPS()
    End Sub

    Private Sub combo_GPSFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles combo_GPSFormat.Validating
        validateGPS()
    End Sub

    Private Function validateFarmName() As Boolean
        If DataUtil.validateString(Me.txtFarmName.Text, False) = False Then
            ' Select the string
            Me.txtFarmName.Select(0, Me.txtFarmName.Text.Length)

            ' Set the error message for this control
            Me.erpDetail.SetError(Me.txtFarmName, "A Farm name must be entered" & vbNewLine & m_dataUtil.lastError)

            ' Real Error - return a fail
            Return False
        End If

        ' Reset the error message for this control
        Me.erpDetail.SetError(Me.txtFarmName, "")

        Return True
    End Function

    Private Function validateContact() As Boolean
        Dim valError As Boolean = False

        ' *** Test that a selection has taken place ***
        If Me.cboContact.SelectedItem Is DBNull.Value Or Me.cboContact.SelectedItem Is Nothing Then
            ' Set the error message for this control
            Me.erpDetail.SetError(Me.cboContact, "A contact is required.")
            valError = True
        End If

        ' Are there any errors outstanding?
        If valError = True Then Return False

        ' No validation problems found
        Return True
    End Function

    Private Function validateGPS() As Boolean
        ' *** GPS Coordinates ***
        Dim valError As Boolean = False

        ' With override off the combos only show defaults and are not saved, so their errors are
        ' cleared.
        If Me.check_OverrideGPS.Checked Then
            If Me.combo_GPSDatum.SelectedItem Is Nothing Then
                ' Set the error message for this control
                Me.erpDetail.SetError(Me.combo_GPSDatum, "A GPS Datum must be selected")

                ' Simulate validation error
                valError = True
            Else
                Me.erpDetail.SetError(Me.combo_GPSDatum, "")
            End If

            If Me.combo_GPSGrid.SelectedItem Is Nothing Then
                ' Set the error message for this control
                Me.erpDetail.SetError(Me.combo_GPSGrid, "A GPS Grid must be selected")

                ' Simulate validation error
                valError = True
            Else
                Me.erpDetail.SetError(Me.combo_GPSGrid, "")
            End If

            If Me.combo_GPSFormat.SelectedItem Is Nothing Then
                ' Set the error message for this control
                Me.erpDetail.SetError(Me.combo_GPSFormat, "A GPS Format must be selected")

                ' Simulate validation error
                valError = True
            Else
                Me.erpDetail.SetError(Me.combo_GPSFormat, "")
            End If

            If valError = True Then Return False
        Else
            ' Clear out any errors as irrelevant
            Me.erpDetail.SetError(Me.combo_GPSDatum, "")
            Me.erpDetail.SetError(Me.combo_GPSGrid, "")
            Me.erpDetail.SetError(Me.combo_GPSFormat, "")
        End If

        Return True
    End Function

    Private Sub grdGrowingSeason_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdGrowingSeason.AfterRowColChange
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' FlexGrid rows include the header, hence the -1. The old row's text is stored before the
        ' new row loads.
        changeGrowingSeason(e.OldRange.r1 - 1, e.NewRange.r1 - 1)
        Me.rtfGrowingSeasonComment.Focus()
        Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Private Sub changeGrowingSeason(ByVal oldRow As Integer, ByVal curRow As Integer)
        ' No seasons means there is nothing to store or show.
        If m_growingSeasonComment.Length = 0 Then Return

        ' *** Save the Text to the previous record before changing ***
        If oldRow >= 0 Then
            If m_growingSeasonComment(oldRow) IsNot Nothing Then
                m_growingSeasonComment(oldRow).Comments = Me.rtfGrowingSeasonComment.rtf
            End If
        End If

        ' *** Display the new Comment ***
        If oldRow = curRow Then
            ' No need to do anything
            If oldRow < 0 Then
                ' Want to force some values
                Me.rtfGrowingSeasonComment.rtf = ""
                Me.rtfGrowingSeasonComment.Enabled = False
                Me.lblGrowingSeasonCommentText.Text = ""
            End If
            Exit Sub
        End If

        If curRow < 0 Then
            ' No comment
            Me.rtfGrowingSeasonComment.rtf = ""
            Me.rtfGrowingSeasonComment.Enabled = False
            Me.lblGrowingSeasonCommentText.Text = ""
        Else
            ' *** Get the Comment ***
            Dim dtView As DataTable = m_dataUtil.getData("GrowingSeasonComment", "FarmID = " & m_farm.ID & " AND SeasonYearID = " & m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnID))
            If dtView Is Nothing Then
                ' Error
                MsgBox("Error retreiving groing season comment - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
                Me.rtfGrowingSeasonComment.rtf = ""
                Me.rtfGrowingSeasonComment.Enabled = False
                Me.lblGrowingSeasonCommentText.Text = ""
            Else
                ' Cached objects are reused, so edits from an earlier visit to a row survive until
                ' the farm is saved.
                If m_growingSeasonComment(curRow) Is Nothing Then
                    ' Create a new record and see if there are any comments to load

                    ' *** Viewing a new record that has not been saved ***
                    m_growingSeasonComment(curRow) = New GrowingSeasonComment()
                    ' No stored comment means a new Add record. FarmID is 0 for an unsaved farm;
                    ' saveDetail assigns the real ID later.
                    If dtView.Rows.Count = 0 Then
                        m_growingSeasonComment(curRow).loadDetail(EditModes.Add, 0)
                        m_growingSeasonComment(curRow).FarmID = m_farm.ID
                        m_growingSeasonComment(curRow).SeasonYearID = m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnID)
                    Else
                        ' Only the first matching comment row is used.
                        m_growingSeasonComment(curRow).loadDetail(EditModes.Edit, dtView.Rows(0).Item("GrowingSeasonCommentID"))
                    End If
                End If
                Me.rtfGrowingSeasonComment.rtf = m_growingSeasonComment(curRow).Comments
                Me.rtfGrowingSeasonComment.Enabled = True
                Me.lblGrowingSeasonCommentText.Text = "Growing Season Comment Text for " & m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnName)
            End If
        End If
    End Sub

    Private Sub check_OverrideGPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_OverrideGPS.CheckedChanged
        displayGPSCoordinates()
    End Sub

    Private Sub displayGPSCoordinates()
        ' *** Set the screen up ***
        ' Can't modify the coordinates if we are using the default ones
        Me.groupbox_GPS.Enabled = check_OverrideGPS.Checked

        ' *** Set the defaults ***
        If check_OverrideGPS.Checked Then
            ' Set up the values
            GPSHelper.PopulateGPSCombo(combo_GPSDatum, GPSHelper.getGPSDatumItems(), DataUtil.convInteger(m_farm.GPSDatumID, -1))
            GPSHelper.PopulateGPSCombo(combo_GPSGrid, GPSHelper.getGPSGridItems(), DataUtil.convInteger(m_farm.GPSGridID, -1))
            GPSHelper.PopulateGPSCombo(combo_GPSFormat, GPSHelper.getGPSFormatItems(), DataUtil.convInteger(m_farm.GPSFormatID, -1))
        Else
            ' Use the defaults
            GPSHelper.DefaultGPSCombo(combo_GPSDatum, GPSHelper.getGPSDatumItems(), GPSHelper.Coordinates.System)
            GPSHelper.DefaultGPSCombo(combo_GPSGrid, GPSHelper.getGPSGridItems(), GPSHelper.Coordinates.System)
            GPSHelper.DefaultGPSCombo(combo_GPSFormat, GPSHelper.getGPSFormatItems, GPSHelper.Coordinates.System)
        End If

        ' Need to enable/disable the grid and the datum
        UpdateGPSFormat()
    End Sub

    Private Sub button_GPSDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GPSDefaults.Click
        ' Use the defaults
        GPSHelper.PopulateGPSCombo(combo_GPSDatum, GPSHelper.getGPSDatumItems(), -1)
        GPSHelper.PopulateGPSCombo(combo_GPSGrid, GPSHelper.getGPSGridItems(), -1)
        GPSHelper.PopulateGPSCombo(combo_GPSFormat, GPSHelper.getGPSFormatItems, -1)
    End Sub

    ''' <summary>
    ''' This fires only on a user choice, not on changes made from code.
    ''' </summary>
    Private Sub combo_GPSFormat_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_GPSFormat.SelectionChangeCommitted
        UpdateGPSFormat()
    End Sub

    Private Sub UpdateGPSFormat()
        ' Enable the grid/Datum depending on the format
        If Me.combo_GPSFormat.SelectedItem Is Nothing Then
            ' Can't set it up yet
            Me.combo_GPSDatum.Enabled = True
            Me.combo_GPSGrid.Enabled = True
        Else
            ' Set the grid/datum combo's enabled/disabled according to the format selected
            Select Case CType(Me.combo_GPSFormat.SelectedItem, GPSFormatItem).GPSFormat
                ' For EastingNorthing only the grid combo is enabled. For every other format only
                ' the datum combo is enabled.
                Case GPSHelper.GPSFormats.EastingNorthing
                    ' Easting/Northing coordinates have a predefined grid so cannot select
                    Me.combo_GPSDatum.Enabled = False
                    Me.combo_GPSGrid.Enabled = True
                Case Else
                    ' Latitude/Longitude have a predefined datum so cannot select
                    Me.combo_GPSDatum.Enabled = True
                    Me.combo_GPSGrid.Enabled = False
            End Select
        End If
    End Sub

    Private Sub cboContact_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboContact.SelectedIndexChanged
        ' This also runs when SelectedIndex is set from code. SelectedItem.value is late-bound.
        Dim workingContactID As Integer = Me.cboContact.SelectedItem.value
        Dim workingContact As Contact = New Contact

        workingContact.loadDetail(EditModes.Edit, workingContactID)
        If workingContact IsNot Nothing Then
            ' The farm's ContactID changes as soon as the combo changes, not when OK is pressed.
            m_farm.ContactID = workingContactID

            ' Now display the detail for the Contact Property of Farm 
            populateLabels(workingContact)
        End If
    End Sub
    ''' <summary>
    ''' The address is built as the address line, a line break, then city, state and postcode joined
    ''' by spaces. For example, "1 Main Rd" newline "Town ST 1234". A missing city leaves a leading
    ''' space before the state.
    ''' </summary>
    Private Sub populateLabels(ByVal myContact As Contact)
        Dim AddressText As String = ""
        Dim ContactDetailText As String = ""

        If myContact.Address IsNot Nothing Then
            AddressText = AddressText & myContact.Address & vbNewLine
        End If
        If myContact.City IsNot Nothing Then
            AddressText = AddressText & myContact.City
        End If
        If myContact.State IsNot Nothing Then
            AddressText = AddressText & " " & myContact.State
        End If
        If myContact.Postcode IsNot Nothing Then
            AddressText = AddressText & " " & myContact.Postcode
        End If

        ' Each contact line ends with a line break, so the text always ends with one when any
        ' phone or email is present.
        If myContact.PhoneHome IsNot Nothing Then
            ContactDetailText = ContactDetailText & "Home : " & myContact.PhoneHome & vbNewLine
        End If
        If myContact.PhoneWork IsNot Nothing Then
            ContactDetailText = ContactDetailText & "Work : " & myContact.PhoneWork & vbNewLine
        End If
        If myContact.PhoneMobile IsNot Nothing Then
            ContactDetailText = ContactDetailText & "Mobile : " & myContact.PhoneMobile & vbNewLine
        End If
        If myContact.Email IsNot Nothing Then
            ContactDetailText = ContactDetailText & "Email : " & myContact.Email & vbNewLine
        End If

        ' Set the detail for the ContactText into the Farm Form
        lblAddress.Text = AddressText
        lblContactDetails.Text = ContactDetailText
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim workingContact As Contact = New Contact

        If Me.cboContact.SelectedItem IsNot Nothing Then
            Dim workingContactID As Integer = Me.cboContact.SelectedItem.value

            ' *** Edit a contact ***
            Dim myForm As Form = workingContact.formDetail(EditModes.Edit, workingContactID)
            If myForm IsNot Nothing Then
                Dim editResult As Windows.Forms.DialogResult = myForm.ShowDialog()
                ' Form has already been displayed so get rid of it
                myForm.Dispose()
                If editResult = Windows.Forms.DialogResult.OK Then
                    ' Reload the edited contact and refresh the labels
                    Dim workingNewContact As Contact = New Contact
                    workingNewContact.loadDetail(EditModes.Edit, workingContactID)
                    If workingNewContact IsNot Nothing Then
                        populateLabels(workingNewContact)
                    End If
                End If
            End If
        Else
            ' *** Please Select a contact for the farm to edit ***
            MsgBox("Please select a contact.", MsgBoxStyle.Exclamation, "Contact")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Show the Add form for a Contact   
        Dim workingContact As Contact = New Contact
        Dim ContactID As Integer = 0
        Dim myForm As Form = Nothing

        ' *** Add a contact ***
        If Me.cboContact.SelectedItem IsNot Nothing Then
            ContactID = Me.cboContact.SelectedItem.value
        End If
        myForm = workingContact.formDetail(EditModes.Add, ContactID)

        If myForm IsNot Nothing Then
            If myForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Get the most recently added contact
                Dim myContact = (From x In m_smDB.Contacts Order By x.ContactID Descending Select x).FirstOrDefault()

                If myContact IsNot Nothing Then
                    ' The added entry is always labelled "Surname, FirstName", without the company
                    ' fallback used when the list is first loaded.
                    Me.cboContact.Items.Add(New ValueAndText(myContact.ContactID, myContact.Surname & ", " & myContact.FirstName))
                    ' This raises SelectedIndexChanged, which sets m_farm.ContactID to the new
                    ' contact.
                    Me.cboContact.SelectedIndex = Me.cboContact.Items.Count - 1

                    ' *** Can only populate once the contact combo box has been populated ***
                    Dim workingNewContact As Contact = New Contact
                    workingNewContact.loadDetail(EditModes.Edit, myContact.ContactID)
                    Me.populateLabels(workingNewContact)
                End If
            End If
            myForm.Dispose()
        End If
    End Sub

End Class
