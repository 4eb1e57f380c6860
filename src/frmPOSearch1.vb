' Lists purchase orders in a FlexGrid, newest first, with each row's fill status, and lets the
' user narrow the list by search text or by a numeric status filter. Load, search, clear and
' refresh all funnel into loadPOList, which rebuilds the grid from the stored procedure using the
' shared _mSearch and _mPOFilter fields. Clicking a PO number opens a purchase order form as an
' MDI child that holds a reference back to this list.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Excel

Public Class frmPOSearch1

    ''' <summary>
    ''' One data context is created with the form and reused by every reload.
    ''' </summary>
    Private _smDB As Linq.SoilMate_LinqDataContext = New Linq.SoilMate_LinqDataContext(g_connectionString)
    Private _mPO As Data.PurchaseOrder = New Data.PurchaseOrder
    ''' <summary>
    ''' Null means no status filter; loadPOList recognises the values 1 to 4.
    ''' </summary>
    Private _mPOFilter As Integer? = Nothing
    ''' <summary>
    ''' Passed unchanged to the stored procedure; it is empty until a search is run.
    ''' </summary>
    Private _mSearch As String = ""

    ''' <summary>
    ''' Read in the Load handler, so it must be set before the form is shown to lock the search
    ''' controls and filter the first load.
    ''' </summary>
    Public Property POFilter() As Integer?
        Get
            Return Me._mPOFilter
        End Get
        Set(ByVal value As Integer?)
            Me._mPOFilter = value
        End Set
    End Property

    Private Enum POFilterType
        All = 1
        Filled = 2
        Unfilled = 3
    End Enum

    Private Enum POGridCol
        ''' <summary>
        ''' Grid column index tested by the click and hover handlers.
        ''' </summary>
        PONo = 1
    End Enum

#Region "Form Processing"

    Private Sub frmPOSearch1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me._mPOFilter.HasValue Then
            Call setFilterButtons(True)
        Else
            Call setFilterButtons(False)
        End If

        Call loadPOList()

        If g_currentUserLimitedAccess Then

        End If
    End Sub

    Sub loadPOList()

        Dim strStatus As String = ""

        ' Drops all data rows so no rows from a longer previous result remain.
        Me.grid_PO.Rows.Count = Me.grid_PO.Rows.Fixed

        Dim listPO = _smDB.SP_PO_List_Status(Me._mSearch)

        Dim qPO = (From q In listPO Select q).ToList

        Dim qOrder = (From q In qPO Order By q.poDate Descending Select q).ToList

        If Me._mPOFilter.HasValue Then

            ' Any value outside 1 to 4 matches no case, so the list stays unfiltered, strStatus
            ' stays empty and each row's status is computed.
            Select Case Me._mPOFilter
                Case 1
                    qOrder = (From q In qOrder Where q.FillQty = q.OrderQty Select q).ToList

                    strStatus = "Filled"
                    lblFilterText.Text = "Showing FILLED orders."
                Case 4
                    qOrder = (From q In qOrder Where q.FillQty > q.OrderQty Select q).ToList

                    strStatus = "Overfilled"
                    lblFilterText.Text = "Showing OVERFILLED orders."

                Case 2
                    ' Orders with no fill at all are left to case 3.
                    qOrder = (From q In qOrder Where q.FillQty < q.OrderQty And q.FillQty > 0 Select q).ToList

                    strStatus = "Partially Filled"
                    lblFilterText.Text = "Showing PARTIALLY FILLED orders."

                Case 3
                    qOrder = (From q In qOrder Where q.FillQty = 0 Select q).ToList

                    strStatus = "Unfilled"
                    lblFilterText.Text = "Showing UNFILLED orders."
            End Select
        Else
            Me._mPOFilter = Nothing
            strStatus = ""
            lblFilterText.Text = ""
        End If

        ' The grid was cut back above, so it grows to one row per order; for example 10 orders
        ' need 11 rows, the fixed row plus ten.
        If Me.grid_PO.Rows.Count <= qOrder.Count Then
            Me.grid_PO.Rows.Count = qOrder.Count + 1
        End If
        Dim i As Integer = Me.grid_PO.Rows.Fixed
        Dim row As Row

        Dim adatetime = Date.MinValue

        Me.Cursor = Cursors.WaitCursor
        For Each p In qOrder
            adatetime = Nothing
            ' poDate is treated as UTC and shown in local time; for example 23:30 UTC becomes
            ' 09:30 the next day at UTC+10.
            adatetime = DateTime.SpecifyKind(p.poDate.Value, DateTimeKind.Utc)
            adatetime = adatetime.ToLocalTime
            row = Me.grid_PO.Rows(i)

            row("poNo") = p.PurchaseOrderNo
            row("poDate") = Format(adatetime, "dd-MMM-yyyy")
            row("laboratory") = p.LabName
            ' Under a filter every row shares one label, so the per-row calculation is skipped.
            If strStatus <> "" Then
                row("Status") = strStatus
            Else
                row("Status") = getPOStatusDesc(p.FillQty, p.OrderQty.Value)
            End If

            i += 1
        Next
        Me.Cursor = Cursors.Default


    End Sub

#End Region

#Region "Form Controls"
    Private Function getPOStatusDesc(ByVal pFillQty As Integer, ByVal pOrderQty As Integer) As String
        getPOStatusDesc = "Unknown"

        ' The checks run in order, so fill 0 against order 0 gives "Filled", because equality is
        ' tested before zero, and a negative fill gives "Unknown".
        If pFillQty > pOrderQty Then
            getPOStatusDesc = "Overfill"
        ElseIf pFillQty < pOrderQty And pFillQty > 0 Then
            getPOStatusDesc = "Partially Filled"
        ElseIf pFillQty = pOrderQty Then
            getPOStatusDesc = "Filled"
        ElseIf pFillQty = 0 Then
            getPOStatusDesc = "Unfilled"
        End If
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Empty text is ignored. A search locks the text box until it is cleared and keeps any
        ' status filter.
        If txtSearch.Text <> "" Then
            Call setFilterButtons(True)
            Me._mSearch = txtSearch.Text
            Call loadPOList()
        End If
    End Sub

    Private Sub btnSearchClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchClear.Click
        Call setFilterButtons(False)
        txtSearch.Text = ""
        Me._mSearch = ""
        ' Clearing also removes the status filter, so the reload shows every order.
        Me._mPOFilter = Nothing

        Call loadPOList()
    End Sub

    Private Sub setFilterButtons(ByVal pIsFiltered As Boolean)

        If pIsFiltered Then
            btnSearch.Enabled = False
            btnSearchClear.Enabled = True
            txtSearch.Enabled = False
        Else
            btnSearch.Enabled = True
            btnSearchClear.Enabled = False
            txtSearch.Enabled = True
        End If

    End Sub

    Private Sub grid_PO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_PO.Click

        Dim thatRow As Integer = Me.grid_PO.MouseRow
        Dim thatCol As Integer = Me.grid_PO.MouseCol

        ' MouseRow is 0 on the header row and -1 outside the rows, so only data rows open a form.
        If thatRow <= 0 Then
            Exit Sub
        End If

        If thatCol = POGridCol.PONo Then
            Dim row As Row = grid_PO.Rows(thatRow)

            ' The form is opened with the PO number from the clicked row.
            Dim frmPO As frmPurchaseOrder = New frmPurchaseOrder(CStr(row("poNO")))
            frmPO.MdiParent = g_frmMainRibbon
            frmPO.frmPOList = Me
            frmPO.Show()
        End If
    End Sub

    Private Sub grid_PO_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grid_PO.MouseMove
        Dim thatRow As Integer = Me.grid_PO.MouseRow
        Dim thatCol As Integer = Me.grid_PO.MouseCol

        Dim IsDataCell As Boolean = False
        If thatRow > 0 Then
            Dim row As Row = grid_PO.Rows(thatRow)
            ' Rows with an empty PO number get the default cursor.
            If row("poNo") <> "" Then
                IsDataCell = True
            End If
        End If

        If thatCol = POGridCol.PONo And IsDataCell Then
            grid_PO.Cursor = Cursors.Hand
        Else
            grid_PO.Cursor = Cursors.Default

        End If
    End Sub


    Private Sub btnAddPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPO.Click
        ' The form is opened with an empty string for the PO number.
        Dim frmPO As frmPurchaseOrder = New frmPurchaseOrder("")
        frmPO.frmPOList = Me
        frmPO.MdiParent = g_frmMainRibbon
        frmPO.Show()
    End Sub

#End Region

#Region "ToolBox Bar Processing"

    Private Sub biClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles biClose.Click
        ' The workflow form reloads its data before this list closes.
        g_frmWorkFlow.reloadData()
        Me.Close()
    End Sub


#End Region

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' The reload keeps the current search text and status filter.
        Call loadPOList()
    End Sub
End Class
