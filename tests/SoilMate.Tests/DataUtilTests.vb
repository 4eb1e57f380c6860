Imports SoilMate.Data

''' <summary>The data layer every job rests on: transactions, procedure and query errors, look-ups, number rules.</summary>
<Collection("Session")>
Public Class DataUtilTests

    ''' <summary>
    ''' Shared session fixture; its Rows helper returns a table for a query on the session database,
    ''' which the tests use to check what was written.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
    End Sub

    ' Imports (trading names, other products, merge) save inside one transaction: rollback leaves nothing.
    <Fact>
    Public Sub TransactionRollsBackAndCommits()
        ' OpenTransaction reports failure through the ByRef err; on success the test expects it
        ' set to "" rather than left Nothing.
        Dim err As String = Nothing
        Dim trn As SqlClient.SqlTransaction = DataUtil.OpenTransaction(err)
        Assert.NotNull(trn)
        Assert.Equal("", err)
        Dim org As New Organisation
        ' Add mode with ID 0 prepares a new record; updateDetail(trn) writes it inside the open
        ' transaction, and the rollback check then looks the row up by org.ID.
        org.loadDetail(EditModes.Add, 0)
        org.OrganisationName = "Rolled back"
        Assert.True(org.updateDetail(trn), org.LastError)
        trn.Rollback()
        ' CloseTransaction follows both the Rollback here and the Commit below.
        DataUtil.CloseTransaction(trn)
        Assert.Equal(0, S.Rows("SELECT * FROM Organisation WHERE OrganisationID = " & org.ID).Rows.Count)

        trn = DataUtil.OpenTransaction(err)
        Dim kept As New Organisation
        kept.loadDetail(EditModes.Add, 0)
        kept.OrganisationName = "Committed"
        Assert.True(kept.updateDetail(trn), kept.LastError)
        trn.Commit()
        DataUtil.CloseTransaction(trn)
        ' A fresh DataUtil reads the committed name back by its key.
        Assert.Equal("Committed", New DataUtil().getRefText("Organisation", "OrganisationID", kept.ID, "OrganisationName"))
    End Sub

    ' Failures come back as False/Nothing with a message, never as an exception.
    <Fact>
    Public Sub ErrorsAreReportedNotThrown()
        Dim util As New DataUtil
        ' Each failing call replaces lastError, so each message is checked right after its own
        ' call.
        Assert.False(util.executeSP("sp_NoSuchProcedure", Nothing))
        Assert.StartsWith("Error executing StoredProcedure 'sp_NoSuchProcedure'", util.lastError)
        Assert.Null(util.selectData("SELECT * FROM NoSuchTable"))
        Assert.StartsWith("Query Error 'SELECT * FROM NoSuchTable'", util.lastError)
        Assert.False(util.ExecuteNonQuery("UPDATE NoSuchTable SET X = 1"))
        Assert.NotEqual("", util.lastError)
    End Sub

    ' Look-ups: one row gives its text, none gives "".
    <Fact>
    Public Sub RefTextLookup()
        Dim util As New DataUtil
        Assert.Equal("Soil and Plant Laboratory", util.getRefText("Ref_Lab", "LabID", 1, "LabName"))
        ' A key with no row (12345) gives "" rather than Nothing.
        Assert.Equal("", util.getRefText("Ref_Lab", "LabID", 12345, "LabName"))
    End Sub

    ' Number rules used by every detail form's validation.
    <Fact>
    Public Sub NumberValidation()
        Dim util As New DataUtil
        ' The second argument allows a blank (DBNull or ""); the third rejects negatives, so -1.5
        ' passes only when it is False.
        Assert.True(util.validateDouble(DBNull.Value, True, True))
        Assert.True(util.validateDouble("", True, True))
        Assert.False(util.validateDouble("", False, True))
        ' Text that is not a number fails before any sign check.
        Assert.False(util.validateDouble("abc", True, True))
        Assert.Equal("Number conversion error", util.lastError)
        Assert.False(util.validateDouble(-1.5, True, True))
        Assert.Equal("Number must be a postive value", util.lastError)
        Assert.True(util.validateDouble(-1.5, True, False))
        ' A fourth argument of False rejects zero; left at its default, zero passes. Zero is not
        ' treated as blank, since blanks are refused here.
        Assert.False(util.validateDecimal(0, False, True, False))
        Assert.Equal("Number must not be zero", util.lastError)
        Assert.True(util.validateDecimal(0, False, True))
    End Sub

End Class
