' Shows one PaddockSection in a dialog so it can be added, edited or deleted, and writes the
' edited values back through the object's own update call. The caller passes the section to the
' public constructor; on Load the title is chosen from its EditMode and displayDetail fills the
' text boxes and both lookup combos. Each validated field is checked when it loses focus and
' again, all together, when OK is pressed. Only after every check passes does saveDetail copy the
' control values into the object and call updateDetail. The form's DialogResult tells the caller
' whether the save succeeded or was cancelled.
Imports SoilMate.Data
Public Class frmDetailPaddockSection
    Private _paddockSection As PaddockSection = Nothing
    ''' <summary>
    ''' Holds the message shown by cmdOK_Click when saving fails, taken either from validation or
    ''' from the section's LastError.
    ''' </summary>
    Private m_lastError As String
    Private m_dataUtil As New DataUtil

    ''' <summary>
    ''' Private, so the form can only be created around a PaddockSection; the public constructor
    ''' chains here so designer setup and the icon come first.
    ''' </summary>
    Private Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconPaddockSection
    End Sub
    Public Sub New(ByVal paddockSection As PaddockSection)
        Me.New()
        _paddockSection = paddockSection
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' Setting DialogResult already ends a modal dialog, so Close is only needed when the
            ' form was shown modelessly.
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbNewLine & _
                    "Error: " & m_lastError)
        End If
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub

    Private Sub frmDetailPaddockSection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case _paddockSection.EditMode
            Case EditModes.Add
                Me.Text = "Add Paddock Section"
            Case EditModes.Edit
                Me.Text = "Edit Paddock Section"
            Case EditModes.Delete
                Me.Text = "Delete Paddock Section"
            Case Else
                ' The warning does not stop loading; displayDetail still runs with the default
                ' title.
                MsgBox("Invalid form initialisation mode")
        End Select
        displayDetail()
    End Sub
    Private Sub displayDetail()
        Me.txtPaddockSectionName.Text = _paddockSection.PaddockSectionName
        ' Appending an empty string turns a Nothing property into "" so the text box never
        ' receives Nothing.
        Me.txtCropOther.Text = _paddockSection.CropOther & ""
        Me.txtCropVariety.Text = _paddockSection.CropVariety & ""
        Me.txtLatitudeGPS.Text = _paddockSection.LatitudeGPS & ""
        Me.txtLongitudeGPS.Text = _paddockSection.LongitudeGPS & ""
        Me.txtAltitude.Text = _paddockSection.Altitude & ""
        Me.txtGridReference.Text = _paddockSection.GridReference & ""
        Me.txtArea.Text = _paddockSection.Area & ""
        Me.txtAreaPercent.Text = _paddockSection.AreaPercent & ""

        ' The section's current CropID is passed with the table and display column, so the list
        ' can reflect the stored choice; a failure is reported but the form stays open.
        If Not m_dataUtil.populateCombo(Me.combo_Crop, "Ref_Crop", "Description", SortSequences.Ascending, _paddockSection.CropID, False) Then
            MsgBox("Error loading Ref_Crop list" & vbNewLine & _
                    "Error: " & m_dataUtil.lastError)
        End If
        If Not m_dataUtil.populateCombo(Me.combo_SoilTexture, "Ref_SoilTexture", "Description", SortSequences.Ascending, _paddockSection.SoilTextureID, True) Then
            MsgBox("Error loading Ref_SoilTexture list" & vbNewLine & _
                    "Error: " & m_dataUtil.lastError)
        End If
    End Sub
    Private Function saveDetail() As Boolean
        Dim validationError As Boolean = False

        ' Or evaluates both operands, so every validator runs even after an earlier failure and
        ' all error icons are shown at once.
        validationError = validationError Or Not validatePaddockSectionName()
        validationError = validationError Or Not validateCrop()
        validationError = validationError Or Not validateArea()
        validationError = validationError Or Not validateAreaPercent()

        If validationError Then
            m_lastError = "Validation errors"
            Return False
        End If

        ' Values are copied only after validation, so a rejected save leaves the PaddockSection
        ' unchanged.
        _paddockSection.PaddockSectionName = Me.txtPaddockSectionName.Text
        _paddockSection.CropID = Me.combo_Crop.SelectedValue
        _paddockSection.CropOther = Me.txtCropOther.Text
        _paddockSection.CropVariety = Me.txtCropVariety.Text
        _paddockSection.LatitudeGPS = Me.txtLatitudeGPS.Text
        _paddockSection.LongitudeGPS = Me.txtLongitudeGPS.Text
        _paddockSection.Altitude = Me.txtAltitude.Text
        _paddockSection.GridReference = Me.txtGridReference.Text
        _paddockSection.Area = Me.txtArea.Text
        _paddockSection.AreaPercent = Me.txtAreaPercent.Text
        _paddockSection.SoilTextureID = Me.combo_SoilTexture.SelectedValue

        ' LastError is copied whether or not the update succeeded, so m_lastError reflects the
        ' latest update attempt.
        Dim success As Boolean = _paddockSection.updateDetail(Nothing)
        m_lastError = _paddockSection.LastError
        Return success

    End Function

    ''' <summary>
    ''' The handlers ignore e.Cancel, so focus may still leave an invalid field; the error icon
    ''' marks it until saveDetail checks again.
    ''' </summary>
    Private Sub txtPaddockSectionName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPaddockSectionName.Validating
        validatePaddockSectionName()
    End Sub

    Private Sub cboCrop_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles combo_Crop.Validating
        validateCrop()
    End Sub

    Private Sub txtArea_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtArea.Validating
        validateArea()
    End Sub

    Private Sub txtAreaPercent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAreaPercent.Validating
        validateAreaPercent()
    End Sub
    Private Function validatePaddockSectionName() As Boolean

        If Not DataUtil.validateString(Me.txtPaddockSectionName.Text, False) Then
            ' Selecting the whole entry lets the user overtype it directly.
            Me.txtPaddockSectionName.Select(0, Me.txtPaddockSectionName.Text.Length)
            Me.erpDetail.SetError(Me.txtPaddockSectionName, "A PaddockSection name must be entered" & vbNewLine & _
                                                        m_dataUtil.lastError)
            Return False
        End If
        Me.erpDetail.SetError(Me.txtPaddockSectionName, "")
        Return True

    End Function

    Private Function validateCrop() As Boolean

        ' Or checks both conditions; with nothing selected SelectedValue is Nothing, and appending
        ' "" turns that into an empty string so the comparison still works.
        If Me.combo_Crop.SelectedIndex = -1 Or (Me.combo_Crop.SelectedValue & "") = "" Then
            Me.erpDetail.SetError(Me.combo_Crop, "A crop name must be selected")
            Return False
        End If
        Me.erpDetail.SetError(Me.combo_Crop, "")
        Return True

    End Function

    Private Function validateArea() As Boolean

        If Not m_dataUtil.validateDouble(Me.txtArea.Text, True, True) Then
            Me.txtArea.Select(0, Me.txtArea.Text.Length)
            Me.erpDetail.SetError(Me.txtArea, "Area must either be blank or a postive number" & vbNewLine & _
                                                        m_dataUtil.lastError)
            Return False
        End If
        Me.erpDetail.SetError(Me.txtArea, "")
        Return True

    End Function
    Private Function validateAreaPercent() As Boolean

        If Not m_dataUtil.validateDouble(Me.txtAreaPercent.Text, True, True) Then
            Me.txtAreaPercent.Select(0, Me.txtAreaPercent.Text.Length)
            Me.erpDetail.SetError(Me.txtAreaPercent, "Area Percentage must either be blank or a postive number" & vbNewLine & _
                                                        m_dataUtil.lastError)
            Return False
        End If

        ' A blank entry is not numeric, so it skips the range check; for example "150" passes
        ' validateDouble but fails here, while "" and "40" are accepted.
        If IsNumeric(Me.txtAreaPercent.Text) Then
            Dim value As Double = Me.txtAreaPercent.Text
            If value < 0 Or value > 100 Then
                Me.txtAreaPercent.Select(0, Me.txtAreaPercent.Text.Length)
                Me.erpDetail.SetError(Me.txtAreaPercent, "Area Percentage must be a number from 0 to 100")
                Return False
            End If
        End If

        ' Clearing the error text removes any earlier icon once the value is acceptable.
        Me.erpDetail.SetError(Me.txtAreaPercent, "")
        Return True


    End Function

End Class
