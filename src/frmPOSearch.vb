''' <summary>
''' Lists purchase orders from the preloaded lab tests in grid_PO, marks each one Filled or
''' Unfilled, and fills a summary grid with counts for each status. Load builds both grids. The
''' clear and filter buttons rebuild only the order list, reading the shared fields _mSearch and
''' _mPOFilter. A non-empty search clears the status filter, then matches order numbers without
''' regard to case.
''' </summary>
Public Class frmPOSearch
    Dim _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
    Dim _mPO As New Data.PurchaseOrder
    ''' <summary>
    ''' Nothing means no status filter. Other values match POFilterType. loadPOList resets it to
    ''' Nothing whenever a search text is set.
    ''' </summary>
    Dim _mPOFilter As Integer? = Nothing
    Dim _mSearch As String = ""
    Private Enum POFilterType
        All = 1
        Filled = 2
        Unfilled = 3
    End Enum
    Public Property POFilter As Integer?
        Get
            Return _mPOFilter
        End Get
        Set(ByVal value As Integer?)
            _mPOFilter = value
        End Set
    End Property

    Private Sub frmPOSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            loadPOList()
            listSummary()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        _mPOFilter = Nothing
        txtSearch.Text = ""
        _mSearch = ""
        loadPOList()
    End Sub
#Region "List Summary"

    Private Sub listSummary()
        ' Writes only to rows 0 to 2, so gridPOStat must already have at least three rows.
        gridPOStat.Rows(0).Item("propLabel") = "Filled"
        gridPOStat.Rows(1).Item("propLabel") = "Unfilled"
        gridPOStat.Rows(2).Item("propLabel") = "Total"

        ' Rows are distinct by order number and lab, so an order used by two labs is counted
        ' twice.
        Dim poFullList = From x In _smDB.LabTestPreloggeds Select x.PurchaseOrderNo, x.LabID Distinct
        Dim filledCount = 0
        Dim unfilledCount = 0
        Dim po As New Data.PurchaseOrder
        For Each item In poFullList
            If po.isFilled(item.PurchaseOrderNo) Then
                filledCount += 1
            Else
                unfilledCount += 1
            End If
        Next
        gridPOStat.Rows(0).Item("propCount") = filledCount
        gridPOStat.Rows(1).Item("propCount") = unfilledCount
        gridPOStat.Rows(2).Item("propCount") = poFullList.Count()

    End Sub

#End Region

#Region "Loading POs"

    Private Sub loadPOList()
        Dim selectedType = ""
        Dim list = (From x In _smDB.LabTestPreloggeds _
        Group By x.PurchaseOrderNo, x.TestType.Ref_Lab.LabName, x.LabID Into Group _
        Order By PurchaseOrderNo Select PurchaseOrderNo, PODate = Group.Min(Function(p) p.DateCreated).ToLocalTime, LabName, LabID Distinct).ToList
        ' With search "ab", an order numbered "PO-AB12" is kept, and it is kept whatever its
        ' status.
        If _mSearch <> "" Then _mPOFilter = Nothing : list = (From x In list Where x.PurchaseOrderNo.ToLower.Contains(_mSearch.ToLower) Select x).ToList
        grid_PO.Rows.Count = list.Count + 1
        Dim gridIndex As Integer = grid_PO.Rows.Fixed
        For Each item In list
            If _mPO.isFilled(item.PurchaseOrderNo) Then
                selectedType = "Filled"
            Else : selectedType = "Unfilled"
            End If
            ' And binds tighter than Or, so this reads as: no filter, or All, or Filled with a
            ' filled order, or Unfilled with an unfilled order.
            If _mPOFilter Is Nothing Or _mPOFilter = POFilterType.All Or _mPOFilter = POFilterType.Filled And selectedType.ToLower = "filled" Or
                _mPOFilter = POFilterType.Unfilled And selectedType.ToLower = "unfilled" Then
                Dim row As C1.Win.C1FlexGrid.Row = grid_PO.Rows(gridIndex)
                row("poNo") = item.PurchaseOrderNo
                row("poDate") = Format(item.PODate, "dd-MMM-yyyy")
                row("laboratory") = item.LabName
                row("Status") = selectedType
                gridIndex += 1
            End If
        Next
        grid_PO.Rows.Count = gridIndex
    End Sub

#End Region


    Private Sub btnXFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXFilter.Click
        _mSearch = txtSearch.Text
        loadPOList()

    End Sub
End Class
