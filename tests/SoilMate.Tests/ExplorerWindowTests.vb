Imports System.Reflection

''' <summary>Main window and dashboard, explorer windows, recommendation search; under Xvfb.</summary>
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

    ' The main window opens the dashboard; its Recommendations and Management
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
        Assert.Contains(main.MdiChildren, Function(f) TypeOf f Is frmTradingName AndAlso CType(f, frmTradingName).TreeListType = frmTradingName.ENUM_TreeListType.Management AndAlso f.Visible)
        ' Closing the dashboard ends the application, so the window is only hidden here.
        main.Hide()
    End Sub

    ' A list's filter on its first column (Surname) finds a name with a percent sign inside it.
    <Fact>
    Public Sub ListFilterFindsTextWithPercentSign()
        Dim contact As New SoilMate.Data.Contact
        contact.loadDetail(SoilMate.Data.EditModes.Add, 0)
        contact.Surname = "Lot 50%N " & Environment.TickCount Mod 1000000
        Assert.True(contact.updateDetail(), contact.LastError)
        Using window As New frmListSelection(New SoilMate.Data.Contact, contact.ID)
            window.Show()
            Application.DoEvents()
            Dim filter As Control = window.Controls.Find("fltExplorer", True)(0)
            CType(filter.Controls.Find("cboFilter", True)(0), ComboBox).SelectedIndex = 0
            filter.Controls.Find("txtFilter", True)(0).Text = contact.Surname
            CType(filter.Controls.Find("cmdFilter", True)(0), Button).PerformClick()
            AssertNoUiErrors()
            Dim list As ListView = CType(window.Controls.Find("list_Explorer", True)(0), ListView)
            Assert.Equal(contact.Surname, list.Items.Cast(Of ListViewItem)().Single().Text)
            window.Close()
        End Using
    End Sub

End Class
