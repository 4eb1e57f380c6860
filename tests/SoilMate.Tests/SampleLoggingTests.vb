Imports SoilMate.Data

''' <summary>The Sample Logging list of a paddock (Lab Test Processing): its Add, Edit and Delete.</summary>
<Collection("Session")>
Public Class SampleLoggingTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>S1 (test type 1) picked in the product search of a row's search button.</summary>
    Private Shared Sub PickS1(ByVal window As frmPurchaseOrder, ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer)
        Dim pick As New Timer With {.Interval = 200}
        AddHandler pick.Tick, Sub()
                                  Dim search As Form = Application.OpenForms.OfType(Of frmSearch)().FirstOrDefault()
                                  If search Is Nothing OrElse Not search.Visible Then Return
                                  pick.Stop()
                                  CType(search.Controls.Find("cboSearch", True)(0), C1.Win.C1List.C1Combo).SelectedValue = 1
                                  CType(search.Controls.Find("btnXSaveBarcode", True)(0), DevComponents.DotNetBar.ButtonX).PerformClick()
                              End Sub
        Try
            pick.Start()
            CallMember(window, "grid_Samples_CellButtonClick", grid, New C1.Win.C1FlexGrid.RowColEventArgs(row, grid.Cols("product").Index))
        Finally
            pick.Dispose()
        End Try
    End Sub

    ' Add opens a new order, Edit opens the logged sample's own order with its sample, Delete removes the sample with its GPS point.
    <Fact>
    Public Sub SampleLoggingAddEditDelete()
        Dim po As String = "SL" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Logged").ID, "Logged paddock")
        ' A sample as the order window saves it, with an extra GPS point from its options.
        Dim order As New SoilMate.Data.PurchaseOrder
        order.PONo = po
        order.LabID = 1
        Dim item As New SoilMate.Data.PurchaseOrder.PurchaseOrderItem
        item.BarCode = po & "A"
        item.TestTypeID = 1
        item.PaddockSectionID = S.NewSection(paddock.ID).ID
        item.SampleDate = New Date(2025, 3, 4)
        item.AdditionalGPS = New List(Of SoilMate.Data.PurchaseOrder.GPSPoint) From {New SoilMate.Data.PurchaseOrder.GPSPoint With {.Latitude = -31.9, .Longitude = 115.8}}
        order.AddItem(item)
        order.SaveOrder()
        Dim id As Integer = CInt(S.Rows("SELECT LabTestPreloggedID FROM LabTestPrelogged WHERE Barcode = '" & po & "A'").Rows(0)(0))

        Dim list As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID)
        Using added As frmPurchaseOrder = CType(list.formDetail(EditModes.Add, 0), frmPurchaseOrder)
            Assert.Equal("", added.PurchaseOrderNo)
        End Using

        Using edited As frmPurchaseOrder = CType(list.formDetail(EditModes.Edit, id), frmPurchaseOrder)
            Assert.Equal(po, edited.PurchaseOrderNo)
            edited.Show()
            Application.DoEvents()
            AssertNoUiErrors()
            Assert.Equal("PO " & po, edited.Text)
            Dim grid As Object = edited.Controls.Find("grid_Samples", True)(0)
            Assert.Equal(po & "A", CStr(grid.Item(1, 3)))
        End Using

        Assert.True(list.deleteDetail(New List(Of Integer) From {id}), list.LastError)
        Assert.Equal(0, S.Rows("SELECT * FROM LabTestPrelogged WHERE LabTestPreloggedID = " & id).Rows.Count)
        Assert.Equal(0, S.Rows("SELECT * FROM LabTestGP WHERE LabTestPreloggedID = " & id).Rows.Count)
    End Sub

    ' A deeper sample saved with its parent's barcode keeps the link, also when the order lists it
    ' before its parent, and the reopened order window shows that parent on its row again.
    <Fact>
    Public Sub DeepSampleKeepsItsParent()
        Dim po As String = "DP" & Environment.TickCount Mod 1000000
        Dim section As Integer = S.NewSection(S.NewPaddock(S.NewFarm("Deep").ID, "Deep paddock").ID).ID
        Dim order As New SoilMate.Data.PurchaseOrder With {.PONo = po, .LabID = 1}
        order.AddItem(New SoilMate.Data.PurchaseOrder.PurchaseOrderItem With {.BarCode = po & "B", .ParentBarcode = po & "A", .TestTypeID = 1, .PaddockSectionID = section, .SampleDate = New Date(2025, 3, 4), .DepthFrom = 10, .DepthTo = 30})
        order.AddItem(New SoilMate.Data.PurchaseOrder.PurchaseOrderItem With {.BarCode = po & "A", .TestTypeID = 1, .PaddockSectionID = section, .SampleDate = New Date(2025, 3, 4), .DepthFrom = 0, .DepthTo = 10})
        order.SaveOrder()
        Dim rows As DataTable = S.Rows("SELECT LabTestPreloggedID, ParentLabTestPreloggedID FROM LabTestPrelogged WHERE PurchaseOrderNo = '" & po & "' ORDER BY Barcode")
        Assert.Equal(rows.Rows(0)(0), rows.Rows(1)(1))

        Using window As New frmPurchaseOrder(po)
            window.Show()
            Application.DoEvents()
            AssertNoUiErrors()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grid_Samples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            Dim deep As Integer = Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Single(Function(r) CStr(grid(r, "barcode")) = po & "B")
            Assert.Equal(po & "A", CStr(grid(deep, "parentBarcode")))
        End Using
    End Sub

    ' A sample ordered for an evaluation of the grain N model whose Options were never opened
    ' is saved with its evaluation.
    <Fact>
    Public Sub SampleForGrainNEvaluationWithoutOptionsIsSaved()
        Dim po As String = "GN" & Environment.TickCount Mod 1000000
        Dim section As Integer = S.NewSection(S.NewPaddock(S.NewFarm("Grain N").ID, "Grain N paddock").ID).ID
        Dim order As New SoilMate.Data.PurchaseOrder With {.PONo = po, .LabID = 1}
        order.AddItem(New SoilMate.Data.PurchaseOrder.PurchaseOrderItem With {.BarCode = po & "A", .TestTypeID = 1, .PaddockSectionID = section, .SampleDate = New Date(2025, 3, 4), .EvaluationID = 1, .EvalModel = Recommendation.EvalModels.SoilMate_NPlanNGrain})
        order.SaveOrder()
        Assert.Equal(1, CInt(S.Rows("SELECT EvaluationID FROM LabTestPrelogged WHERE PurchaseOrderNo = '" & po & "'").Rows(0)(0)))
    End Sub

    ' The options of an ordered soil sample with an evaluation but no depth yet open without a warning.
    <Fact>
    Public Sub OptionsOfSampleWithoutDepthOpen()
        Dim po As String = "ND" & Environment.TickCount Mod 1000000
        Dim order As New SoilMate.Data.PurchaseOrder With {.PONo = po, .LabID = 1}
        Dim item As New SoilMate.Data.PurchaseOrder.PurchaseOrderItem With {.BarCode = po & "A", .TestTypeID = 1, .PaddockSectionID = S.NewSection(S.NewPaddock(S.NewFarm("No depth").ID, "No depth paddock").ID).ID, .SampleDate = New Date(2025, 3, 4), .EvaluationID = 1}
        order.AddItem(item)
        SyncLock DialogWatchdog.Closed
            DialogWatchdog.Closed.Clear()
        End SyncLock
        Using window As New frmPurchaseOrderDetail(item, order)
            window.Show()
            Application.DoEvents()
            AssertNoUiErrors()
        End Using
        Assert.DoesNotContain(DialogWatchdog.Closed, Function(text) text.Contains("Could not load PO item details"))
    End Sub

    ' In an order opened for a paddock, the first row (prefilled with the paddock) whose product is
    ' picked with the grid's search button and which has no depths is saved on the paddock's section,
    ' and the saved order loads back into the window.
    <Fact>
    Public Sub RowWithProductFromSearchIsSavedOnItsPaddock()
        Dim po As String = "PS" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Search " & po).ID, "Search paddock")
        Using window As New frmPurchaseOrder("")
            window.PaddockID = paddock.ID
            window.Show()
            Application.DoEvents()
            window.Controls.Find("txtPurchaseOrderNo", True)(0).Text = po
            CType(window.Controls.Find("cboLaboratory", True)(0), ComboBox).SelectedValue = 1
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grid_Samples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            grid(1, "barcode") = po & "A"
            CallMember(window, "grid_Samples_AfterEdit", grid, New C1.Win.C1FlexGrid.RowColEventArgs(1, grid.Cols("barcode").Index))
            Dim yes As EventHandler = DatabaseJobTests.AnswerYes()
            Try
                PickS1(window, grid, 1)
                CallMember(window, "saveOrder")
            Finally
                RemoveHandler Application.Idle, yes
            End Try
            AssertNoUiErrors()
            Assert.Equal(paddock.ID, CInt(S.Rows("SELECT mz.PaddockID FROM LabTestPrelogged p INNER JOIN PaddockSection ps ON ps.PaddockSectionID = p.PaddockSectionID INNER JOIN ManagementZone mz ON mz.ManagementZoneID = ps.ManagementZoneID WHERE p.Barcode = '" & po & "A'").Rows(0)(0)))
            ' The reloaded order shows the sample with its record.
            Assert.NotNull(grid(1, "labtestpreloggedid"))
        End Using
    End Sub

    ' A soil row typed under a soil row (its barcode typed into the grid's new row, which copies the
    ' product and starts at the row above's Depth To) is saved with the row above, both on the paddock's section,
    ' and stays editable once the order is loaded back.
    <Fact>
    Public Sub SoilRowTypedUnderSoilRowIsSaved()
        Dim po As String = "SR" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Rows " & po).ID, "Rows paddock")
        Using window As New frmPurchaseOrder("")
            window.PaddockID = paddock.ID
            window.Show()
            Application.DoEvents()
            window.Controls.Find("txtPurchaseOrderNo", True)(0).Text = po
            CType(window.Controls.Find("cboLaboratory", True)(0), ComboBox).SelectedValue = 1
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grid_Samples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            Dim typeCell As Action(Of Integer, String, String) = Sub(row, col, text)
                                                                     grid.StartEditing(row, grid.Cols(col).Index)
                                                                     grid.Editor.Text = text
                                                                     grid.FinishEditing()
                                                                 End Sub
            typeCell(1, "barcode", po & "A")
            Dim yes As EventHandler = DatabaseJobTests.AnswerYes()
            Try
                PickS1(window, grid, 1)
                typeCell(1, "depthFrom", "0")
                typeCell(1, "depthTo", "10")
                typeCell(2, "barcode", po & "B")
                typeCell(2, "depthTo", "30")
                CallMember(window, "saveOrder")
                ' The save loads the order back; the lower row edited and saved again changes its own record.
                typeCell(2, "depthTo", "40")
                CallMember(window, "saveOrder")
            Finally
                RemoveHandler Application.Idle, yes
            End Try
            AssertNoUiErrors()
            Dim db As New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString")))
            Assert.Equal({po & "A 0-10", po & "B 10-40"}, db.LabTestPreloggeds.Where(Function(p) p.PurchaseOrderNo = po AndAlso p.PaddockSection.ManagementZone.PaddockID = paddock.ID).AsEnumerable().Select(Function(p) p.Barcode & " " & CInt(p.SampleDepthFrom) & "-" & CInt(p.SampleDepthTo)).OrderBy(Function(b) b).ToArray())
        End Using
    End Sub

    ' A sample detached from its lab test and attached again stays in its paddock's Lab Tests
    ' Matched list (attaching moves its section onto the lab test).
    <Fact>
    Public Sub DetachedSampleAttachedAgainStaysInItsPaddockList()
        Dim barcode As String = "AT" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Attach").ID, "Attach paddock")
        Dim sample As LabTestPrelogged = S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(paddock.ID).ID)
        S.ImportLabTest(sample, "3=6.1")
        ' The lab test is picked in its selection list, as a user picks it.
        Dim pick As New Timer With {.Interval = 200}
        AddHandler pick.Tick, Sub()
                                  Dim list As Form = Application.OpenForms.OfType(Of frmListSelection)().FirstOrDefault()
                                  If list Is Nothing OrElse Not list.Visible Then Return
                                  pick.Stop()
                                  Dim view As ListView = CType(list.Controls.Find("list_Explorer", True)(0), ListView)
                                  view.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = barcode).Selected = True
                                  CType(list.Controls.Find("button_OK", True)(0), Button).PerformClick()
                              End Sub
        Dim yes As EventHandler = DatabaseJobTests.AnswerYes()
        Try
            LabTest.LabTestPreloggedUtil.DetachLabTest(sample.ID)
            pick.Start()
            LabTest.LabTestPreloggedUtil.AttachLabTest(sample.ID, Nothing)
        Finally
            RemoveHandler Application.Idle, yes
            pick.Dispose()
        End Try
        AssertNoUiErrors()
        Dim matched As DataTable = New LabTestPrelogged(LabTestPrelogged.ListModes.Matched, LabTestPrelogged.KeyCols.PaddockID, paddock.ID).getListRows()
        Assert.Equal(barcode, CStr(matched.Rows.Cast(Of DataRow)().Single()("Barcode")))
    End Sub

    ''' <summary>
    ''' An order saved through the order window with one row per section (barcodes po + A, B, ...), its rows made one
    ''' batch of the given Sample Logging window type, as rows synchronised from elsewhere are. Returns the batch ID.
    ''' </summary>
    Private Function LoggedBatch(ByVal po As String, ByVal preLogTypeID As Integer, ParamArray sections() As Integer) As Integer
        Dim order As New SoilMate.Data.PurchaseOrder With {.PONo = po, .LabID = 1}
        For i As Integer = 0 To sections.Length - 1
            order.AddItem(New SoilMate.Data.PurchaseOrder.PurchaseOrderItem With {.BarCode = po & ChrW(65 + i), .TestTypeID = 1, .PaddockSectionID = sections(i), .SampleDate = New Date(2025, 3, 4), .DepthFrom = 0, .DepthTo = 10})
        Next
        order.SaveOrder()
        Dim db As New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString")))
        Dim rows As List(Of Linq.LabTestPrelogged) = db.LabTestPreloggeds.Where(Function(p) p.PurchaseOrderNo = po).ToList()
        Dim batch As Integer = rows.Min(Function(p) p.LabTestPreloggedID)
        rows.ForEach(Sub(p)
                         p.PreLogTypeID = preLogTypeID
                         p.LabTestPreloggedIDBatch = batch
                     End Sub)
        db.SubmitChanges()
        Return batch
    End Function

    ''' <summary>Runs a window's handler that opens Sample Detail modally, and fills the dialog with fill once it shows.</summary>
    Private Shared Sub WithSampleDetail(ByVal window As Form, ByVal handler As String, ByVal fill As Action(Of frmDetailSample), ParamArray args() As Object)
        Dim wait As New Timer With {.Interval = 200}
        AddHandler wait.Tick, Sub()
                                  Dim dialog As frmDetailSample = Application.OpenForms.OfType(Of frmDetailSample)().FirstOrDefault()
                                  If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                  wait.Stop()
                                  fill(dialog)
                              End Sub
        Try
            wait.Start()
            CallMember(window, handler, args)
        Finally
            wait.Dispose()
        End Try
    End Sub

    ''' <summary>Sample Detail of Add Sample: the paddock picked with Select, barcode, S1, Summer 2025, depths 0-20; Save Changes.</summary>
    Private Shared Function NewSample(ByVal paddock As Paddock, ByVal barcode As String) As Action(Of frmDetailSample)
        Return Sub(dialog)
                   CallMember(dialog, "populateFarmPaddock", paddock, CLng(paddock.ID))
                   dialog.Controls.Find("text_Barcode", True)(0).Text = barcode
                   CType(dialog.Controls.Find("combo_Product", True)(0), ComboBox).SelectedValue = 1
                   CType(dialog.Controls.Find("combo_growingYear", True)(0), ComboBox).SelectedItem = 2025
                   CType(dialog.Controls.Find("combo_growingSeason", True)(0), ComboBox).SelectedValue = 1
                   dialog.Controls.Find("text_DepthFrom", True)(0).Text = "0"
                   dialog.Controls.Find("text_DepthTo", True)(0).Text = "20"
                   CallMember(dialog, "btnItemSave_Click", Nothing, EventArgs.Empty)
               End Sub
    End Function

    ''' <summary>Sample Detail of a row's "...": Depth To changed; Save Changes.</summary>
    Private Shared Function ChangedDepthTo(ByVal depthTo As String) As Action(Of frmDetailSample)
        Return Sub(dialog)
                   dialog.Controls.Find("text_DepthTo", True)(0).Text = depthTo
                   CallMember(dialog, "btnItemSave_Click", Nothing, EventArgs.Empty)
               End Sub
    End Function

    ' In the Sample Logging window of a batch over several farms (type 3), a sample added with Add Sample
    ' on a paddock of another farm is saved into the batch on that paddock's section.
    <Fact>
    Public Sub SampleAddedToMultiFarmBatchIsSaved()
        Dim po As String = "MF" & Environment.TickCount Mod 1000000
        Dim sectionA As Integer = S.NewSection(S.NewPaddock(S.NewFarm("Farm A " & po).ID, "Paddock A").ID).ID
        Dim paddockB As Paddock = S.NewPaddock(S.NewFarm("Farm B " & po).ID, "Paddock B")
        Dim sectionB As Integer = S.NewSection(paddockB.ID).ID
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm, sectionA, sectionB)

        Dim list As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddockB.ID)
        Using window As frmDetailLabTestPrelogged3 = CType(list.formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged3)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddockB, po & "C"), Nothing, EventArgs.Empty)
            CallMember(window, "ebgButtonSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Dim added As DataRow = S.Rows("SELECT PreLogTypeID, LabTestPreloggedIDBatch, PaddockSectionID, SampleDepthFrom, SampleDepthTo FROM LabTestPrelogged WHERE Barcode = '" & po & "C'").Rows(0)
        Assert.Equal({3, batch, sectionB, 0, 20}, added.ItemArray.Select(Function(v) CInt(v)).ToArray())
    End Sub

    ' In the same window, Add Sample opens Sample Detail on a batch of the laboratory listed first (Export
    ' Laboratory), as on a batch of any other.
    <Fact>
    Public Sub AddSampleOpensOnBatchOfFirstListedLaboratory()
        Dim po As String = "FL" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("First lab " & po).ID, "First lab paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm, S.NewSection(paddock.ID).ID)
        Dim db As New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString")))
        db.LabTestPreloggeds.Where(Function(p) p.PurchaseOrderNo = po).ToList().ForEach(Sub(p) p.LabID = 9)
        db.SubmitChanges()

        Dim opened As Boolean = False
        Using window As frmDetailLabTestPrelogged3 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged3)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", Sub(dialog)
                                                              opened = True
                                                              dialog.Close()
                                                          End Sub, Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Assert.True(opened)
    End Sub

    ' In the same window, a sample added and then opened with its row's "..." before the first save (its
    ' Depth To changed in Sample Detail) is still saved as a row of the window's type with a batch.
    <Fact>
    Public Sub SampleOpenedBeforeSaveInMultiFarmBatchIsSaved()
        Dim po As String = "MO" & Environment.TickCount Mod 1000000
        Dim paddockB As Paddock = S.NewPaddock(S.NewFarm("Farm B " & po).ID, "Paddock B")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm, S.NewSection(S.NewPaddock(S.NewFarm("Farm A " & po).ID, "Paddock A").ID).ID, S.NewSection(paddockB.ID).ID)

        Using window As frmDetailLabTestPrelogged3 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddockB.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged3)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddockB, po & "C"), Nothing, EventArgs.Empty)
            WithSampleDetail(window, "grdSamples_CellButtonClick", ChangedDepthTo("30"), Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(3, 1))
            CallMember(window, "ebgButtonSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Dim added As DataRow = S.Rows("SELECT PreLogTypeID, LabTestPreloggedIDBatch, SampleDepthTo FROM LabTestPrelogged WHERE Barcode = '" & po & "C'").Rows(0)
        Assert.Equal("3", added("PreLogTypeID").ToString())
        Assert.False(IsDBNull(added("LabTestPreloggedIDBatch")))
        Assert.Equal(30, CInt(added("SampleDepthTo")))
    End Sub

    ' Save Changes in a sample's Sample Detail with a mistyped Depth To ("3O") keeps the dialog open with the
    ' entries, and the corrected depth is then saved (the dialog closed as cancelled and the edits were lost).
    <Fact>
    Public Sub MistypedDepthKeepsSampleDetailOpen()
        Dim po As String = "MD" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Mistyped " & po).ID, "Mistyped paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm, S.NewSection(paddock.ID).ID)
        Dim kept As String = Nothing
        Using window As frmDetailLabTestPrelogged3 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged3)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "grdSamples_CellButtonClick", Sub(dialog)
                                                                       Dim closing As Boolean = False
                                                                       AddHandler dialog.FormClosing, Sub() closing = True
                                                                       ChangedDepthTo("3O")(dialog)
                                                                       If closing Then Return
                                                                       kept = dialog.Controls.Find("text_DepthTo", True)(0).Text
                                                                       ChangedDepthTo("30")(dialog)
                                                                   End Sub, Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(1, 1))
            CallMember(window, "ebgButtonSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Assert.Equal("3O", kept)
        Assert.Equal(30, CInt(S.Rows("SELECT SampleDepthTo FROM LabTestPrelogged WHERE Barcode = '" & po & "A'").Rows(0)(0)))
    End Sub

    ' In the same window, a batch holding a plant sample (no depths) beside its soil sample still saves a sample
    ' added with Add Sample: only soil rows need depths.
    <Fact>
    Public Sub PlantSampleWithoutDepthsDoesNotBlockMultiFarmSave()
        Dim po As String = "MP" & Environment.TickCount Mod 1000000
        Dim paddockB As Paddock = S.NewPaddock(S.NewFarm("Farm B " & po).ID, "Paddock B")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm, S.NewSection(S.NewPaddock(S.NewFarm("Farm A " & po).ID, "Paddock A").ID).ID, S.NewSection(paddockB.ID).ID)
        Dim db As New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString")))
        Dim plant As Linq.LabTestPrelogged = db.LabTestPreloggeds.Single(Function(p) p.Barcode = po & "B")
        plant.TestTypeID = 2
        plant.SampleDepthFrom = Nothing
        plant.SampleDepthTo = Nothing
        db.SubmitChanges()

        Using window As frmDetailLabTestPrelogged3 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddockB.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged3)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddockB, po & "C"), Nothing, EventArgs.Empty)
            CallMember(window, "ebgButtonSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Assert.Equal(1, S.Rows("SELECT * FROM LabTestPrelogged WHERE Barcode = '" & po & "C'").Rows.Count)
    End Sub

    ' In the same window, the barcode of the second of two new samples retyped in the grid before the save (its
    ' row then matches no sample) does not save the first new sample twice.
    <Fact>
    Public Sub RetypedBarcodeOfNewSampleDoesNotSaveRowAboveTwice()
        Dim po As String = "RB" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Retyped " & po).ID, "Retyped paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm, S.NewSection(paddock.ID).ID)

        Using window As frmDetailLabTestPrelogged3 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged3)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddock, po & "B"), Nothing, EventArgs.Empty)
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddock, po & "C"), Nothing, EventArgs.Empty)
            CType(window.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)(3, "barcode") = po & "X"
            CallMember(window, "ebgButtonSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Assert.Equal(1, S.Rows("SELECT * FROM LabTestPrelogged WHERE Barcode = '" & po & "B'").Rows.Count)
    End Sub

    ' In the Sample Logging window of a single-depth batch (type 1), a sample added with Add Sample without an
    ' evaluation (Sample Detail's 0, as for a user who never picked one) is saved without one, and the order opens again.
    <Fact>
    Public Sub SampleAddedWithoutEvaluationKeepsOrderOpenable()
        Dim po As String = "NE" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("No eval " & po).ID, "No eval paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiPaddock, S.NewSection(paddock.ID).ID)

        Dim list As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID)
        Using window As frmDetailLabTestPrelogged1 = CType(list.formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged1)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", Sub(dialog)
                                                              dialog.EvaluationID = 0
                                                              NewSample(paddock, po & "B")(dialog)
                                                          End Sub, Nothing, EventArgs.Empty)
            CallMember(window, "btnSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Assert.Equal(DBNull.Value, S.Rows("SELECT EvaluationID FROM LabTestPrelogged WHERE Barcode = '" & po & "B'").Rows(0)(0))
        Dim added As Integer = CInt(S.Rows("SELECT LabTestPreloggedID FROM LabTestPrelogged WHERE Barcode = '" & po & "B'").Rows(0)(0))
        Using reopened As frmDetailLabTestPrelogged1 = CType(list.formDetail(EditModes.Edit, added), frmDetailLabTestPrelogged1)
            Assert.True(reopened IsNot Nothing, list.LastError)
            reopened.Show()
            Application.DoEvents()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(reopened.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal({po & "A", po & "B"}, Enumerable.Range(1, grid.Rows.Count - 1).Select(Function(r) CStr(grid(r, "barcode"))).ToArray())
        End Using
    End Sub

    ' In the single-depth Sample Logging window (type 1), a sample added with Add Sample and opened again with
    ' its "..." before the save is saved with type 1, the window's batch (the window's util being the new row's, the
    ' batch's own first row, saved first, gives it) and the depth set in that "...".
    <Fact>
    Public Sub SampleOpenedBeforeSaveInSingleDepthBatchIsSaved()
        Dim po As String = "SD" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Single " & po).ID, "Single paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiPaddock, S.NewSection(paddock.ID).ID)

        Dim list As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID)
        Using window As frmDetailLabTestPrelogged1 = CType(list.formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged1)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddock, po & "B"), Nothing, EventArgs.Empty)
            WithSampleDetail(window, "grdSamples_CellButtonClick", ChangedDepthTo("40"), Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(2, 1))
            CallMember(window, "btnSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Dim added As Linq.LabTestPrelogged = New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString"))).LabTestPreloggeds.Single(Function(p) p.Barcode = po & "B")
        Assert.Equal(New Integer?() {1, batch, 40}, {added.PreLogTypeID, added.LabTestPreloggedIDBatch, CType(added.SampleDepthTo, Integer?)})
    End Sub

    ' In the same window, the barcode of the second of two new samples retyped in the grid before the save does
    ' not save the first new sample twice.
    <Fact>
    Public Sub RetypedBarcodeInSingleDepthBatchDoesNotSaveRowAboveTwice()
        Dim po As String = "RS" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Retyped " & po).ID, "Retyped paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiPaddock, S.NewSection(paddock.ID).ID)

        Using window As frmDetailLabTestPrelogged1 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged1)
            window.Show()
            Application.DoEvents()
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddock, po & "B"), Nothing, EventArgs.Empty)
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddock, po & "C"), Nothing, EventArgs.Empty)
            CType(window.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)(3, "barcode") = po & "X"
            CallMember(window, "btnSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Assert.Equal(1, S.Rows("SELECT * FROM LabTestPrelogged WHERE Barcode = '" & po & "B'").Rows.Count)
    End Sub

    ' In the single-depth Sample Logging window, Select of the farm cancelled in the farm picker keeps the rows'
    ' paddocks and leaves Select open for another try.
    <Fact>
    Public Sub FarmPickerCancelledKeepsPaddocks()
        Dim po As String = "FC" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Cancel " & po).ID, "Cancel paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiPaddock, S.NewSection(paddock.ID).ID)

        Using window As frmDetailLabTestPrelogged1 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged1)
            window.Show()
            Application.DoEvents()
            Dim cancel As New Timer With {.Interval = 200}
            AddHandler cancel.Tick, Sub()
                                        Dim picker As Form = Application.OpenForms.OfType(Of frmTreeSelection)().FirstOrDefault()
                                        If picker Is Nothing OrElse Not picker.Visible Then Return
                                        cancel.Stop()
                                        CType(picker.Controls.Find("button_Cancel", True)(0), Button).PerformClick()
                                    End Sub
            Try
                cancel.Start()
                CallMember(window, "button_FarmPaddockSelect_Click", Nothing, EventArgs.Empty)
            Finally
                cancel.Dispose()
            End Try
            AssertNoUiErrors()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal("Cancel paddock", CStr(grid(1, "paddock")))
            Assert.True(window.Controls.Find("button_FarmPaddockSelect", True)(0).Enabled)
        End Using
    End Sub

    ' In the single-depth Sample Logging window, the samples' product list offers the products of the laboratory
    ' picked after a new order number freed the choice (Export Laboratory: S9 only, not Soil and Plant Laboratory's S1,
    ' P1, PT1).
    <Fact>
    Public Sub ProductListHoldsThePickedLaboratorysProducts()
        Dim po As String = "PL" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Products " & po).ID, "Products paddock")
        Dim batch As Integer = LoggedBatch(po, LabTestPrelogged.PreLogAddMode.SingleDepthMultiPaddock, S.NewSection(paddock.ID).ID)

        Using window As frmDetailLabTestPrelogged1 = CType(New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, paddock.ID).formDetail(EditModes.Edit, batch), frmDetailLabTestPrelogged1)
            window.Show()
            Application.DoEvents()
            window.Controls.Find("txtPurchaseOrderNo", True)(0).Text = po & "N"
            CType(window.Controls.Find("cboLaboratory", True)(0), ComboBox).SelectedValue = 9
            AssertNoUiErrors()
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdSamples", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal("S9", grid.Cols("product").ComboList)
        End Using
    End Sub

    ' An order row's grain evaluation parameters (frmEvaluationParameter2, as the order detail opens
    ' them) save with in-crop N off and the optional low and high protein, harvest index and uptake
    ' efficiency left blank.
    <Fact>
    Public Sub GrainParametersSaveWithOptionalBoxesBlank()
        Dim item As New SoilMate.Data.PurchaseOrder.PurchaseOrderItem With {.EvaluationID = 1, .EvalModel = Recommendation.EvalModels.SoilMate_NPlanNGrain}
        item.GrainData = New GrainNData With {.PlantingDate = New Date(2025, 4, 1), .HarvestDate = New Date(2025, 11, 1), .TargetYield = 2.5D, .TargetProtein = 11, .LocationID = 1, .LocationSoilID = 210, .InCropN = False}
        Using parameters As New frmEvaluationParameter2(Recommendation.EvalModels.SoilMate_NPlanNGrain, 1, item)
            parameters.Show()
            Application.DoEvents()
            For Each box In {"text_GrainTargetProteinLow", "text_GrainTargetProteinHigh", "text_HarvestIndex", "text_UptakeEfficiency"}
                parameters.Controls.Find(box, True)(0).Text = ""
            Next
            parameters.Controls.Find("text_GrainTargetYield", True)(0).Text = "3"
            CallMember(parameters, "btnSave_Click", parameters, EventArgs.Empty)
            AssertNoUiErrors()
            Assert.Equal(3D, parameters.POItem.GrainData.TargetYield)
            Assert.Null(parameters.POItem.GrainData.HarvestIndexAvg)
        End Using
    End Sub

    ' A reopened order gives its rows' cotton inputs their own high target yield.
    <Fact>
    Public Sub ReopenedOrderKeepsCottonHighTargetYield()
        Dim po As String = "CN" & Environment.TickCount Mod 1000000
        S.NewLoggedSample(po, po & "A", S.NewSection(S.NewPaddock(S.NewFarm("Cotton N").ID, "Cotton N paddock").ID).ID)
        Call New DataUtil().ExecuteNonQuery("UPDATE LabTestPrelogged SET TargetYieldHigh = 12, TargetProteinHigh = 3 WHERE PurchaseOrderNo = '" & po & "'", Nothing)
        Assert.Equal(12D, New SoilMate.Data.PurchaseOrder(po).POItemCollection(0).CottonData.TargetYieldHigh.Value)
    End Sub

    ' In the single-depth Sample Logging window of a new batch (Sample Orders' New, type 1), a sample whose barcode
    ' is already in the database is saved into a batch: the first saved sample's own ID.
    <Fact>
    Public Sub NewBatchSampleWithKnownBarcodeGetsABatch()
        Dim po As String = "NK" & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm("Known " & po)
        Dim paddock As Paddock = S.NewPaddock(farm.ID, "Known paddock")
        S.NewLoggedSample(po, po & "A", S.NewSection(paddock.ID).ID)

        Dim list As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged) With {.AddMode = LabTestPrelogged.PreLogAddMode.SingleDepthMultiPaddock}
        Using window As frmDetailLabTestPrelogged1 = CType(list.formDetail(EditModes.Add, 0), frmDetailLabTestPrelogged1)
            window.Show()
            Application.DoEvents()
            CallMember(window, "populateFarmPaddock", farm, CLng(farm.ID))
            window.Controls.Find("text_Description", True)(0).Text = "Known"
            window.Controls.Find("txtPurchaseOrderNo", True)(0).Text = po & "N"
            CType(window.Controls.Find("cboLaboratory", True)(0), ComboBox).SelectedValue = 1
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddock, po & "A"), Nothing, EventArgs.Empty)
            CallMember(window, "btnSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Dim saved As Linq.LabTestPrelogged = New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString"))).LabTestPreloggeds.Where(Function(p) p.Barcode = po & "A").OrderBy(Function(p) p.LabTestPreloggedID).ToList().Last()
        Assert.Equal(CType(saved.LabTestPreloggedID, Integer?), saved.LabTestPreloggedIDBatch)
    End Sub

    ' The same in the Sample Logging window of a new batch over several farms (Sample Orders' New, type 3).
    <Fact>
    Public Sub NewMultiFarmBatchSampleWithKnownBarcodeGetsABatch()
        Dim po As String = "NM" & Environment.TickCount Mod 1000000
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Known " & po).ID, "Known paddock")
        S.NewLoggedSample(po, po & "A", S.NewSection(paddock.ID).ID)

        Dim list As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged) With {.AddMode = LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm}
        Using window As frmDetailLabTestPrelogged3 = CType(list.formDetail(EditModes.Add, 0), frmDetailLabTestPrelogged3)
            window.Show()
            Application.DoEvents()
            window.Controls.Find("text_Description", True)(0).Text = "Known"
            window.Controls.Find("txtPurchaseOrderNo", True)(0).Text = po & "N"
            CType(window.Controls.Find("cboLaboratory", True)(0), ComboBox).SelectedValue = 1
            WithSampleDetail(window, "ButtonItem2_Click", NewSample(paddock, po & "A"), Nothing, EventArgs.Empty)
            CallMember(window, "ebgButtonSaveDraft_Click", Nothing, EventArgs.Empty)
        End Using
        AssertNoUiErrors()
        Dim saved As Linq.LabTestPrelogged = New Linq.SoilMate_LinqDataContext(CStr(GetGlobal("g_connectionString"))).LabTestPreloggeds.Where(Function(p) p.Barcode = po & "A").OrderBy(Function(p) p.LabTestPreloggedID).ToList().Last()
        Assert.Equal(CType(saved.LabTestPreloggedID, Integer?), saved.LabTestPreloggedIDBatch)
    End Sub

End Class
