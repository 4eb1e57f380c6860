Imports System.Reflection

''' <summary>J6: closing the main window saves the ribbon settings and ends the application once.</summary>
<Collection("Session")>
Public Class CloseProgramTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowSavesItsSettingsAndClosesTheDashboard()
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        Dim dashboard As frmWorkflow = CType(GetGlobal("g_frmWorkFlow"), frmWorkflow)
        Dim ribbon As Object = main.GetType().GetProperty("ribMain", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(main)
        ribbon.GetType().GetProperty("Minimized").SetValue(ribbon, True)
        Dim title As String = CStr(CallMember(Friendly("SoilMate.modMain"), "ApplicationTitle"))
        SaveSetting(title, "System", "MinimizeRebion", "False")

        main.Close()
        Application.DoEvents()

        AssertNoUiErrors()
        Assert.True(main.IsDisposed)
        Assert.True(dashboard.IsDisposed)
        Assert.Equal("True", GetSetting(title, "System", "MinimizeRebion", ""))
    End Sub

End Class
