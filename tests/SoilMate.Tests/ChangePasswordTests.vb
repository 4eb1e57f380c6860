Imports SoilMate.Data

''' <summary>Tools - Change Password, through the ribbon's handler and its dialog.</summary>
<Collection("Session")>
Public Class ChangePasswordTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>
    ''' Controls are found by name at any depth, so a renamed box makes the empty result throw at
    ''' (0); PerformClick runs the OK handler at once, so the dialog's state can be read right
    ''' after.
    ''' </summary>
    Private Shared Sub Fill(ByVal dialog As Form, ByVal oldPassword As String, ByVal newPassword As String, ByVal confirm As String)
        dialog.Controls.Find("text_OldPassword", True)(0).Text = oldPassword
        dialog.Controls.Find("text_Password", True)(0).Text = newPassword
        dialog.Controls.Find("text_Confirm", True)(0).Text = confirm
        CType(dialog.Controls.Find("button_OK", True)(0), Button).PerformClick()
    End Sub

    ' The dialog refuses a wrong current password and an unconfirmed new one, then stores the new
    ' password's hash for the signed-in adviser; the old password no longer matches.
    <Fact>
    Public Sub ChangePasswordNeedsTheCurrentOneAndStoresTheNew()
        Dim adviser As New Adviser
        adviser.loadDetail(EditModes.Add, 0)
        ' Mod binds tighter than &, so a tick count of 123456789 gives "changer56789", making a
        ' reuse of an earlier run's login name unlikely.
        adviser.LoginName = "changer" & Environment.TickCount Mod 100000
        ' The password is stored as LicenceUtil's hash, the form the comparePassword checks at the
        ' end read back.
        adviser.Password = New Licence.LicenceUtil().hashPassword("old-one")
        adviser.Active = True
        adviser.Contact.Surname = "Changer"
        ' A registered adviser row, as the session's: its references and a stored (foreign) licence.
        adviser.UniqueRefGlobal = Guid.NewGuid()
        adviser.UniqueRefLocal = Guid.NewGuid()
        adviser.Licence = New Byte(255) {}
        Assert.True(adviser.updateDetail(), adviser.LastError)

        Dim refusals As New List(Of Boolean)
        ' The click handler below blocks while the dialog is open, so a Windows Forms timer, which
        ' ticks on the UI thread inside that dialog's loop, fills it in; it stops itself before
        ' filling, so later ticks never refill.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.OfType(Of frmNewLogon)().FirstOrDefault()
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                   timer.Stop()
                                   Fill(dialog, "wrong", "new-one", "new-one")
                                   ' A refusal means the dialog is still shown with no
                                   ' DialogResult set after OK.
                                   refusals.Add(dialog.Visible AndAlso dialog.DialogResult = DialogResult.None)
                                   ' The confirmation differs only in case, so it is refused only
                                   ' if the comparison is case-sensitive.
                                   Fill(dialog, "old-one", "new-one", "new-onE")
                                   refusals.Add(dialog.Visible AndAlso dialog.DialogResult = DialogResult.None)
                                   Fill(dialog, "old-one", "new-one", "new-one")
                               End Sub
        ' The handler works on the adviser in this global, so it points at the new adviser until
        ' Finally puts the old value back.
        Dim signedIn As Object = GetGlobal("g_currentUserAdviserID")
        SetGlobal("g_currentUserAdviserID", adviser.ID)
        Dim main As New form_MainRibbon
        Try
            timer.Start()
            CallMember(main, "rbbToolsChangePassword_Click", main, EventArgs.Empty)
        Finally
            timer.Dispose()
            SetGlobal("g_currentUserAdviserID", signedIn)
            main.Dispose()
        End Try
        AssertNoUiErrors()
        ' If the timer never found the dialog, the list is empty and this fails.
        Assert.Equal({True, True}, refusals.ToArray())

        Dim util As New Licence.LicenceUtil
        Dim saved As New Adviser
        Assert.True(saved.loadDetail(EditModes.Edit, adviser.ID), saved.LastError)
        ' Fresh hashes are compared with the stored one: the new password must match and the old
        ' must not.
        Assert.True(util.comparePassword(saved.Password, util.hashPassword("new-one")))
        Assert.False(util.comparePassword(saved.Password, util.hashPassword("old-one")))
    End Sub

End Class
