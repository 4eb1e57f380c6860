' Edits one OtherBlend record and its percentage for each nutrient. On load the form sets its
' caption from the record's edit mode and loads the nutrient list. It then builds one
' OtherBlendNutrient per nutrient row and fills the text box, checkbox, combos and grid. Grid
' edits write rounded percentages straight into that collection by row position, so grid rows,
' m_dtNutrients rows and collection entries must stay in the same order. OK validates the fields,
' then saves the blend and every nutrient percent in one transaction that commits only if every
' update succeeds.
Imports System.ComponentModel
Imports MessageBox = System.Windows.Forms.MessageBox


Public Class frmDetailOtherBlend

  Private m_otherBlend As Data.OtherBlend = Nothing

  Private m_dtNutrients As DataTable '- Nutrient list for nutrient percent grid
  ''' <summary>
  ''' Entry i belongs to row i of m_dtNutrients and to grid row Rows.Fixed + i; the array is sized
  ''' from m_dtNutrients, so loadNutrients must succeed first.
  ''' </summary>
  Private m_otherBlendNutrientPercentCollection As Data.OtherBlendNutrient() '- percent collection associated with m_dtNutrients
  ''' <summary>
  ''' Set by saveDetail and shown by cmdOK_Click when a save fails.
  ''' </summary>
  Private m_lastError As String
  Private m_dataUtil As New Data.DataUtil
  Private m_SupplierID As Integer? = Nothing
  Sub New(ByVal OtherBlend As Data.OtherBlend)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.Icon = My.Resources.SoilMate
    m_otherBlend = OtherBlend

  End Sub

  Private Sub frmDetailOtherBlend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    ' This only sets the caption; after the Case Else message, loading still carries on.
    Select Case m_otherBlend.EditMode
      Case Data.EditModes.Add
        Me.Text = "Add Other Product"
      Case Data.EditModes.Edit
        Me.Text = "Edit Other Product"
      Case Data.EditModes.Delete
        Me.Text = "Delete Other Product"
      Case Else
        MsgBox("Invalid form initialisation mode")
    End Select

    ' The order matters: loadNutrientPercents needs m_dtNutrients, and displayNutrientGridSetup
    ' sizes the grid before displayOtherBlendNutrient writes into its rows.
    If Not Me.loadNutrients() Then
      MsgBox("Error loading nutrient list" & vbCrLf & "Error: " & m_dataUtil.lastError)
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
      If Not Me.Modal Then Me.Close()
      Exit Sub
    End If
    Call Me.loadNutrientPercents()
    Call Me.displayDetail()
    Call Me.displayNutrientGridSetup()
    Call Me.displayOtherBlendNutrient()
    ' The test-type checkbox is hidden when the adviser licence has ShowSMEA set.
    If g_currentUserLicenceDetail.licenceAdviser.ShowSMEA Then
      Me.check_IsTestType.Visible = False
    End If
  End Sub

  Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
    ' On failure the form stays open so the user can correct the fields and try again.
    If saveDetail() Then
      Me.DialogResult = Windows.Forms.DialogResult.OK
      If Not Me.Modal Then
        Me.Close()
      End If
    Else
      MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
    End If

  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    If Not Me.Modal Then Me.Close()
  End Sub

  Private Sub txtOtherBlendName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOtherBlendName.Validating
    Call Me.validateOtherBlendName()

  End Sub

  Private Sub cboFPDApplicationType_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboFPDApplicationType.Validating
    Call Me.validateFPD_ApplicationType()

  End Sub

  Private Sub grdOtherBlendNutrient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdOtherBlendNutrient.ValidateEdit
    ' Only columns from 1 onward are checked and stored in the collection.
    If e.Col < 1 Then Exit Sub '- usual percent column
    Dim txt As String = grdOtherBlendNutrient.Editor.Text
    Dim nutrientPercent As Decimal = 0
    ' Blank text is stored as 0; other text must parse and lie within 0 to 100, or the edit is
    ' cancelled.
    If txt.Trim <> "" Then
      Try
        nutrientPercent = Decimal.Parse(txt)
        If nutrientPercent < 0 Or nutrientPercent > 100 Then
          MsgBox("Nutrient Percent must be in the range 0 to 100.")
          e.Cancel = True
          Exit Sub
        End If
      Catch
        MsgBox("Invalid Nutrient Percent entered")
        e.Cancel = True
        Exit Sub
      End Try
    End If

    ' Decimal.Round rounds to even at a midpoint, so 12.345 becomes 12.34 and 12.346 becomes
    ' 12.35.
    nutrientPercent = Decimal.Round(nutrientPercent, 2)
    grdOtherBlendNutrient.Editor.Text = nutrientPercent
    ' Subtracting the fixed rows gives the collection index; with one fixed row, grid row 3
    ' updates entry 2.
    m_otherBlendNutrientPercentCollection(e.Row - grdOtherBlendNutrient.Rows.Fixed).NutrientPercent = nutrientPercent

  End Sub

#Region "Display and Save"

  Private Sub displayDetail()
    Me.txtOtherBlendName.Text = m_otherBlend.OtherBlendName
    check_IsTestType.Checked = m_otherBlend.IsTestType

    If Not m_dataUtil.populateCombo(Me.cboFPDApplicationType, "FPD_ApplicationType", "FPDApplicationTypeID", "ApplicationTypeName",
                                    "",
                                    Data.SortSequences.Ascending,
                                    m_otherBlend.FPDApplicationTypeID, False) Then
      MsgBox("Error loading FPD_ApplicationType list" & vbCrLf & "Error: " & m_dataUtil.lastError)
    End If
    ' With an existing supplier, that supplier is preselected; otherwise the list is filled with
    ' no selection, and a load failure there is not reported.
    If Not m_otherBlend.FPDSupplierID Is Nothing Then
      If Not m_dataUtil.populateCombo(Me.combo_Supplier, "FPD_Supplier", "FPDSupplierID", "SupplierName",
                                    "",
                                    Data.SortSequences.Ascending,
                                    m_otherBlend.FPDSupplierID, False) Then
        MsgBox("Error loading FPD_Suppliers list" & vbCrLf & "Error: " & m_dataUtil.lastError)

      End If
    Else
      m_dataUtil.populateCombo(Me.combo_Supplier, "FPD_Supplier", "FPDSupplierID", "SupplierName",
                                    "",
                                    Data.SortSequences.Ascending, Nothing, False)
    End If
  End Sub

  Private Function saveDetail() As Boolean
    ' FinishEditing commits any open cell edit, which raises ValidateEdit; if that edit is
    ' rejected, nothing is saved.
    If Not grdOtherBlendNutrient.Editor Is Nothing Then
      If Not grdOtherBlendNutrient.FinishEditing Then Return False
    End If

    Dim invalidData As Boolean = False
    ' Or rather than OrElse, so both validators run and both error icons are set in one pass.
    invalidData = invalidData Or Not Me.validateOtherBlendName()
    invalidData = invalidData Or Not Me.validateFPD_ApplicationType()

    If invalidData Then
      m_lastError = "Validation errors"
      Return False
    End If

    Dim status As Boolean
    status = False
    Dim errMsg As String = Nothing
    ' When no transaction opens, the method returns before writing anything.
    Dim dbTn As SqlClient.SqlTransaction = Data.DataUtil.OpenTransaction(errMsg)
    If dbTn Is Nothing Then
      MessageBox.Show("Error creating transaction - " & errMsg, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End If

    Try
      Dim i As Integer
      With m_otherBlend
        .OtherBlendName = txtOtherBlendName.Text
        .FPDApplicationTypeID = CInt(cboFPDApplicationType.SelectedValue)
        .IsTestType = check_IsTestType.Checked
        .FPDSupplierID = Me.combo_Supplier.SelectedValue
        ' The blend is saved first, so each nutrient row takes m_otherBlend.ID as it stands after
        ' this update.
        status = .updateDetail(dbTn)
        m_lastError = .LastError
      End With

      '-update the OtherBlendNutrient records.  
      i = 0
      ' The loop stops at the first failed nutrient update, and m_lastError keeps that record's
      ' error.
      Do While status And i <= m_dtNutrients.Rows.Count - 1
        With m_otherBlendNutrientPercentCollection(i)
          .OtherBlendID = m_otherBlend.ID
          status = .updateDetail(dbTn)
          m_lastError = .LastError
        End With
        i += 1
      Loop

    Catch ex As Exception
      status = False
      m_lastError = "Error Updating Other Blend Details - " & ex.Message
    Finally
      ' Any failure or exception rolls back the blend and all the nutrient rows together; the
      ' transaction is closed in every case.
      If status Then dbTn.Commit() Else dbTn.Rollback()
      Data.DataUtil.CloseTransaction(dbTn)
    End Try

    Return status

  End Function

#End Region

#Region "Other Methods"

  Private Sub loadSuppliers()
    Call m_dataUtil.populateCombo(Me.combo_Supplier, "FPD_Supplier", "FPDSupplierID", "SupplierName",
                                    "",
                                    Data.SortSequences.Ascending, 0, False)
  End Sub

  Private Function loadNutrients() As Boolean
    '-load m_dtNutrients

    Dim dt As DataTable
    m_dtNutrients = Nothing

    ' Rows of Ref_Analyte with AnalyteTypeID 3, ordered by AnalyteOrder; a Nothing result means
    ' failure, with the reason in m_dataUtil.lastError.
    dt = m_dataUtil.getData("Ref_Analyte", _
                            "AnalyteTypeID", 3L, _
                            "AnalyteOrder", Data.SortSequences.Ascending)

    If dt Is Nothing Then
      loadNutrients = False
    Else
      m_dtNutrients = dt
      loadNutrients = True
    End If

  End Function

  Private Function loadNutrientPercents() As Boolean
    ' The array is sized to the row count, so zero nutrient rows give an empty array.
    ReDim m_otherBlendNutrientPercentCollection(m_dtNutrients.Rows.Count - 1)
    Dim i As Integer = 0

    For Each dr As DataRow In m_dtNutrients.Rows
      Dim nutrientPercent As New Data.OtherBlendNutrient
      With nutrientPercent
        .OtherBlendID = m_otherBlend.ID
        .NutrientID = dr("NutrientID")

        ' The 0 default is set before loadDetail, and loadDetail's result is not checked, so an
        ' entry is stored for every nutrient row.
        .NutrientPercent = 0.0

        Dim success As Boolean = .loadDetail(Data.EditModes.Edit, 0)
        m_otherBlendNutrientPercentCollection(i) = nutrientPercent

        i += 1
      End With
    Next


  End Function

  Private Sub displayNutrientGridSetup()
    With grdOtherBlendNutrient
      ' One grid row per nutrient below the fixed header rows, in the same order as m_dtNutrients.
      .Rows.Count = .Rows.Fixed + m_dtNutrients.Rows.Count

      Dim i As Integer = .Rows.Fixed
      For Each dr As DataRow In m_dtNutrients.Rows
        .Item(i, "Nutrient") = dr("Description")
        i += 1
      Next
    End With
  End Sub
  Private Sub displayOtherBlendNutrient()
    '-setup grid to receive values
    With grdOtherBlendNutrient
      '-display lookup blend nutrient percents
      Dim i As Integer = .Rows.Fixed
      For Each NutrientPercent As Data.OtherBlendNutrient In m_otherBlendNutrientPercentCollection
        ' Values are shown rounded to two places, matching the rounding applied in ValidateEdit.
        .Item(i, "Percent") = Decimal.Round(CDec(NutrientPercent.NutrientPercent), 2)
        i += 1
      Next
    End With
  End Sub

#End Region

#Region "Field validation"
  Private Function validateOtherBlendName() As Boolean
    Const msg As String = "An Other Product Name must be entered"
    ' On failure the text is selected and the error provider shows the message plus DataUtil's
    ' lastError.
    If Not Data.DataUtil.validateString(Me.txtOtherBlendName.Text, False) Then
      Me.txtOtherBlendName.Select(0, txtOtherBlendName.Text.Length)
      erpDetail.SetError(txtOtherBlendName, msg & vbCrLf & m_dataUtil.lastError)
      Return False
    Else
      erpDetail.SetError(txtOtherBlendName, "")
      Return True
    End If
  End Function

  Private Function validateFPD_ApplicationType() As Boolean
    Const msg As String = "An Product Type must be selected"
    ' Fails when nothing is selected or when the selected value turns into an empty string.
    If Me.cboFPDApplicationType.SelectedIndex = -1 Or Me.cboFPDApplicationType.SelectedValue & "" = "" Then
      erpDetail.SetError(cboFPDApplicationType, msg)
      Return False
    Else
      erpDetail.SetError(cboFPDApplicationType, "")
      Return True
    End If
  End Function
#End Region

End Class
