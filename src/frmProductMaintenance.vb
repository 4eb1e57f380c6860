''' <summary>
''' Lets the user edit supplier, cost and cost unit for one of two product sets in a flex grid bound
''' to LINQ to SQL query results. On load the drop-down is filled, its first set is selected and the
''' grid is bound. Changing the set, filtering or clearing the filter binds the grid again. Saving
''' walks every grid row, finds each entity by the hidden ID column, writes the edited values back
''' through the one shared data context and closes the form. Supplier cells hold text like "Name
''' (ID-n)", which getSupplierCombo builds and getSupplierID parses, so both must keep that format.
''' </summary>
Public Class frmProductMaintenance
    ''' <summary>
    ''' One context for the form's lifetime, so entities queried here are tracked and btnSave_Click
    ''' can save edits made to them.
    ''' </summary>
    Dim _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)

#Region "Form Handle Events"
    Private Sub frmProductMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        loadControlData()
        setDefaultControlValues()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Only Close asks for confirmation; Save closes without asking.
        If (MsgBox("Proceed to close this window?  Unsaved changes will be lost.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Products") = MsgBoxResult.Yes) Then Me.Close()
    End Sub

    Private Sub cboProductList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProductList.SelectedIndexChanged
        populateProductGrid()
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' An empty search box does nothing here; lnkClear is the way to drop the filter.
        If txtSearch.Text <> "" Then
            populateProductGrid()
        End If
    End Sub

    Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
        txtSearch.Text = ""
        populateProductGrid()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim myCustomBlendID As Integer = 0
        For myRowCount As Integer = cfgProducts.Rows.Fixed To (cfgProducts.Rows.Count - 1)
            Dim myRow As C1.Win.C1FlexGrid.Row = cfgProducts.Rows(myRowCount)
            ' The ID is a FPDBlendID or an OtherBlendID. The drop-down's current index decides
            ' which table it is looked up in, so the selection must match what the grid was bound
            ' from.
            myCustomBlendID = myRow.Item("ID")

            If cboProductList.SelectedIndex = 0 Then
                Dim myFound As Linq.FPD_Blend = (From x As Linq.FPD_Blend In _smDB.FPD_Blends Where x.FPDBlendID = myCustomBlendID Select x).FirstOrDefault
                If myFound IsNot Nothing Then
                    With myFound
                        ' Empty supplier text gives Nothing from getSupplierID, which clears the
                        ' supplier link.
                        .FPDSupplierID = getSupplierID(myRow.Item("Supplier"))
                        .Cost = myRow.Item("Cost")
                        .CostUnit = myRow.Item("Unit")
                    End With
                    ' Changes are submitted row by row, so rows before one that fails stay saved.
                    _smDB.SubmitChanges()
                End If
            Else
                Dim myFound As Linq.OtherBlend = (From x As Linq.OtherBlend In _smDB.OtherBlends Where x.OtherBlendID = myCustomBlendID Select x).FirstOrDefault
                If myFound IsNot Nothing Then
                    With myFound
                        .FPDSupplierID = getSupplierID(myRow.Item("Supplier"))
                        .Cost = myRow.Item("Cost")
                        .CostUnit = myRow.Item("Unit")
                    End With
                    _smDB.SubmitChanges()
                End If
            End If
        Next
        Me.Close()
    End Sub
#End Region

    Private Sub loadControlData()

        With cboProductList
            .Items.Clear()
            ' The order matters: index 0 and 1 are tested in populateProductGrid and
            ' btnSave_Click.
            .Items.Add("Default products")
            .Items.Add("Custom/Own products")
        End With

    End Sub

    Private Sub setDefaultControlValues()
        ' Changing the index also raises SelectedIndexChanged, whose handler calls
        ' populateProductGrid as well.
        cboProductList.SelectedIndex = 0
        populateProductGrid()
    End Sub

    Private Sub populateProductGrid()

        Select Case cboProductList.SelectedIndex
            Case 0
                Try
                    ' Only the current user's primary enterprise is shown. Type comes from the
                    ' blend's first application type entry. Supplier is blank when there is no
                    ' supplier.
                    Dim myDataSource = From x As Linq.FPD_Blend _
                                   In _smDB.FPD_Blends _
                                   Where x.EnterpriseID = g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID _
                                   Order By x.BlendName _
                                   Select New With { _
                                                    .ProductName = x.BlendName, _
                                                    .Type = x.FPD_BlendApplicationTypes.First.FPD_ApplicationType.ApplicationTypeName, _
                                                    .Supplier = IIf(x.FPD_Supplier IsNot Nothing, x.FPD_Supplier.SupplierName & " (ID-" & CType(x.FPD_Supplier.FPDSupplierID, String) & ")", ""), _
                                                    .Cost = x.Cost, .Unit = x.CostUnit, .ID = x.FPDBlendID}
                    'if filter is set, apply
                    If txtSearch.Text <> "" Then
                        ' The name filter is composed onto the query before binding, so only
                        ' matching rows are fetched.
                        myDataSource = From x In myDataSource _
                                       Where x.ProductName.Contains(txtSearch.Text) _
                                       Select x
                    End If

                    ' When nothing matches, the grid is bound to the empty result so no rows from
                    ' the previous data source stay in it.
                    If myDataSource IsNot Nothing Then
                        cfgProducts.DataSource = myDataSource
                    End If
                Catch ex As Exception
                    ' Load errors for default products are reported here; the custom branch has no
                    ' handler of its own.
                    MsgBox("The product list could not be loaded: " & ex.Message, MsgBoxStyle.Exclamation, "Products")
                End Try
            Case 1
                ' Custom products are not limited by enterprise, and their supplier text is built
                ' without a null check.
                Dim tmpDataSource = From x As Linq.OtherBlend _
                                   In _smDB.OtherBlends Order By x.OtherBlendName _
                                    Select New With { _
                                                     .ProductName = x.OtherBlendName, _
                                                     .Type = x.FPD_ApplicationType.ApplicationTypeName, _
                                                     .Supplier = x.FPD_Supplier.SupplierName & " (ID-" & CType(x.FPD_Supplier.FPDSupplierID, String) & ")", _
                                                     .Cost = x.Cost, .Unit = x.CostUnit, .ID = x.OtherBlendID}
                'if filter is set, apply
                If txtSearch.Text <> "" Then
                    tmpDataSource = From x In tmpDataSource _
                                   Where x.ProductName.Contains(txtSearch.Text) _
                                   Select x
                End If

                If tmpDataSource IsNot Nothing Then
                    cfgProducts.DataSource = tmpDataSource
                End If


        End Select

        ' Columns are addressed by position after each bind. Column 0 is the fixed column, then
        ' the anonymous type's member order follows: 1 name, 2 type, 3 supplier, 4 cost, 5 unit, 6
        ' ID (hidden).
        cfgProducts.Cols(0).AllowEditing = False
        cfgProducts.Cols(1).AllowEditing = False
        cfgProducts.Cols(1).Width = 230
        cfgProducts.Cols(2).AllowEditing = False
        cfgProducts.Cols(2).Width = 50
        cfgProducts.Cols(3).Width = 230
        ' The list is rebuilt from the current suppliers on every bind.
        cfgProducts.Cols(3).ComboList = getSupplierCombo()
        cfgProducts.Cols(4).Width = 60
        cfgProducts.Cols(5).Width = 60
        cfgProducts.Cols(6).Visible = False

    End Sub

    ''' <summary>
    ''' Builds a pipe-separated combo list; for suppliers A (ID 1) and B (ID 2) it returns "A
    ''' (ID-1)|B (ID-2)".
    ''' </summary>
    Private Function getSupplierCombo() As String
        Dim myReturnString As String = ""

        Dim myDataSource = (From x As Linq.FPD_Supplier In _smDB.FPD_Suppliers Order By x.SupplierName _
                                Select New With {x.FPDSupplierID, x.SupplierName}).ToList

        For Each myItem In myDataSource
            If myReturnString <> "" Then
                myReturnString &= "|" & myItem.SupplierName & " (ID-" & myItem.FPDSupplierID.ToString & ")"
            Else
                myReturnString = myItem.SupplierName & " (ID-" & myItem.FPDSupplierID.ToString & ")"
            End If
        Next

        Return myReturnString
    End Function

    Private Function getSupplierID(ByVal myName As String) As Integer?
        Dim myReturnID As Integer? = Nothing
        Dim myFirstIDIndex As Integer = 0
        Dim myLastIDIndex As Integer = 0
        If myName <> "" Then
            ' Take "Acme (ID-12)": LastIndexOf gives 5, plus 4 gives 9, and the last index is 11,
            ' so Substring(9, 2) is "12". Using the last match lets a name that itself contains
            ' "(ID-" still parse. The text must end with ")" right after the digits.
            myFirstIDIndex = myName.LastIndexOf("(ID-") + 4
            myLastIDIndex = myName.Length - 1
            myReturnID = CInt(myName.Substring(myFirstIDIndex, myLastIDIndex - myFirstIDIndex))
        End If
        Return myReturnID
    End Function

End Class
