''' <summary>
''' Wizard form that moves checked paddocks from one farm to another farm of the same organisation.
''' The constructor finds the source farm and its organisation from either a farm node or a paddock
''' node. Load fills the paddock checklist, and when the form was opened from a paddock it skips to
''' the second page. The farm buttons set m_newFarmID, either by picking a farm other than the
''' current one or by adding a new farm. Finish does nothing until that value is set, then calls
''' movePaddocks for the checked items.
''' </summary>
Public Class frmWizardSplitPaddock

	Enum Source
		Paddock
		Farm
	End Enum

	Private m_nodeID As Integer = 0
	Private m_organisationID As Integer = 0
	''' <summary>
	''' Stays Nothing until a destination farm is picked or added; Finish and movePaddocks both
	''' check it.
	''' </summary>
	Private m_newFarmID As Nullable(Of Integer)
	Private m_farmID As Integer = 0
	Private m_paddockID As Nullable(Of Integer)

	Public Sub New(ByVal formSource As Source, ByVal NodeID As Integer)

		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
		Icon = g_iconMove

		' Either way m_farmID is known before the farm lookup below, and that lookup supplies the
		' organisation that scopes the farm picker and the new-farm form.
		Select Case formSource
			Case Source.Farm
				m_farmID = NodeID

				m_paddockID = Nothing

			Case Source.Paddock
				Dim paddock As New Data.Paddock
				paddock.loadDetail(Data.EditModes.Edit, NodeID)
				m_paddockID = NodeID

				m_farmID = CInt(paddock.FarmID)

		End Select

		Dim farm As New Data.Farm
		farm.loadDetail(Data.EditModes.Edit, m_farmID)
		m_organisationID = farm.OrganisationID

	End Sub

	Private Sub frmWizardSplitPaddock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim farm As New Data.Farm(Data.Farm.KeyCols.OrganisationID, m_farmID)
		farm.loadDetail(Data.EditModes.Edit, m_farmID)
		displayDetail()

		m_newFarmID = Nothing
		text_Farm.Text = farm.FarmName

		' displayDetail has already checked that paddock, so the checklist page can be skipped.
		If m_paddockID.HasValue = True Then
			wizard_Main.SelectedPage = WizardPage2
		End If

	End Sub

	Private Sub displayDetail()

		Dim Paddock As New Data.Paddock(Data.Paddock.KeyCols.FarmID, CLng(m_farmID))
		Dim data_PaddockTable As DataTable = Paddock.getListRows(Nothing)
		If data_PaddockTable Is Nothing Then
			MsgBox("Error loading Farm Paddocks - " & Paddock.LastError, MsgBoxStyle.Critical)
			Exit Sub
		End If

		Dim i As Integer = 0
		For Each dataRow_Paddock As DataRow In data_PaddockTable.Rows

			i = i + 1
			Dim item As New ListViewItem(CStr(dataRow_Paddock("PaddockName")))
			item.Tag = dataRow_Paddock("PaddockID")

			If m_paddockID.HasValue = True Then
				' Tag holds the row's PaddockID, so only the source paddock starts checked; opened
				' from paddock 7, only the item tagged 7 is ticked.
				item.Checked = (m_paddockID.Value = item.Tag)
			Else
				item.Checked = False
			End If

			list_Paddock.Items.Add(item)
		Next


	End Sub

	''' <summary>
	''' Keeps showing the picker until an ID different from originalID is chosen. Cancel in the
	''' picker or in the warning returns Cancel, and a failed reload returns Abort. Otherwise
	''' explorer is left loaded with the chosen record.
	''' </summary>
	Private Function selectList(ByVal explorer As Data.Explorer, ByVal originalID As Object) As DialogResult

		selectList = DialogResult.Cancel
		Dim selectionForm As New frmListSelection(explorer, originalID, Nothing, False)
		Dim form_Combo As frmListSelection = selectionForm
		While (form_Combo.ID = originalID)

			selectList = form_Combo.ShowDialog()
			If selectList <> DialogResult.OK Then
				Return selectList
			End If

			If form_Combo.ID = originalID Then
				If MessageBox.Show("You have selected the current Farm." & vbNewLine & "Please select a different Farm.", _
				"Please Select a Different Farm", _
				MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
					Return Windows.Forms.DialogResult.Cancel
				End If
			End If
		End While

		If explorer.loadDetail(Data.EditModes.Edit, form_Combo.ID) = False Then
			MsgBox("Error loading return ID (" & form_Combo.ID & ") for " & explorer.NodeName & " - " & explorer.LastError)
			selectList = DialogResult.Abort
		End If
		form_Combo.Dispose()
		form_Combo = Nothing

	End Function

	Private Sub cmdFarmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarmSelect.Click

		Dim farm As New Data.Farm(Data.Farm.KeyCols.OrganisationID, m_organisationID)
		Dim originalFarmID As Object = Nothing
		If m_farmID > 0 Then
			originalFarmID = m_farmID
		End If

		' selectList loads the chosen farm into this object, so its ID and FarmName are read
		' afterwards.
		If selectList(farm, originalFarmID) = DialogResult.OK Then
			m_newFarmID = farm.ID
			text_Farm.Text = farm.FarmName
		End If

	End Sub

	Private Sub cmdFarmAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarmAdd.Click
		Dim farm As New Data.Farm(Data.Farm.KeyCols.OrganisationID, m_organisationID)
		Dim result As DialogResult = DialogResult.Cancel

		Dim form_Combo As Form = farm.formDetail(Data.EditModes.Add, 0)
		With form_Combo

			If .ShowDialog() = DialogResult.OK Then
				' The ID and name come from the same farm object that created the add form.
				m_newFarmID = farm.ID
				text_Farm.Text = farm.FarmName
			End If

			.Dispose()
			form_Combo = Nothing
		End With

	End Sub

	Private Sub wizard_Main_NextButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.NextButtonClick
		Select Case wizard_Main.SelectedPageIndex
			Case 0
				' Only the first page is checked: cancelling the event keeps the wizard there
				' until a paddock is ticked.
				If list_Paddock.CheckedItems.Count() < 1 Then
					error_MovePaddock.SetIconAlignment(list_Paddock, ErrorIconAlignment.TopRight)
					error_MovePaddock.SetError(list_Paddock, "No Paddocks Checked")
					e.Cancel = True
					Exit Select
				Else
					error_MovePaddock.SetError(list_Paddock, "")
				End If

		End Select
	End Sub

	Private Sub wizard_Main_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick

		' Returning without setting DialogResult keeps the form open.
		If Not (m_newFarmID.HasValue) Then
			error_MovePaddock.SetError(text_Farm, "No Farm Selected")
			Exit Sub
		Else
			error_MovePaddock.SetError(text_Farm, "")
		End If

		Cursor.Current = Cursors.WaitCursor
		movePaddocks()

		DialogResult = DialogResult.OK
		Cursor.Current = Cursors.Default

	End Sub


	Private Sub movePaddocks()

		If Not (m_newFarmID.HasValue) Then Exit Sub
		' Each paddock is reloaded by its Tag ID and moved separately, so a failure is reported
		' and the loop goes on with the rest.
		For Each item As ListViewItem In list_Paddock.CheckedItems
			Dim paddock As New Data.Paddock
			paddock.loadDetail(Data.EditModes.Edit, CInt(item.Tag))

			If paddock.movePaddock(m_newFarmID.Value) = False Then
				MsgBox("Failed in moving Paddock to different Farm." & vbNewLine & paddock.LastError)
			End If
		Next

	End Sub

End Class
