Imports System.Reflection

''' <summary>J7 main window and dashboard, J8 explorer windows, J24 recommendation search; under Xvfb.</summary>
<Collection("Session")>
Public Class ExplorerWindowTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    <Fact>
    Public Sub TradingNamesWindowListsTradingNames()
        Dim farm As SoilMate.Data.Farm = S.NewFarm("Explorer Pty")
        Using window As New frmTradingName
            window.TreeListType = frmTradingName.ENUM_TreeListType.Organisation
            window.Show()
            Application.DoEvents()
            AssertNoUiErrors()
            Dim list As ListView = CType(window.GetType().GetProperty("list_Explorer", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(window), ListView)
            Assert.Contains(list.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(c) c.Text = "Explorer Pty"))
            window.Close()
        End Using
    End Sub

    ' J7: the main window opens the dashboard; its Recommendations (J24) and Management (J8)
    ' buttons open their windows inside it.
    <Fact>
    Public Sub MainWindowDashboardOpensItsWindows()
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        AssertNoUiErrors()
        Dim dashboard As frmWorkflow = CType(GetGlobal("g_frmWorkFlow"), frmWorkflow)
        Assert.NotNull(dashboard)
        Assert.Same(main, dashboard.MdiParent)
        Assert.True(dashboard.Visible)

        CallMember(dashboard, "ButtonX1_Click", dashboard, EventArgs.Empty)
        CallMember(dashboard, "btnXMgmt_Click", dashboard, EventArgs.Empty)
        Application.DoEvents()
        AssertNoUiErrors()
        Assert.Contains(main.MdiChildren, Function(f) TypeOf f Is frmRecommendationSearch AndAlso f.Visible)
        Assert.Contains(main.MdiChildren, Function(f) TypeOf f Is frmTradingName AndAlso CType(f, frmTradingName).TreeListType = 2 AndAlso f.Visible)
        ' Closing the dashboard ends the application, so the window is only hidden here.
        main.Hide()
    End Sub

End Class
