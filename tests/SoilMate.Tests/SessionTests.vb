Imports SoilMate.Data

''' <summary>Start and database, logon (licence and password), adviser status.</summary>
<Collection("Session")>
Public Class SessionTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
    End Sub

    ' The registry override gives the connection, and the version check passes on the schema as loaded.
    <Fact>
    Public Sub StartFindsTheDatabaseAndAcceptsItsVersion()
        Assert.True(DatabaseHelper.determineConectionString())
        Assert.Contains("127.0.0.1", CStr(GetGlobal("g_connectionString")))
        Assert.True(New dbUpgradeUtil().checkCurrentVersion(True))
        Assert.Equal(47, CInt(S.Rows("SELECT Version FROM DBVersion").Rows(0)("Version")))
    End Sub

    ' No key is held, so a stored licence never decrypts and a missing one fails cleanly.
    <Fact>
    Public Sub LogonRefusesEveryLicence()
        Dim util As New SoilMate.Licence.LicenceUtil
        Dim blob(511) As Byte
        Dim rnd As New Random(7)
        rnd.NextBytes(blob)
        Assert.Null(util.getLicenceDetail(blob))
        Assert.Contains("licence", util.lastError.ToLower())

        Dim adviser As New Adviser
        Assert.True(adviser.loadDetail(EditModes.Edit, S.AdviserID), adviser.LastError)
        Assert.Null(util.getLicenceDetail(adviser.Licence))
    End Sub

    ' The stored password hash matches only the same password.
    <Fact>
    Public Sub PasswordMatchesOnlyItsOwnHash()
        Dim util As New SoilMate.Licence.LicenceUtil
        Dim adviser As New Adviser
        Assert.True(adviser.loadDetail(EditModes.Edit, S.AdviserID), adviser.LastError)
        Assert.True(util.comparePassword(adviser.Password, util.hashPassword("secret")))
        Assert.False(util.comparePassword(adviser.Password, util.hashPassword("Secret")))
        Assert.False(util.comparePassword(adviser.Password, util.hashPassword("")))
        Assert.False(util.comparePassword(Nothing, util.hashPassword("secret")))
    End Sub

    ' "Make Adviser Inactive" / "Make Active Adviser" change the stored flag.
    <Fact>
    Public Sub AdviserActiveFlagIsStored()
        Dim adviser As New Adviser
        Assert.True(adviser.SetActiveFlag(S.AdviserID, False), adviser.LastError)
        Assert.True(adviser.loadDetail(EditModes.Edit, S.AdviserID), adviser.LastError)
        Assert.False(adviser.Active)
        Assert.True(adviser.SetActiveFlag(S.AdviserID, True), adviser.LastError)
        Assert.True(adviser.loadDetail(EditModes.Edit, S.AdviserID), adviser.LastError)
        Assert.True(adviser.Active)
    End Sub

    ' An adviser without login or password is refused before anything is written.
    <Fact>
    Public Sub AdviserNeedsLoginAndPassword()
        Dim before As Integer = S.Rows("SELECT COUNT(*) FROM Contact").Rows(0)(0)
        Dim adviser As New Adviser
        adviser.loadDetail(EditModes.Add, 0)
        adviser.Contact.Surname = "NoLogin"
        Assert.False(adviser.updateDetail())
        Assert.Equal("Login Name must not be blank", adviser.LastError)
        adviser.LoginName = "nopass"
        Assert.False(adviser.updateDetail())
        Assert.Equal("Password must not be blank", adviser.LastError)
        Assert.Equal(before, CInt(S.Rows("SELECT COUNT(*) FROM Contact").Rows(0)(0)))
    End Sub

End Class
