Imports SoilMate.Data

''' <summary>Other Products > Add, through the product's own detail window.</summary>
<Collection("Session")>
Public Class OtherProductWindowTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ' The Add window lists the nutrients; a percent typed into the grid (an out-of-range one is
    ' refused) is saved with the product on OK.
    <Fact>
    Public Sub OtherProductAddedWithNutrientPercent()
        Dim name As String = "Gypsum " & Environment.TickCount Mod 1000000
        Dim window As Form = New OtherBlend().formDetail(EditModes.Add, 0)
        window.Show()
        Application.DoEvents()
        AssertNoUiErrors()
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdOtherBlendNutrient", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
        ' The list holds the Nutrient analytes (pH and the soil amendment analytes among them); nitrate N is typed.
        Dim row As Integer = Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).First(Function(r) CStr(grid(r, "Nutrient")) = "Nitrate N")

        window.Controls.Find("txtOtherBlendName", True)(0).Text = name
        CType(window.Controls.Find("cboFPDApplicationType", True)(0), ComboBox).SelectedValue = 1
        CType(window.Controls.Find("combo_Supplier", True)(0), ComboBox).SelectedValue = 1
        grid.StartEditing(row, grid.Cols("Percent").Index)
        grid.Editor.Text = "120"
        Assert.False(grid.FinishEditing())
        grid.Editor.Text = "12.5"
        Assert.True(grid.FinishEditing())
        CType(window.Controls.Find("cmdOK", True)(0), Button).PerformClick()
        Application.DoEvents()
        AssertNoUiErrors()
        Assert.True(window.DialogResult = DialogResult.OK, String.Join(" | ", DialogWatchdog.Closed))

        Dim saved As DataTable = S.Rows("SELECT b.FPDApplicationTypeID, b.FPDSupplierID, n.NutrientID, n.NutrientPercent FROM OtherBlend b JOIN OtherBlendNutrient n ON n.OtherBlendID = b.OtherBlendID " &
                                        "WHERE b.OtherBlendName = '" & name & "' AND n.NutrientPercent > 0")
        Assert.Equal({"1 1 4 12.5"}, saved.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1) & " " & r(2) & " " & CDbl(r(3))).ToArray())
    End Sub

    ' An existing product edited in its window keeps its nutrient rows on their product and nutrient.
    <Fact>
    Public Sub OtherProductEditKeepsNutrientRows()
        Dim name As String = "Kelp " & Environment.TickCount Mod 1000000
        SaveInWindow(New OtherBlend().formDetail(EditModes.Add, 0), name, "0.5")
        Dim id As Integer = CInt(S.Rows("SELECT OtherBlendID FROM OtherBlend WHERE OtherBlendName = '" & name & "'").Rows(0)(0))
        SaveInWindow(New OtherBlend().formDetail(EditModes.Edit, id), name, "0.6")

        ' Boron (NutrientID 3) has one analyte row, so the edit updates its record.
        Dim boron As DataTable = S.Rows("SELECT NutrientPercent FROM OtherBlendNutrient WHERE OtherBlendID = " & id & " AND NutrientID = 3")
        Assert.Equal({0.6}, boron.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))).ToArray())
    End Sub

    Private Sub SaveInWindow(ByVal window As Form, ByVal name As String, ByVal boron As String)
        window.Show()
        Application.DoEvents()
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(window.Controls.Find("grdOtherBlendNutrient", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
        window.Controls.Find("txtOtherBlendName", True)(0).Text = name
        CType(window.Controls.Find("cboFPDApplicationType", True)(0), ComboBox).SelectedValue = 1
        CType(window.Controls.Find("combo_Supplier", True)(0), ComboBox).SelectedValue = 1
        grid.StartEditing(Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).First(Function(r) CStr(grid(r, "Nutrient")) = "Boron"), grid.Cols("Percent").Index)
        grid.Editor.Text = boron
        Assert.True(grid.FinishEditing())
        CType(window.Controls.Find("cmdOK", True)(0), Button).PerformClick()
        Application.DoEvents()
        AssertNoUiErrors()
        Assert.True(window.DialogResult = DialogResult.OK, String.Join(" | ", DialogWatchdog.Closed))
    End Sub

End Class
