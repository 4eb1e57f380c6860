''' <summary>The dashboard's recent list stays in view through the dashboard's layout passes.</summary>
<Collection("Session")>
Public Class DashboardTests

    Public Sub New(ByVal session As SessionFixture)
        SetWindowGlobals()
    End Sub

    ' Restored and maximized again, the recent list keeps its place at the top of the dashboard
    ' and inside it, so its items stay where the user clicks.
    <Fact>
    Public Sub RecentListStaysInTheDashboard()
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        Dim dashboard As frmWorkflow = CType(GetGlobal("g_frmWorkFlow"), frmWorkflow)
        dashboard.WindowState = FormWindowState.Normal
        Application.DoEvents()
        dashboard.WindowState = FormWindowState.Maximized
        Application.DoEvents()
        AssertNoUiErrors()
        Dim recent As Control = WindowTests.Control(dashboard, "ipRecent")
        Assert.Equal(0, recent.Top)
        Assert.InRange(recent.Bottom, 1, dashboard.ClientSize.Height)
        ' Closing the dashboard ends the application, so the window is only hidden here.
        main.Hide()
    End Sub
End Class
