''' <summary>
''' Lists supplier records from the LINQ data context in a grid, optionally narrowed by a name
''' search, and writes the grid back to the database on save. Loading the form, the filter button
''' and the clear link all rebuild the grid through PopulateSupplierGrid, which stores each record's
''' key in an "ID" column. SaveSupplierGrid later reads that column to decide between inserting a
''' new supplier and updating an existing one. Both methods share one data context held for the
''' form's lifetime. Closing with either button asks for confirmation first.
''' </summary>
Public Class frmProductSupplier

    ''' <summary>
    ''' One context serves every query and every submit made by this form.
    ''' </summary>
    Dim _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)

    Private Sub frmProductSupplier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call PopulateSupplierGrid()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Saving happens only on Yes, and the form then closes, so the grid is not reloaded after
        ' a save.
        Dim _result As MsgBoxResult = MsgBox("Proceed to save changes to the suppliers' list?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Suppliers")

        If _result = MsgBoxResult.Yes Then
            Call SaveSupplierGrid()

            Me.Close()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Dim _result As MsgBoxResult = MsgBox("Proceed to close this window? Unsaved changes will be lost.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Suppliers")

        If _result = MsgBoxResult.Yes Then
            Me.Close()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        Call PopulateSupplierGrid()

    End Sub

    Private Sub lnkClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkClear.Click
        ' An empty search box makes PopulateSupplierGrid skip the name filter and show every
        ' supplier.
        txtSearch.Text = ""
        Call PopulateSupplierGrid()

    End Sub

    Private Sub PopulateSupplierGrid()
        Dim _row As Integer
        With Me.cfgSupplier
            .Clear()

            ' Captions start at column 1, and the ID column written below gets no caption here.
            .Cols(1).Caption = "Name"
            .Cols(2).Caption = "Address"
            .Cols(3).Caption = "State"
            .Cols(4).Caption = "City"
            .Cols(5).Caption = "Postcode"
            .Cols(6).Caption = "Telephone"
            .Cols(7).Caption = "Fax"
            .Cols(8).Caption = "Email"
            .Cols(9).Caption = "Website"
            .Cols(10).Caption = "ContactPerson"
        End With

        ' The query is built here but not run yet; it sorts by supplier name and renames the key
        ' to ID.
        Dim _lst = (From x In _smDB.FPD_Suppliers _
                   Order By x.SupplierName _
                   Select Name = x.SupplierName, x.Address, x.State, x.City, x.Postcode, _
                          x.Telephone, x.Fax, x.Email, x.Website, x.ContactPerson, _
                          ID = x.FPDSupplierID)

        If txtSearch.Text <> "" Then

            ' The filter is added to the query, so it already applies when the rows are counted;
            ' Contains matches any part of the name, for example "gro" matches "Agro Supplies".
            _lst = From x In _lst _
                   Where x.Name.Contains(txtSearch.Text) _
                   Select x
        End If

        With Me.cfgSupplier

            ' Fixed rows plus one per supplier plus one spare: 1 fixed row and 3 suppliers give 5
            ' rows. The spare row has no ID, so anything typed into it is saved as a new supplier.
            ' Count runs the query, and the loop below runs it again.
            .Rows.Count = .Rows.Fixed + _lst.Count + 1

            _row = 0
            _row = .Rows.Fixed

            For Each _item In _lst

                With .Rows(_row)
                    .Item("Name") = _item.Name
                    .Item("Address") = _item.Address
                    .Item("State") = _item.State
                    .Item("City") = _item.City
                    .Item("Postcode") = _item.Postcode
                    .Item("Telephone") = _item.Telephone
                    .Item("Fax") = _item.Fax
                    .Item("Email") = _item.Email
                    .Item("Website") = _item.Website
                    .Item("ContactPerson") = _item.ContactPerson
                    ' SaveSupplierGrid uses this key to find the record again.
                    .Item("ID") = _item.ID

                End With

                _row = _row + 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Each row is submitted on its own, so a failure part way through leaves the earlier rows
    ''' already saved.
    ''' </summary>
    Private Sub SaveSupplierGrid()

        With Me.cfgSupplier

            For i As Integer = .Rows.Fixed To .Rows.Count - 1
                Dim _row = .Rows(i)

                ' A blank or zero ID marks a row added in the grid, including the spare row.
                Dim _id As Integer? = CType(_row.Item("ID"), Integer?)

                If _id Is Nothing OrElse _id = 0 Then
                    ' New rows with an empty name are skipped, so an untouched spare row adds
                    ' nothing.
                    If _row.Item("Name") <> "" Then

                        Dim _supplier As New Linq.FPD_Supplier
                        With _supplier
                            .SupplierName = _row.Item("Name")
                            .Address = _row.Item("Address")
                            .State = _row.Item("State")
                            .City = _row.Item("City")
                            .Postcode = _row.Item("Postcode")
                            .Telephone = _row.Item("Telephone")
                            .Fax = _row.Item("Fax")
                            .Email = _row.Item("Email")
                            .Website = _row.Item("Website")
                            .ContactPerson = _row.Item("ContactPerson")

                        End With

                        _smDB.FPD_Suppliers.InsertOnSubmit(_supplier)
                        _smDB.SubmitChanges()


                    End If
                Else
                    ' Existing rows are fetched again by key; if the record is gone, that row's
                    ' edits are dropped without notice.
                    Dim _supplier = (From x In _smDB.FPD_Suppliers _
                                     Where x.FPDSupplierID = _id _
                                     Select x).FirstOrDefault

                    If Not _supplier Is Nothing Then

                        With _supplier
                            .SupplierName = _row.Item("Name")
                            .Address = _row.Item("Address")
                            .State = _row.Item("State")
                            .City = _row.Item("City")
                            .Postcode = _row.Item("Postcode")
                            .Telephone = _row.Item("Telephone")
                            .Fax = _row.Item("Fax")
                            .Email = _row.Item("Email")
                            .Website = _row.Item("Website")
                            .ContactPerson = _row.Item("ContactPerson")

                        End With

                        _smDB.SubmitChanges()

                    End If

                End If
            Next
        End With

    End Sub


End Class
