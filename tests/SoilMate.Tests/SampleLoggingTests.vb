Imports SoilMate.Data

''' <summary>J16 the Sample Logging list of a paddock (Lab Test Processing): its Add, Edit and Delete.</summary>
<Collection("Session")>
Public Class SampleLoggingTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ' J16: Add opens a new order, Edit opens the logged sample's own order with its sample, Delete removes the sample with its GPS point.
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

End Class
