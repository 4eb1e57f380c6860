' Lets the user rearrange the display order of a list of paddocks and write that order back. On
' load, rows from the Paddock passed to the constructor fill a grid, and each data row keeps its
' PaddockID in UserData. Up and Down swap the selected row's OrderID with its neighbour's and
' re-sort, and Clear renumbers every row. Nothing is stored until OK, which saves each row's
' OrderID through a freshly loaded Paddock.
Imports SoilMate.Data

Public Class frmDetailPaddockOrder
	Inherits System.Windows.Forms.Form

	'Private members - Form Variables
	Private m_Paddock As Paddock = Nothing

	''' <summary>
	''' Rows carrying this value sort to the bottom, and the move methods replace it with
	''' largestOrderID() + 1 before swapping so it never spreads to a neighbour.
	''' </summary>
	Private Const m_DefaultOrderID As Int32 = Int32.MaxValue   'constant represents the default OrderID attached to rows in the grid.

	Sub New(ByVal Paddock As Paddock)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call.
		Me.Icon = g_iconPaddock

		'Initialise the form's member data
		m_Paddock = Paddock

	End Sub

	Private Sub frmDetailPaddockOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		displayDetail()
	End Sub

	Private Sub displayDetail()
		Dim dtPaddocks As DataTable = m_Paddock.getListRows(Nothing)
		Dim I As Integer
		Dim drPaddock As DataRow

		If dtPaddocks Is Nothing Then
			MsgBox("Error loading Farm Paddocks - " & m_Paddock.LastError, MsgBoxStyle.Critical)
		Else
			' One extra row for the header at index 0, so data rows run from 1 to Rows.Count - 1.
			Me.flex_Paddocks.Rows.Count = dtPaddocks.Rows.Count + 1
			I = 0
			For Each drPaddock In dtPaddocks.Rows
				I += 1
				Me.flex_Paddocks.Item(I, "Paddock") = drPaddock("PaddockName")
				Me.flex_Paddocks.Item(I, "OrderID") = drPaddock("OrderID")
				' saveDetail reads this PaddockID back to reload each paddock.
				Me.flex_Paddocks.Rows(I).UserData = drPaddock("PaddockID")
			Next
		End If

		Me.flex_Paddocks.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

	End Sub

	Private Sub saveDetail()
		'perform the update of the Paddock table.
		For Each R As C1.Win.C1FlexGrid.Row In Me.flex_Paddocks.Rows
			' Index 0 is the header row.
			If R.Index > 0 Then
				Dim P As New Paddock
				' Each paddock is reloaded by ID in edit mode so that only OrderID changes before
				' updateDetail.
				P.loadDetail(EditModes.Edit, CInt(R.UserData))
				P.OrderID = R.Item("OrderID")
				P.updateDetail(Nothing)
			End If
		Next

	End Sub

	Private Sub btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Up.Click
		moveSelectedItemUp()
	End Sub

	Private Sub btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Down.Click
		moveSelectedItemDown()
	End Sub

	Private Sub moveSelectedItemUp()
		'move the selected paddock's order up in the grid and then sort accordingly.
		Dim lBottomRow As Int32

		' Row 1 is the top data row, so it and the header cannot move up; only the bottom row of a
		' multi-row selection moves.
		If Me.flex_Paddocks.Selection.BottomRow <= 1 Then Exit Sub

		lBottomRow = Me.flex_Paddocks.Selection.BottomRow

		Dim firstOrderID As Int32 = CType(Me.flex_Paddocks.Rows(lBottomRow).Item("OrderID"), Integer)
		Dim secondOrderID As Int32 = CType(Me.flex_Paddocks.Rows(lBottomRow - 1).Item("OrderID"), Integer)

		' Example: selected row holds Int32.MaxValue, the row above holds 4 and the largest is 7,
		' so firstOrderID becomes 8; after the swap the selected row gets 4 and the row above gets
		' 8.
		If firstOrderID = m_DefaultOrderID Then firstOrderID = largestOrderID() + 1

		Dim Temp As Int32 = firstOrderID
		firstOrderID = secondOrderID
		secondOrderID = Temp

		Me.flex_Paddocks.Rows(lBottomRow).Item("OrderID") = firstOrderID
		Me.flex_Paddocks.Rows(lBottomRow - 1).Item("OrderID") = secondOrderID

		Me.flex_Paddocks.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
	End Sub

	Private Sub moveSelectedItemDown()
		'move the selected paddock's order down in the grid and then sort accordingly.
		Dim lBottomRow As Int32

		' The last data row is Rows.Count - 1, so it cannot move down.
		If Me.flex_Paddocks.Selection.BottomRow >= Me.flex_Paddocks.Rows.Count - 1 Then Exit Sub

		lBottomRow = Me.flex_Paddocks.Selection.BottomRow

		Dim firstOrderID As Int32 = CType(Me.flex_Paddocks.Rows(lBottomRow).Item("OrderID"), Integer)
		Dim secondOrderID As Int32 = CType(Me.flex_Paddocks.Rows(lBottomRow + 1).Item("OrderID"), Integer)

		If firstOrderID = m_DefaultOrderID Then firstOrderID = largestOrderID() + 1

		Dim Temp As Int32 = firstOrderID
		firstOrderID = secondOrderID
		secondOrderID = Temp

		Me.flex_Paddocks.Rows(lBottomRow).Item("OrderID") = firstOrderID
		Me.flex_Paddocks.Rows(lBottomRow + 1).Item("OrderID") = secondOrderID

		Me.flex_Paddocks.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

	End Sub

	Private Sub resetOrder()
		'sets all the OrderID values to their current row index.

		Me.flex_Paddocks.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 1)

		' Sorting on column 1 first means the new numbers follow that column's order, not the old
		' OrderIDs.
		For Each R As C1.Win.C1FlexGrid.Row In Me.flex_Paddocks.Rows
			If R.Index > 0 Then R.Item("OrderID") = R.Index
		Next

		Me.flex_Paddocks.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

	End Sub

	'Retrieves the largest OrderID within the grid
	Private Function largestOrderID() As Int32
		Dim Result As Int32 = Int32.MinValue
		Dim currentID As Int32
		For Each R As C1.Win.C1FlexGrid.Row In Me.flex_Paddocks.Rows
			currentID = CType(R.Item("OrderID"), Integer)
			' Skips the header and rows still holding the default marker.
			If R.Index > 0 And currentID > Result And currentID <> m_DefaultOrderID Then Result = CType(R.Item("OrderID"), Integer)
		Next

		' With no assigned OrderIDs this returns 0, so the first row moved gets 1.
		If Result = Int32.MinValue Then Result = 0

		Return Result
	End Function

	Private Sub btn_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Clear.Click
		resetOrder()
	End Sub

	Private Sub btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok.Click
		saveDetail()
	End Sub

End Class
