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

    ' A list refreshed on a worker thread waits for the window's thread to draw its rows; a column
    ' header clicked on that thread meanwhile sorts the list, and the worker then finishes.
    <Fact>
    Public Sub ListSortsWhileWorkerWaitsToDrawRows()
        Using window As New Form
            Dim tree As New TreeView, list As New ListView, bar As New StatusBar
            window.Controls.AddRange({tree, list, bar})
            window.Show()
            Dim contact As New SoilMate.Data.Contact
            Dim node As New TreeNode With {.Tag = New SoilMate.Data.ExplorerNode With {.NodeObject = contact}}
            Dim refreshList As New ExplorerRefreshList(window, tree, list, bar)
            refreshList.setNode(node, contact.getListRowsColumns(), Nothing)
            refreshList.refresh(False, True)
            Dim worker As Threading.Thread = CType(GetType(ExplorerRefreshList).GetField("m_listThread", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(refreshList), Threading.Thread)
            ' The rows are loaded and the worker waits on this thread (which does not pump meanwhile).
            Threading.Thread.Sleep(3000)
            ' Should the sort hang on the worker, the worker is stopped so that the run goes on.
            Using watchdog As New Threading.Timer(Sub(o) worker.Abort(), Nothing, 10000, Threading.Timeout.Infinite)
                refreshList.setSort("Surname")
            End Using
            Do While worker.IsAlive
                Application.DoEvents()
            Loop
            Assert.Equal(Threading.ThreadState.Stopped, worker.ThreadState)
            Assert.True(list.Items.Count > 0)
            refreshList.Dispose()
        End Using
        AssertNoUiErrors()
    End Sub

End Class
