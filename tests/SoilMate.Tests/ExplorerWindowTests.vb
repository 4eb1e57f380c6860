Imports System.Reflection

''' <summary>J8: the Trading Names window the dashboard opens, under Xvfb.</summary>
<Collection("Session")>
Public Class ExplorerWindowTests

    Private ReadOnly S As SessionFixture
    Private Shared s_initialised As Boolean

    Public Sub New(ByVal session As SessionFixture)
        S = session
        If Not s_initialised Then
            ' The icons and settings the windows use are loaded by the program's own start step.
            Assert.True(CBool(CallMember(App(), "doInitVars")))
            SetGlobal("g_appPath", S.AppFolder & "\")
            SetGlobal("g_currentUserAdviserID", S.AdviserID)
            s_initialised = True
        End If
    End Sub

    <Fact>
    Public Sub TradingNamesWindowListsTradingNames()
        Dim farm As SoilMate.Data.Farm = S.NewFarm("Explorer Pty")
        Using window As New frmTradingName
            window.TreeListType = frmTradingName.ENUM_TreeListType.Organisation
            window.Show()
            Application.DoEvents()
            Dim list As ListView = CType(window.GetType().GetProperty("list_Explorer", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(window), ListView)
            Assert.Contains(list.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(c) c.Text = "Explorer Pty"))
            window.Close()
        End Using
    End Sub

End Class
