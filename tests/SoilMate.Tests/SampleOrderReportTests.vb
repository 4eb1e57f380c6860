Imports System.IO
Imports SoilMate.Data
Imports SoilMate.LabTest

''' <summary>Sample orders, sample order form and lab results report of a matched sample.</summary>
<Collection("Session")>
Public Class SampleOrderReportTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    Private Function NewSection(ByVal name As String) As Integer
        Return S.NewSection(S.NewPaddock(S.NewFarm(name).ID, name & " paddock").ID).ID
    End Function

    ''' <summary>
    ''' The report the program's printPreview has just shown, saved through the preview window's
    ''' Export button; returns the PDF's bytes as text.
    ''' </summary>
    Private Function PreviewedReportAsPdf() As String
        Application.DoEvents()
        AssertNoUiErrors()
        Dim preview As frmPrintPreview = Application.OpenForms.OfType(Of frmPrintPreview)().Last()
        Dim file As String = Path.Combine(S.AppFolder, "report" & Environment.TickCount & ".pdf")
        FileDialogs.AnswerNext(file)
        CallMember(preview, "exportReport")
        preview.Close()
        Dim bytes As Byte() = IO.File.ReadAllBytes(file)
        Dim text As String = System.Text.Encoding.GetEncoding(28591).GetString(bytes)
        Assert.StartsWith("%PDF-", text)
        Return text
    End Function

    ''' <summary>
    ''' Answers the next print dialog as a user who prints to a file: "Print to file" ticked, OK
    ''' pressed and the file named in the file dialog that follows. Call before the code that shows it.
    ''' </summary>
    Private Shared Sub PrintNextToFile(ByVal fileName As String)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       Dim owner As Reflection.FieldInfo = f.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                       Dim dialog As PrintDialog = If(owner Is Nothing, Nothing, TryCast(owner.GetValue(f), PrintDialog))
                                       If dialog Is Nothing OrElse Not f.Visible Then Continue For
                                       timer.Dispose()
                                       FileDialogs.AnswerNext(fileName)
                                       Dim all As List(Of Control) = Descendants(f).ToList()
                                       all.OfType(Of CheckBox)().Single(Function(c) c.Text.Replace("&", "") = "Print to file").Checked = True
                                       all.OfType(Of Button)().Single(Function(c) c.Text = "OK").PerformClick()
                                       Return
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Shared Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ' An order's samples are saved under its number, load again as that order, and the order is deleted.
    <Fact>
    Public Sub SampleOrderSavedLoadedDeleted()
        Dim po As String = "PO" & Environment.TickCount Mod 1000000
        Dim section As Integer = NewSection("Ordered")
        Dim order As New SoilMate.Data.PurchaseOrder
        order.PONo = po
        order.LabID = 1
        Dim item As New SoilMate.Data.PurchaseOrder.PurchaseOrderItem
        item.BarCode = po & "A"
        item.TestTypeID = 1
        item.LabID = 1
        item.PaddockSectionID = section
        item.SampleDate = New Date(2025, 3, 4)
        item.DepthFrom = 0
        item.DepthTo = 10
        item.Description = "Top soil"
        ' As frmPurchaseOrder.viewOrderDetail adds a barcode and saveDetail saves the order.
        order.AddItem(item)
        order.resetSequence()
        order.SaveOrder()
        Assert.True(String.IsNullOrEmpty(order.ErrorMessage), order.ErrorMessage)

        Dim again As New SoilMate.Data.PurchaseOrder(po)
        Assert.True(String.IsNullOrEmpty(again.ErrorMessage), again.ErrorMessage)
        Dim loaded As SoilMate.Data.PurchaseOrder.PurchaseOrderItem = again.POItemCollection.Single()
        Assert.Equal(po & "A", loaded.BarCode)
        Assert.Equal(section, loaded.PaddockSectionID)
        Assert.Equal(1, again.LabID)
        Assert.Equal(New Date(2025, 3, 4), loaded.SampleDate)
        Assert.Equal(10, loaded.DepthTo)

        ' Edited and saved again, the sample keeps its new date and depths.
        loaded.SampleDate = New Date(2025, 4, 5)
        loaded.DepthTo = 15
        again.UpdateItem(loaded)
        again.SaveOrder()
        Dim saved As DataRow = S.Rows("SELECT SampleDate, SampleDepthFrom, SampleDepthTo FROM LabTestPrelogged WHERE Barcode = '" & po & "A'").Rows(0)
        Assert.Equal(New Date(2025, 4, 5), CDate(saved(0)))
        Assert.Equal(0D, CDec(saved(1)))
        Assert.Equal(15D, CDec(saved(2)))

        Assert.True(again.deletePO(po))
        Assert.Equal(0, S.Rows("SELECT * FROM LabTestPrelogged WHERE Barcode = '" & po & "A'").Rows.Count)
    End Sub

    ' The section a sample order makes for its paddock loads again, as the recommendation wizard loads it.
    <Fact>
    Public Sub OrderedPaddockSectionLoads()
        Dim paddock As Paddock = S.NewPaddock(S.NewFarm("Zoned").ID, "Zoned paddock")
        Dim sectionID As Integer? = New SoilMate.Data.PurchaseOrder().getPaddockSection(paddock.ID, S.SeasonYearID(2025, 1), paddock.PaddockName)
        Assert.True(sectionID.HasValue)
        Dim section As New PaddockSection
        Assert.True(section.loadDetail(EditModes.Edit, sectionID.Value), section.LastError)
    End Sub

    ' "Print SOF/SIF" on logged samples previews one form per order, holding its samples.
    <Fact>
    Public Sub SampleOrderFormListsTheOrdersSamples()
        Dim po As String = "SOF" & Environment.TickCount Mod 1000000
        Dim section As Integer = NewSection("Form")
        Dim first As LabTestPrelogged = S.NewLoggedSample(po, po & "X", section)
        Dim second As LabTestPrelogged = S.NewLoggedSample(po, po & "Y", section)
        Dim other As LabTestPrelogged = S.NewLoggedSample(po & "Z", po & "Q", section)

        LabTestPreloggedUtil.PrintSIFSOF(New List(Of Integer) From {first.ID, second.ID}, True)
        Dim pdf As String = PreviewedReportAsPdf()
        Assert.Contains(po & "X", pdf)
        Assert.Contains(po & "Y", pdf)
        Assert.Contains("Sample " & po & "Y", pdf)
        Assert.DoesNotContain(po & "Q", pdf)
    End Sub

    ' A lab test imported for a logged sample is matched to it, and "Preview Lab Results" shows its values.
    <Fact>
    Public Sub LabResultsReportOfAMatchedSample()
        Dim barcode As String = "LR" & Environment.TickCount Mod 1000000
        Dim sample As LabTestPrelogged = S.NewLoggedSample("PO" & barcode, barcode, NewSection("Results"))

        S.ImportLabTest(sample, "3=5.6")
        Dim matched As New LabTestPrelogged(LabTestPrelogged.ListModes.Matched)
        Assert.True(matched.loadDetail(EditModes.Edit, sample.ID), matched.LastError)
        Assert.True(matched.LabTestID.HasValue)

        LabTestPreloggedUtil.PrintLabTest(sample.ID, True)
        Dim pdf As String = PreviewedReportAsPdf()
        Assert.Contains(barcode, pdf)
        Assert.Contains("R" & barcode, pdf)
        ' The value is drawn on the page: its left edge lies inside the page's width.
        Dim value As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pdf, "([\d.]+) [\d.]+ Td \(5\.6\) Tj")
        Dim width As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pdf, "/MediaBox \[0 0 ([\d.]+) ")
        Assert.True(value.Success, "value 5.6 not drawn")
        Assert.InRange(Double.Parse(value.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 0, Double.Parse(width.Groups(1).Value, Globalization.CultureInfo.InvariantCulture) - 1)
    End Sub

    ' "Print Lab Results" prints the page as the preview shows it. Printed to a file, the title
    ' is set in the report's 14 pt at the page's top left (it came out two to four times too large).
    <Fact>
    Public Sub PrintedLabResultsKeepTheirSize()
        Dim barcode As String = "LP" & Environment.TickCount Mod 1000000
        Dim sample As LabTestPrelogged = S.NewLoggedSample("PO" & barcode, barcode, NewSection("Printed"))
        S.ImportLabTest(sample, "3=5.6")
        Dim file As String = Path.Combine(S.AppFolder, "results" & Environment.TickCount & ".ps")
        PrintNextToFile(file)
        LabTestPreloggedUtil.PrintLabTest(sample.ID, False)
        AssertNoUiErrors()

        ' The PostScript starts each block of text with "size 0 0 -size x y Tm": the font size and
        ' place in points from the page's top left. The first is the title's.
        Dim title As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(IO.File.ReadAllText(file), "([\d.]+) 0 0 -[\d.]+ ([\d.]+) ([\d.]+) Tm")
        Dim number As Func(Of Integer, Double) = Function(i) Double.Parse(title.Groups(i).Value, Globalization.CultureInfo.InvariantCulture)
        Assert.Equal(14.0, number(1))
        Assert.InRange(number(2), 0, 72)
        Assert.InRange(number(3), 0, 72)
    End Sub

End Class
