Imports System.Reflection
Imports SoilMate.Data

''' <summary>Windows the dashboard opens, and a detail dialog's OK; under Xvfb.</summary>
<Collection("Session")>
Public Class WindowTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    Friend Shared Function Control(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    ' The dashboard stays maximized behind: the explorer it opens is the active MDI child on top.
    <Fact>
    Public Sub ExplorerFromDashboardIsTheActiveChild()
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        Dim dashboard As frmWorkflow = CType(GetGlobal("g_frmWorkFlow"), frmWorkflow)
        CallMember(dashboard, "ButtonX2_Click", dashboard, EventArgs.Empty)
        Application.DoEvents()
        AssertNoUiErrors()
        Assert.IsType(Of frmTradingName)(main.ActiveMdiChild)
        Assert.Equal(FormWindowState.Maximized, main.ActiveMdiChild.WindowState)
        ' Closing the dashboard ends the application, so the window is only hidden here.
        main.Hide()
    End Sub

    ' View > Maximize All maximizes each window in turn: the last fills the MDI area and those it
    ' covers keep their own size to come back to; Minimize All then leaves each window as an icon.
    <Fact>
    Public Sub MaximizeAllThenMinimizeAllKeepsEveryWindowUsable()
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        Dim dashboard As frmWorkflow = CType(GetGlobal("g_frmWorkFlow"), frmWorkflow)
        CallMember(dashboard, "ButtonX2_Click", dashboard, EventArgs.Empty)
        Application.DoEvents()
        Dim explorer As Form = main.ActiveMdiChild
        CallMember(main, "rbbViewMaximizeAll_Click", main, EventArgs.Empty)
        Application.DoEvents()
        Dim area As Size = main.Controls.OfType(Of MdiClient)().Single().ClientSize
        Assert.Same(explorer, main.ActiveMdiChild)
        Assert.Equal(area, explorer.ClientSize)
        Assert.True(dashboard.Width > area.Width \ 2, dashboard.Bounds.ToString())
        CallMember(main, "rbbViewMinimizeAll_Click", main, EventArgs.Empty)
        Application.DoEvents()
        Assert.True(explorer.Height < area.Height \ 4, explorer.Bounds.ToString())
        AssertNoUiErrors()
        ' Closing the dashboard ends the application, so the window is only hidden here.
        main.Hide()
    End Sub

    ' OK with an empty name and a negative area keeps the dialog open with its input; OK with
    ' valid input then saves the paddock and closes the dialog with OK.
    <Fact>
    Public Sub PaddockDetailStaysOpenOnValidationError()
        Dim farm As Farm = S.NewFarm("Dialog Pty")
        Dim dialog As Form = New Paddock(Paddock.KeyCols.FarmID, farm.ID).formDetail(EditModes.Add, 0)
        Dim openAfterError As Boolean
        Dim stepNo As Integer
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   stepNo += 1
                                   If stepNo = 1 Then
                                       Control(dialog, "txtPaddockName").Text = ""
                                       Control(dialog, "txtArea").Text = "-5"
                                       ' Its "Error updating details" box is closed by the watchdog.
                                       CType(Control(dialog, "cmdOK"), Button).PerformClick()
                                       timer.Start()
                                   Else
                                       openAfterError = dialog.Visible AndAlso Control(dialog, "txtArea").Text = "-5"
                                       Control(dialog, "txtPaddockName").Text = "North"
                                       Control(dialog, "txtArea").Text = "12"
                                       CType(Control(dialog, "cmdOK"), Button).PerformClick()
                                   End If
                               End Sub
        timer.Start()
        Dim result As DialogResult = dialog.ShowDialog()
        timer.Dispose()
        AssertNoUiErrors()
        Assert.True(openAfterError)
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal(1, CInt(S.Rows("SELECT COUNT(*) FROM Paddock WHERE FarmID = " & farm.ID & " AND PaddockName = 'North' AND Area = 12").Rows(0)(0)))
    End Sub

    ' OK on an adviser comment with a name and category but no comment text marks the comment and
    ' saves nothing; with text typed it saves the comment and closes with OK.
    <Fact>
    Public Sub AdviserCommentNeedsCommentText()
        Dim name As String = "Empty note " & Environment.TickCount
        Dim dialog As Form = New AdviserComment(AdviserComment.KeyCols.AdviserID, S.AdviserID).formDetail(EditModes.Add, 0)
        Dim errorProvider As ErrorProvider = CType(dialog.GetType().GetProperty("erpDetail", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), ErrorProvider)
        Dim markAfterEmpty As String = ""
        Dim savedAfterEmpty As Integer = -1
        Dim stepNo As Integer
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   stepNo += 1
                                   If stepNo = 1 Then
                                       Control(dialog, "txtAdviserCommentName").Text = name
                                       Control(dialog, "txtCategory").Text = "Soil"
                                       ' Its "Error updating details" box is closed by the watchdog.
                                       CType(Control(dialog, "cmdOK"), Button).PerformClick()
                                       timer.Start()
                                   Else
                                       markAfterEmpty = errorProvider.GetError(Control(dialog, "rtfComment"))
                                       savedAfterEmpty = S.Rows("SELECT * FROM AdviserComment WHERE AdviserCommentName = '" & name & "'").Rows.Count
                                       Control(dialog, "richtext_Detail").Text = "Apply lime before sowing."
                                       CType(Control(dialog, "cmdOK"), Button).PerformClick()
                                   End If
                               End Sub
        timer.Start()
        Dim result As DialogResult = dialog.ShowDialog()
        timer.Dispose()
        ' Disposed here: left to the finalizer, it lays its owner out after the owner's fonts are gone.
        dialog.Dispose()
        AssertNoUiErrors()
        Assert.StartsWith("A Comment name must be entered", markAfterEmpty)
        Assert.Equal(0, savedAfterEmpty)
        Assert.Equal(DialogResult.OK, result)
        Dim saved As DataTable = S.Rows("SELECT Comment FROM AdviserComment WHERE AdviserCommentName = '" & name & "'")
        Assert.Equal(1, saved.Rows.Count)
        Assert.Contains("Apply lime before sowing.", CStr(saved.Rows(0)(0)))
    End Sub

End Class
