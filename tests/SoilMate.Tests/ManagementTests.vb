Imports System.IO
Imports System.Xml.Serialization
Imports SoilMate.Data

''' <summary>Management panel: other products, contacts, adviser comments.</summary>
<Collection("Session")>
Public Class ManagementTests

    ''' <summary>
    ''' Shared session fixture of the "Session" collection; S.Rows runs checking queries and
    ''' S.AdviserID is the adviser the tests work as.
    ''' </summary>
    Private ReadOnly S As SessionFixture

    ''' <summary>
    ''' xUnit passes in the collection fixture, so every test class in the "Session" collection
    ''' shares this one instance and its database.
    ''' </summary>
    Public Sub New(ByVal session As SessionFixture)
        S = session
    End Sub

    ' A contact is saved, needs a surname, and cannot go while an adviser names it.
    <Fact>
    Public Sub ContactRulesAndDeletion()
        Dim contact As New Contact
        ' Add mode with ID 0 starts a blank record; updateDetail reports failure through its
        ' Boolean result and LastError rather than by throwing.
        contact.loadDetail(EditModes.Add, 0)
        contact.FirstName = "Nobody"
        Assert.False(contact.updateDetail())
        Assert.Equal("Surname must not be blank", contact.LastError)
        contact.Surname = "Smith"
        Assert.True(contact.updateDetail(), contact.LastError)
        ' deleteDetail takes a list of IDs; the query after it confirms the row is gone from the
        ' Contact table.
        Assert.True(contact.deleteDetail(New List(Of Integer) From {contact.ID}), contact.LastError)
        Assert.Equal(0, S.Rows("SELECT * FROM Contact WHERE ContactID = " & contact.ID).Rows.Count)

        Dim adviser As New Adviser
        ' Edit mode loads the fixture's adviser so its ContactID can serve as a contact that an
        ' adviser still names.
        Assert.True(adviser.loadDetail(EditModes.Edit, S.AdviserID), adviser.LastError)
        ' A fresh, never-loaded Contact can still delete by ID list; the refusal comes from the
        ' adviser nomination check.
        Dim inUse As New Contact
        Assert.False(inUse.deleteDetail(New List(Of Integer) From {adviser.ContactID}))
        Assert.Equal("Unable to delete contact because one or more advisers have nominated this contact.", inUse.LastError)
        ' A count of 1 shows the refused delete left the nominated contact in place.
        Assert.Equal(1, S.Rows("SELECT * FROM Contact WHERE ContactID = " & adviser.ContactID).Rows.Count)
    End Sub

    ' An other product is saved, validated, and written to the export document the XML export serialises.
    <Fact>
    Public Sub OtherProductSavedAndExported()
        Dim bad As New OtherBlend
        bad.loadDetail(EditModes.Add, 0)
        bad.OtherBlendName = "Bad lime"
        ' -1 is refused for fineness, so the save fails even though a name and an application type
        ' are set.
        bad.FinenessPercent = -1
        bad.FPDApplicationTypeID = 1
        Assert.False(bad.updateDetail())
        Assert.Equal("Invalid FinenessPercent value", bad.LastError)

        ' The TickCount suffix keeps the name unique on the shared database, so the Single lookup
        ' below matches one detail.
        Dim name As String = "Test lime " & Environment.TickCount
        Dim blend As New OtherBlend
        blend.loadDetail(EditModes.Add, 0)
        blend.OtherBlendName = name
        blend.FinenessPercent = 80
        blend.NeutralisingValue = 95
        blend.FPDApplicationTypeID = 1
        Assert.True(blend.updateDetail(), blend.LastError)

        ' The document comes from a new, unloaded OtherBlend yet holds the blend saved above, so
        ' it is built from stored products rather than from this instance.
        Dim doc As OtherBlendDoc = New OtherBlend().getOtherBlendDoc()
        Assert.NotNull(doc)
        ' Single throws if no detail, or more than one, has this name.
        Dim detail As OtherBlendDetail = doc.OtherBlendDetails.Single(Function(d) d.OtherBlendName = name)
        Assert.Equal(1, detail.FPDApplicationTypeID)

        Dim xml As New StringWriter
        Dim serializer As New XmlSerializer(GetType(OtherBlendDoc))
        ' A round trip through XmlSerializer checks that the name and application type survive
        ' serialisation and reading back.
        serializer.Serialize(xml, doc)
        Dim back As OtherBlendDoc = CType(serializer.Deserialize(New StringReader(xml.ToString())), OtherBlendDoc)
        Assert.Contains(back.OtherBlendDetails, Function(d) d.OtherBlendName = name AndAlso d.FPDApplicationTypeID = 1)
    End Sub

    ' An adviser comment needs name and category and is listed under its adviser.
    <Fact>
    Public Sub AdviserCommentSavedUnderAdviser()
        ' The key column and value tie the comment to one adviser; getListRows with the same key
        ' lists that adviser's comments.
        Dim comment As New AdviserComment(AdviserComment.KeyCols.AdviserID, S.AdviserID)
        Assert.True(comment.loadDetail(EditModes.Add, 0), comment.LastError)
        comment.AdviserCommentName = "Lime note"
        ' A name alone is refused; the category is checked before anything is saved.
        Assert.False(comment.updateDetail())
        Assert.Equal("Category must not be blank", comment.LastError)
        comment.Category = "Soil"
        comment.Comment = "Apply lime before sowing."
        Assert.True(comment.updateDetail(), comment.LastError)

        Dim list As DataTable = New AdviserComment(AdviserComment.KeyCols.AdviserID, S.AdviserID).getListRows()
        Assert.Contains(list.Rows.Cast(Of DataRow)(), Function(r) CInt(r("AdviserCommentID")) = comment.ID)
        ' An ID 1000 above the fixture's adviser is expected to own no comments, so its list is
        ' empty.
        Assert.Empty(New AdviserComment(AdviserComment.KeyCols.AdviserID, S.AdviserID + 1000).getListRows().Rows)
    End Sub

    ' An evaluation model parameter set is validated, saved and read back.
    <Fact>
    Public Sub EvaluationModelParameterSavedAndRead()
        Dim param As New EvaluationModelParameter
        Assert.True(param.loadDetail(EditModes.Add, 0), param.LastError)
        param.EvaluationModelParameterName = "Wheat 2026"
        ' A negative nitrogen cost is refused before the other costs are looked at.
        param.NkgCost = -1
        Assert.False(param.updateDetail())
        Assert.Equal("N kg Cost is invalid", param.LastError)
        param.NkgCost = 1.2
        param.PkgCost = 3.4
        param.Price = 310
        Assert.True(param.updateDetail(), param.LastError)

        Dim again As New EvaluationModelParameter
        ' A second instance loaded in Edit mode by the new ID shows the values were read back from
        ' storage, not kept from the first object.
        Assert.True(again.loadDetail(EditModes.Edit, param.ID), again.LastError)
        Assert.Equal("Wheat 2026", again.EvaluationModelParameterName)
        ' The third argument is a precision, so both values are rounded to 6 decimal places before
        ' comparing.
        Assert.Equal(3.4, again.PkgCost, 6)
        Assert.Equal(310.0, again.Price, 6)
    End Sub

    ' Application comments: only the signed-in adviser's own list may add and delete.
    <Fact>
    Public Sub ApplicationCommentsOwnListOnly()
        Dim own As New ApplicationComment(ApplicationComment.KeyCols.AdviserID, S.AdviserID)
        Assert.True(own.CanAdd())
        Assert.True(own.CanDelete())
        ' ID + 1 names another adviser; that list can be edited but not added to or deleted from.
        Dim other As New ApplicationComment(ApplicationComment.KeyCols.AdviserID, S.AdviserID + 1)
        Assert.False(other.CanAdd())
        Assert.False(other.CanDelete())
        Assert.True(other.CanEdit())

        Assert.True(own.loadDetail(EditModes.Add, 0), own.LastError)
        own.applicationCommentName = "Broadcast"
        ' The name is set but the abbreviation is blank, so the save is refused.
        Assert.False(own.updateDetail())
        Assert.Equal("Abbreviation must not be blank", own.LastError)
        own.abbreviation = "BC"
        Assert.True(own.updateDetail(), own.LastError)
        Assert.Contains(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, S.AdviserID).getListRows().Rows.Cast(Of DataRow)(),
                        Function(r) CInt(r("ApplicationCommentID")) = own.ID)
    End Sub

    ' A note that holds text takes the adviser comment chosen with the comment list's Select menu.
    <Fact>
    Public Sub NoteWithTextTakesCommentChosenBySelect()
        SetWindowGlobals()
        Dim comment As New AdviserComment(AdviserComment.KeyCols.AdviserID, S.AdviserID)
        Assert.True(comment.loadDetail(EditModes.Add, 0), comment.LastError)
        comment.AdviserCommentName = "Sowing note"
        comment.Category = "Soil"
        ' The comment is stored as RTF; once it is inserted, box.Text holds its plain text "Sow
        ' after rain."
        comment.Comment = "{\rtf1\ansi Sow after rain.\par}"
        Assert.True(comment.updateDetail(), comment.LastError)
        Using window As New Form, note As New ctlDetailText
            window.Controls.Add(note)
            window.Show()
            Dim box As RichTextBox = CType(note.Controls.Find("richtext_Detail", True)(0), RichTextBox)
            box.Text = "Paddock is wet."
            ' The caret goes to the end so the typed text stays and the chosen comment can follow
            ' it.
            box.SelectionStart = box.TextLength
            ' The comment list opens inside button_Comment_Click, so a timer polling every 200 ms
            ' finds it, selects the new comment's row and calls the Select menu handler.
            Dim answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        Dim list As Form = Application.OpenForms.OfType(Of frmListAdviserComment)().FirstOrDefault()
                                        ' Keeps polling until the list form exists and is shown.
                                        If list Is Nothing OrElse Not list.Visible Then Return
                                        ' Stopped before acting so a later tick cannot select and
                                        ' click a second time.
                                        answer.Stop()
                                        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(list.Controls.Find("grdList", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                        ' Starting at 1 skips the header row; each data row's
                                        ' UserData holds a comment ID. With 4 grid rows, rows 1 to
                                        ' 3 are searched, and First throws if the new comment is
                                        ' not among them.
                                        Dim row As Integer = Enumerable.Range(1, grid.Rows.Count - 1).First(Function(r) CLng(grid.Rows(r).UserData) = comment.ID)
                                        grid.Select(row, 0, True)
                                        ' The handler is called directly through CallMember, with
                                        ' the list as sender, as its menu click would.
                                        CallMember(list, "menuItem_Click", list, EventArgs.Empty)
                                    End Sub
            answer.Start()
            Try
                CallMember(note, "button_Comment_Click", note, EventArgs.Empty)
            Finally
                ' Disposed in Finally so a failing click leaves no timer ticking into later tests.
                answer.Dispose()
            End Try
            AssertNoUiErrors()
            Assert.Contains("Paddock is wet.", box.Text)
            Assert.Contains("Sow after rain.", box.Text)
        End Using
    End Sub

End Class
