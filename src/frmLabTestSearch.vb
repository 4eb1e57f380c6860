Imports SoilMate.Data

''' <summary>
''' Lists the lab tests, optionally only the matched or the unmatched ones. A lab test is matched
''' when a pre-logged sample refers to it.
''' </summary>
Public Class frmLabTestSearch

    ''' <summary>
    ''' One data context serves the whole form, and every reload of the list queries through it.
    ''' </summary>
    Private _smDB As Linq.SoilMate_LinqDataContext = New Linq.SoilMate_LinqDataContext(g_connectionString)
    Private _mLTFilter As Integer? = Nothing

    ''' <summary>
    ''' Set this before the form loads: 1 shows matched lab tests, 2 unmatched ones, Nothing all.
    ''' </summary>
    Public Property LTFilter() As Integer?
        Get
            Return Me._mLTFilter
        End Get
        Set(ByVal value As Integer?)
            Me._mLTFilter = value
        End Set
    End Property

    Private Sub frmLabTestSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SoilMate
        Call loadLabTestList()
    End Sub

    Sub loadLabTestList()
        ' Only prelogged rows that have a LabTestID count. Each id appears once, and the list is
        ' loaded into memory so the Contains checks below don't go back to the database.
        Dim matchedIDs = (From y In _smDB.LabTestPreloggeds Where y.LabTestID.HasValue Select y.LabTestID.Value).Distinct.ToList

        ' Tests come back newest sample date first. The filters below only remove rows, so that
        ' order is kept.
        Dim qTests = (From x In _smDB.LabTests Order By x.SampleDate Descending Select x).ToList

        Select Case Me._mLTFilter
            Case 1
                qTests = (From x In qTests Where matchedIDs.Contains(x.LabTestID) Select x).ToList
                lblFilterText.Text = "Showing MATCHED lab tests."
            Case 2
                qTests = (From x In qTests Where Not matchedIDs.Contains(x.LabTestID) Select x).ToList
                lblFilterText.Text = "Showing UNMATCHED lab tests."
            ' Any filter value other than 1 or 2, such as 3, shows every test and resets the
            ' filter to Nothing.
            Case Else
                Me._mLTFilter = Nothing
                lblFilterText.Text = ""
        End Select

        Me.Cursor = Cursors.WaitCursor
        grdLabTests.Rows.Clear()
        For Each t In qTests
            ' The status column is worked out from matchedIDs whatever the filter, so with filter
            ' 1 every row reads "Matched".
            Dim i As Integer = grdLabTests.Rows.Add(t.Barcode, t.ReportRef, t.SampleBagRef, Format(t.SampleDate, "dd-MMM-yyyy"), If(matchedIDs.Contains(t.LabTestID), "Matched", "Unmatched"))
            ' The row's Tag keeps the LabTestID, which the double-click handler reads back.
            grdLabTests.Rows(i).Tag = t.LabTestID
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub grdLabTests_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLabTests.CellDoubleClick
        ' A negative row index means the column header was clicked, so nothing opens.
        If e.RowIndex < 0 Then Exit Sub
        Dim labTest As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
        Dim frm As Form = labTest.formDetail(EditModes.Edit, CLng(grdLabTests.Rows(e.RowIndex).Tag))
        ' When no detail form is returned, the LabTest's LastError is shown instead.
        If frm Is Nothing Then
            MsgBox("Error loading Lab Test details - " & labTest.LastError)
            Exit Sub
        End If
        ' The list is reloaded only after OK, so a cancelled edit leaves the rows as they were.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Call loadLabTestList()
        End If
        frm.Dispose()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call loadLabTestList()
    End Sub

    ''' <summary>
    ''' The workflow window is reloaded before this one closes.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        g_frmWorkFlow.reloadData()
        Me.Close()
    End Sub

End Class
