Imports System.IO
Imports System.Reflection

''' <summary>Report settings and adviser graphics on the main window's ribbon; under Xvfb.</summary>
<Collection("Session")>
Public Class SettingsTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    Private Shared Function Item(ByVal main As form_MainRibbon, ByVal name As String) As Object
        Return GetType(form_MainRibbon).GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(main)
    End Function

    ' The margins read at the start come back in the ribbon, and the High and Too High
    ' colour pickers show their graph ranges' colours.
    <Fact>
    Public Sub SavedMarginsAndRangeColoursComeBack()
        Dim before As Object = GetGlobal("g_TopMargin")
        SetGlobal("g_TopMargin", 17)
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        AssertNoUiErrors()
        Assert.Equal(17, CInt(GetGlobal("g_TopMargin")))
        Assert.Equal(17D, CType(Item(main, "rbbFormatMarginsTop"), C1.Win.C1Ribbon.RibbonNumericBox).Value)
        For Each name As String In {"rbbFormatSoilHealth4", "rbbFormatSoilHealth5"}
            Assert.NotEqual(Color.White.ToArgb(), CType(Item(main, name), C1.Win.C1Ribbon.RibbonColorPicker).Color.ToArgb())
        Next
        main.Hide()
        SetGlobal("g_TopMargin", before)
    End Sub

    ' A bitmap chosen as Dealer Bitmap 1 shows on its button, and the main window starts
    ' again with it.
    <Fact>
    Public Sub AdviserBitmapShowsAndTheWindowStartsAgain()
        Dim bmp As String = Path.Combine(S.AppFolder, "dealer.bmp")
        Using b As New Bitmap(120, 60)
            b.Save(bmp, Imaging.ImageFormat.Bmp)
        End Using
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        Try
            FileDialogs.AnswerNext(bmp)
            CallMember(main, "selectAdviserBitmap", 1)
            AssertNoUiErrors()
            Assert.Equal(48, CType(Item(main, "rbbReportsDealerBitmap1"), C1.Win.C1Ribbon.RibbonItem).LargeImage.Width)
            main.Hide()

            Dim again As New form_MainRibbon
            again.Show()
            Application.DoEvents()
            AssertNoUiErrors()
            Assert.Equal(48, CType(Item(again, "rbbReportsDealerBitmap1"), C1.Win.C1Ribbon.RibbonItem).LargeImage.Width)
            again.Hide()
        Finally
            main.Hide()
            File.Delete(CStr(CallMember(Friendly("SoilMate.modMain"), "getAdviserBitmapFilename", 1)))
        End Try
    End Sub

End Class
