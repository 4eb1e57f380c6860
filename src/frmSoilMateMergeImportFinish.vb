''' <summary>
''' Shows the outcome of matching an imported merge document against the database, then writes that
''' import into the database. On load, each record of each listed collection in the
''' Merge.MergeImport passed to the constructor goes into one of three list views, chosen by its
''' match flags: new (no match), updated (matched and flagged as changed) or ignored (matched and
''' unchanged). The import button runs doImport, which walks the collections in parent-before-child
''' order. It adds unmatched records and edits matched, changed ones through the Data classes'
''' mergeDetail methods. Each add writes the new local ID back into the record's Merge.TableValue,
''' and later loops read those IDs through getTableID to link children to parents, so the order of
''' the loops keeps references valid. A failing merge shows a message and stops, leaving earlier
''' writes in place, while a full run ends with DialogResult OK.
''' </summary>
Public Class frmSoilMateMergeImportFinish

    ''' <summary>
    ''' Running counts of rows put into ListView_Updated, ListView_Ignored and ListView_New.
    ''' OutputToList uses each count as the index of the row it has just added, so the count must
    ''' equal that list's item count before each add. This holds only while the lists start empty
    ''' and nothing else adds rows. The counts are never reset, so they keep growing across every
    ''' collection listed on load.
    ''' </summary>
    Private m_countUpdated As Integer = 0
    Private m_countIgnored As Integer = 0
    Private m_countNew As Integer = 0

    ''' <summary>
    ''' The match result supplied by the caller. The load listing reads its collections, and
    ''' doImport also writes MatchID, MatchFound and MatchUpdated back into its records, so this
    ''' object carries state from one import click to the next.
    ''' </summary>
    Private m_mergeImport As Merge.MergeImport

    ''' <summary>
    ''' The merge import must already hold its match results, because the Load handler lists them
    ''' straight away and does no matching of its own.
    ''' </summary>
    Public Sub New(ByVal MergeImport As Merge.MergeImport)
        InitializeComponent()

        ' The icon comes from project resources and is set only after InitializeComponent has
        ' built the form.
        Me.Icon = My.Resources.SoilMate

        m_mergeImport = MergeImport

    End Sub

    ''' <summary>
    ''' Fills the three result lists once when the form loads. Each call lists one collection under
    ''' a fixed category label, so rows appear grouped by category in call order. That order is not
    ''' the order in which doImport writes the collections.
    ''' </summary>
    Private Sub frmSoilMateMergeImportFinish_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Details view is needed for the two sub-items added in OutputToList to show as the second
        ' and third columns.
        Me.ListView_New.View = View.Details
        Me.ListView_Updated.View = View.Details
        Me.ListView_Ignored.View = View.Details

        OutputToList(m_mergeImport.TableValueCollectionOrganisation, "Organisation")
        OutputToList(m_mergeImport.TableValueCollectionFarm, "Farm")
        OutputToList(m_mergeImport.TableValueCollectionPaddock, "Paddock")
        OutputToList(m_mergeImport.TableValueCollectionManagementZone, "ManagementZone")
        OutputToList(m_mergeImport.TableValueCollectionPaddockSection, "PaddockSection")
        OutputToList(m_mergeImport.TableValueCollectionLabTestGroup, "LabTestGroup")
        OutputToList(m_mergeImport.TableValueCollectionLabTest, "LabTest")
        OutputToList(m_mergeImport.TableValueCollectionLabTestGroupRALTEVIA, "LabTestGroupRALTEVIA")
        OutputToList(m_mergeImport.TableValueCollectionLabTestRALTEVIA, "LabTestRALTEVIA")
        OutputToList(m_mergeImport.TableValueCollectionLabTestRALTEVIAPlant, "LabTestRALTEVIAPlant")
        OutputToList(m_mergeImport.TableValueCollectionLabTestRALTEVIASoil, "LabTestRALTEVIASoil")
        OutputToList(m_mergeImport.TableValueCollectionLabTestAnalyte, "LabTestAnalyte")
        OutputToList(m_mergeImport.TableValueCollectionLabTestPrelogged, "LabTestPrelogged")

        OutputToList(m_mergeImport.TableValueCollectionRecommendation, "Recommendation")
        OutputToList(m_mergeImport.TableValueCollectionAdviser, "Adviser")
        OutputToList(m_mergeImport.TableValueCollectionAdviserComment, "AdviserComment")
        OutputToList(m_mergeImport.TableValueCollectionApplicationComment, "ApplicationComment")
        OutputToList(m_mergeImport.TableValueCollectionTimingComment, "TimingComment")

        OutputToList(m_mergeImport.TableValueCollectionContact, "Contact")
        OutputToList(m_mergeImport.TableValueCollectionEvaluationModelParameter, "EvaluationModelParameter")

        OutputToList(m_mergeImport.TableValueCollectionSeasonYear, "SeasonYear")
        OutputToList(m_mergeImport.TableValueCollectionOtherBlend, "OtherBlend")
        OutputToList(m_mergeImport.TableValueCollectionOtherBlendNutrient, "OtherBlendNutrient")

    End Sub

    ''' <summary>
    ''' Sorts each record of one collection into a list by its match flags. Not found goes to
    ''' ListView_New, found and updated goes to ListView_Updated, and found but not updated goes to
    ''' ListView_Ignored. Every row has three columns: the category label passed in, the record's
    ''' TableName, then either NewTableName or a fixed absence message. For example, a Farm record
    ''' with MatchFound True and MatchUpdated False lands in the ignored list as Farm, its
    ''' TableName, its NewTableName. An empty collection adds nothing.
    ''' </summary>
    Private Sub OutputToList(ByVal TableValueCollection As Merge.TableValueCollection, ByVal TableName As String)

        For Each tableItem As Merge.TableValue In TableValueCollection

            If tableItem.MatchFound Then
                If tableItem.MatchUpdated Then
                    ' Items.Add with the label creates the row, and the label becomes its first
                    ' column.
                    Me.ListView_Updated.Items.Add(TableName)
                    ' The row just added sits at index m_countUpdated because the counter still
                    ' holds the count from before the add. It is bumped only after both sub-items
                    ' are attached.
                    Me.ListView_Updated.Items(m_countUpdated).SubItems.Add(tableItem.TableName)
                    Me.ListView_Updated.Items(m_countUpdated).SubItems.Add(tableItem.NewTableName)
                    m_countUpdated += 1

                Else
                    Me.ListView_Ignored.Items.Add(TableName)
                    Me.ListView_Ignored.Items(m_countIgnored).SubItems.Add(tableItem.TableName)
                    Me.ListView_Ignored.Items(m_countIgnored).SubItems.Add(tableItem.NewTableName)

                    m_countIgnored += 1
                End If
            Else

                Me.ListView_New.Items.Add(TableName)
                Me.ListView_New.Items(m_countNew).SubItems.Add(tableItem.TableName)
                ' New records have no database counterpart, so the third column carries a fixed
                ' message in place of NewTableName.
                Me.ListView_New.Items(m_countNew).SubItems.Add("Does Not Exist in Database")
                m_countNew += 1

            End If
        Next

    End Sub

#Region "Import Tabel Data"

    ''' <summary>
    ''' Shows the wait cursor for the whole import. The Finally block puts the default cursor back
    ''' whether doImport returns normally, exits early after a merge error, or throws, and any
    ''' exception still propagates to the caller.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            doImport()

        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Writes the merge import in dependency order: season years, evaluation model parameters,
    ''' contacts, advisers and their comments, organisations, farms, paddocks, management zones,
    ''' paddock sections, lab test groups, lab tests and their result rows, prelogged tests,
    ''' analytes, other blends, recommendation groups, and last the recommendations with their
    ''' nested rows. Each add stores the new ID in tableValue.MatchID and sets MatchFound, and later
    ''' loops read these to find a parent by its import ID. The first failed mergeDetail shows
    ''' LastError and returns, and nothing already written is undone.
    ''' </summary>
    Private Sub doImport()

        ' One loop variable is shared by every For Each ... In loop below, and each loop assigns
        ' it afresh.
        Dim tableValue As Merge.TableValue = Nothing



        ' Season years are only added; matched ones, changed or not, are left alone. Added ones
        ' become matched, so management zones can later resolve SeasonYearID to the new local ID.
        For Each tableValue In m_mergeImport.TableValueCollectionSeasonYear

            If Not tableValue.MatchFound Then

                Dim sy As New Data.SeasonYear

                ' Add mode with ID 0 creates a new row, and the created ID is read back from sy.ID
                ' afterwards.
                If Not sy.mergeDetail(Data.EditModes.Add, 0, tableValue.ImportObject) Then
                    MsgBox("Error merging Season Year - " & sy.LastError)
                    Exit Sub
                End If

                ' Storing the new ID and marking the record matched but not updated means a second
                ' import click skips it rather than adding it again.
                tableValue.MatchID = sy.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        ' Evaluation model parameters follow the same add-only pattern. Their new IDs are needed
        ' later by the CSBPBNS soil evaluation rows under recommendations.
        For Each tableValue In m_mergeImport.TableValueCollectionEvaluationModelParameter

            If Not tableValue.MatchFound Then

                Dim evmp As New Data.EvaluationModelParameter

                If Not evmp.mergeDetail(Data.EditModes.Add, 0, tableValue.ImportObject) Then
                    MsgBox("Error merging Season Year - " & evmp.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = evmp.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        ' Contacts
        For Each tableValue In m_mergeImport.TableValueCollectionContact

            ' Contacts come before advisers and farms because both of those resolve their
            ' ContactID through this collection's MatchID values.
            Dim co As New Data.Contact

            ' The import object is cast once to the contact import type and serves both the Edit
            ' and the Add call.
            Dim coi As MergeDocumentContact = tableValue.ImportObject
            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then
                    ' Update
                    If Not co.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, coi) Then
                        MsgBox("Error merging update Contact - " & co.LastError)
                        Exit Sub
                    End If
                    ' A contact edit clears MatchUpdated once it succeeds, so a repeated import
                    ' click does not edit the same contact again.
                    tableValue.MatchUpdated = False
                End If
            Else

                If Not co.mergeDetail(Data.EditModes.Add, 0, coi) Then
                    MsgBox("Error merging add Contact - " & co.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = co.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' Adviser
        For Each tableValue In m_mergeImport.TableValueCollectionAdviser

            Dim addI As MergeDocumentAdviser = tableValue.ImportObject

            ' The adviser's ContactID is an import-side ID. getTableID maps it to the contact's
            ' TableValue, whose MatchID is the local contact ID, found by matching or set by the
            ' contact loop above. The lookup runs for every adviser, including matched, unchanged
            ' ones that are then skipped.
            Dim coTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionContact.getTableID(addI.ContactID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then
                    Dim ado As New Data.Adviser

                    ' Edit passes the existing local ID from MatchID, and the resolved contact ID
                    ' goes in as the last argument.
                    If Not ado.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, addI, coTableValue.MatchID) Then
                        MsgBox("Error merging Adviser - " & ado.LastError)
                        Exit Sub
                    End If
                End If
            Else

                ' added new, find parent
                Dim ado As New Data.Adviser

                If Not ado.mergeDetail(Data.EditModes.Add, 0, addI, coTableValue.MatchID) Then
                    MsgBox("Error merging Adviser - " & ado.LastError)
                    Exit Sub
                End If
                tableValue.MatchID = ado.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        ' adviser Comment
        For Each tableValue In m_mergeImport.TableValueCollectionAdviserComment

            ' Adviser comments find their parent adviser through ParentID, so they must run after
            ' the adviser loop has stored the IDs of newly added advisers.
            Dim ticTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionAdviser.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    ' The comment object is constructed with the AdviserID key column and the
                    ' parent adviser's local ID, and the same ID is passed again to mergeDetail.
                    Dim adic As New Data.AdviserComment(Data.AdviserComment.KeyCols.AdviserID, ticTableValue.MatchID)

                    If Not adic.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, ticTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging Adviser Comment - " & adic.LastError)
                        Exit Sub
                    End If

                End If
            Else

                ' added new, find parent

                Dim adic As New Data.AdviserComment(Data.AdviserComment.KeyCols.AdviserID, ticTableValue.MatchID)

                If Not adic.mergeDetail(Data.EditModes.Add, 0, ticTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging Adviser Comment - " & adic.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = adic.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        ' Application Comment
        For Each tableValue In m_mergeImport.TableValueCollectionApplicationComment

            ' Application and timing comments also resolve their parent adviser through ParentID.
            ' Recommendation blends later need their IDs and look both up by import ID.
            Dim acoTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionAdviser.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim acoi As MergeDocumentAdviserApplicationComment = tableValue.ImportObject
                    ' The object is constructed with the AdviserID key column and
                    ' g_currentUserAdviserID, while mergeDetail receives the imported parent
                    ' adviser's local ID.
                    Dim aco As New Data.ApplicationComment(Data.ApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID)

                    If Not aco.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, acoTableValue.MatchID, acoi) Then
                        MsgBox("Error merging Appliation Comment - " & aco.LastError)
                        Exit Sub
                    End If
                End If
            Else

                ' added new, find parent

                Dim acoi As MergeDocumentAdviserApplicationComment = tableValue.ImportObject
                Dim aco As New Data.ApplicationComment(Data.ApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID)

                If Not aco.mergeDetail(Data.EditModes.Add, 0, acoTableValue.MatchID, acoi) Then
                    MsgBox("Error merging Appliation Comment - " & aco.LastError)
                    Exit Sub

                End If

                tableValue.MatchID = aco.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        'Timing Comment
        For Each tableValue In m_mergeImport.TableValueCollectionTimingComment

            Dim ticTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionAdviser.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then
                    Dim ticoi As MergeDocumentAdviserTimingComment = tableValue.ImportObject
                    ' As with application comments, the constructor gets the current user's
                    ' adviser ID while mergeDetail gets the imported adviser's local ID.
                    Dim tic As New Data.TimingComment(Data.TimingComment.KeyCols.AdviserID, g_currentUserAdviserID)

                    If Not tic.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, ticTableValue.MatchID, ticoi) Then
                        MsgBox("Error merging Timing Comment - " & tic.LastError)
                        Exit Sub
                    End If

                End If
            Else

                ' added new, find parent
                Dim ticoi As MergeDocumentAdviserTimingComment = tableValue.ImportObject
                Dim tic As New Data.TimingComment(Data.TimingComment.KeyCols.AdviserID, g_currentUserAdviserID)

                If Not tic.mergeDetail(Data.EditModes.Add, 0, ticTableValue.MatchID, ticoi) Then
                    MsgBox("Error merging Timing Comment - " & tic.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = tic.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        ' Trading Names
        For Each tableValue In m_mergeImport.TableValueCollectionOrganisation

            ' Organisations have no parent to resolve and must be written before farms, which look
            ' them up by ParentID.
            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim tno As New Data.Organisation
                    Dim tnoi As MergeDocumentOrganisation = tableValue.ImportObject

                    If Not tno.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, tnoi) Then
                        MsgBox("Error merging Trading Name - " & tno.LastError)
                        Exit Sub
                    End If

                End If
            Else

                ' added new
                Dim tno As New Data.Organisation
                Dim tnoi As MergeDocumentOrganisation = tableValue.ImportObject

                If Not tno.mergeDetail(Data.EditModes.Add, 0, tnoi) Then
                    MsgBox("Error merging Trading Name - " & tno.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = tno.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' Farms
        For Each tableValue In m_mergeImport.TableValueCollectionFarm

            ' A farm needs two resolved links: its organisation through ParentID and its contact
            ' through the import object's ContactID. Both collections were written earlier in this
            ' method, so their MatchID values are local IDs by now. For example, a new farm under
            ' a new organisation receives the ID that the organisation loop just stored.
            Dim tnoTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionOrganisation.getTableID(tableValue.ParentID)
            Dim farmi As MergeDocumentOrganisationFarm = tableValue.ImportObject
            Dim coTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionContact.getTableID(farmi.ContactID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim farm As New Data.Farm

                    If Not farm.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, tnoTableValue.MatchID, farmi, coTableValue.MatchID) Then
                        MsgBox("Error merging Farm - " & farm.LastError)
                        Exit Sub
                    End If

                End If
            Else

                ' added new, find parent

                Dim farm As New Data.Farm

                If Not farm.mergeDetail(Data.EditModes.Add, 0, tnoTableValue.MatchID, farmi, coTableValue.MatchID) Then
                    MsgBox("Error merging Farm - " & farm.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = farm.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' Paddock
        For Each tableValue In m_mergeImport.TableValueCollectionPaddock

            ' Paddocks resolve their farm through ParentID, after the farm loop has recorded the
            ' IDs of added farms.
            Dim farmTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionFarm.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim pad As New Data.Paddock

                    If Not pad.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, farmTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging Paddock - " & pad.LastError)
                        Exit Sub
                    End If

                End If
            Else

                ' added new, find parent

                Dim pad As New Data.Paddock

                If Not pad.mergeDetail(Data.EditModes.Add, 0, farmTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging Paddock - " & pad.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = pad.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' Management Zone

        For Each tableValue In m_mergeImport.TableValueCollectionManagementZone

            ' A management zone links to a paddock through ParentID and to a season year through
            ' the import object's SeasonYearID. The season years were added at the start of the
            ' method, so that ID is already local.
            Dim mzi As MergeDocumentOrganisationFarmPaddockManagementZone = tableValue.ImportObject
            Dim sytTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionSeasonYear.getTableID(mzi.SeasonYearID)
            Dim padTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionPaddock.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then

                If tableValue.MatchUpdated Then

                    Dim mz As New Data.ManagementZone

                    If Not mz.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, padTableValue.MatchID, sytTableValue.MatchID, mzi) Then
                        MsgBox("Error merging Management Zone - " & mz.LastError)
                        Exit Sub
                    End If
                End If
            Else

                Dim mz As New Data.ManagementZone

                ' The new zone goes under the resolved paddock and season year, and its ID then
                ' becomes the parent for paddock sections.
                If Not mz.mergeDetail(Data.EditModes.Add, 0, padTableValue.MatchID, sytTableValue.MatchID, mzi) Then
                    MsgBox("Error merging Management Zone  - " & mz.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = mz.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        ' PaddockSection
        For Each tableValue In m_mergeImport.TableValueCollectionPaddockSection

            ' Paddock sections hang off management zones. Lab tests, prelogged tests and
            ' recommendation evaluations later resolve PaddockSectionID through this collection.
            Dim mzTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionManagementZone.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim ps As New Data.PaddockSection

                    If Not ps.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, mzTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging Paddock Section - " & ps.LastError)
                        Exit Sub
                    End If

                End If
            Else

                Dim ps As New Data.PaddockSection

                If Not ps.mergeDetail(Data.EditModes.Add, 0, mzTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging Paddock Section - " & ps.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = ps.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' labTestGroup
        For Each tableValue In m_mergeImport.TableValueCollectionLabTestGroup

            ' Lab test groups have no parent in the import and come before their RALTEVIA rows and
            ' their lab tests.
            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim ltg As New Data.LabTestGroup

                    If Not ltg.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging LabTestGroup - " & ltg.LastError)
                        Exit Sub
                    End If

                End If
            Else

                Dim ltg As New Data.LabTestGroup

                If Not ltg.mergeDetail(Data.EditModes.Add, 0, tableValue.ImportObject) Then
                    MsgBox("Error merging LabTestGroup - " & ltg.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = ltg.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' labTestGroupRALTEVIA
        For Each tableValue In m_mergeImport.TableValueCollectionLabTestGroupRALTEVIA

            ' The parent group is looked up once per record, and its local ID serves as the key in
            ' both branches below.
            Dim ltgTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTestGroup.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim ltgc As New Data.LabTestGroupRALTEVIA

                    ' Group RALTEVIA rows are keyed by the parent group's local ID. Both Edit and Add
                    ' pass ltgTableValue.MatchID, never this record's own MatchID.
                    If Not ltgc.mergeDetail(Data.EditModes.Edit, ltgTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging Lab Test Group RALTEVIA - " & ltgc.LastError)
                        Exit Sub
                    End If

                End If
            Else

                Dim ltgc As New Data.LabTestGroupRALTEVIA

                If Not ltgc.mergeDetail(Data.EditModes.Add, ltgTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging Lab Test Group RALTEVIA - " & ltgc.LastError)
                    Exit Sub
                End If

                ' MatchID is set from ltgc.ID after the add. Nothing later in this method looks up
                ' RALTEVIA group rows by ID.
                tableValue.MatchID = ltgc.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If

        Next

        ' LabTest
        For Each tableValue In m_mergeImport.TableValueCollectionLabTest

            ' A lab test needs its group through ParentID and its paddock section through the
            ' import object's PaddockSectionID, and both were written earlier in this method.
            Dim ltgTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTestGroup.getTableID(tableValue.ParentID)
            Dim labTestObj As MergeDocumentLabTestGroupLabTest = tableValue.ImportObject
            Dim psTableValue As Merge.TableValue = Me.m_mergeImport.TableValueCollectionPaddockSection.getTableID(labTestObj.PaddockSectionID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    ' Every imported lab test is built with RALTEVIA as its result source.
                    Dim ltg As New Data.LabTest(Data.LabTest.ResultSources.RALTEVIA)

                    If Not ltg.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, ltgTableValue.MatchID, labTestObj, psTableValue.MatchID) Then
                        MsgBox("Error merging Lab Test - " & ltg.LastError)
                        Exit Sub
                    End If

                End If
            Else

                Dim ltg As New Data.LabTest(Data.LabTest.ResultSources.RALTEVIA)

                If Not ltg.mergeDetail(Data.EditModes.Add, 0, ltgTableValue.MatchID, labTestObj, psTableValue.MatchID) Then
                    MsgBox("Error merging Lab Test - " & ltg.LastError)
                    Exit Sub
                End If

                ' New lab tests record their ID so their result rows, analytes, prelogged tests
                ' and recommendation evaluations can find them later.
                tableValue.MatchID = ltg.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' LabTestRALTEVIA
        For Each tableValue In m_mergeImport.TableValueCollectionLabTestRALTEVIA

            ' Result rows resolve their lab test through ParentID, so they run after the lab test
            ' loop has stored the IDs of added tests.
            Dim ltTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTest.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim ltc As New Data.LabTestRALTEVIA

                    ' As with the group RALTEVIA rows, the RALTEVIA, plant and soil result rows are keyed
                    ' by the parent lab test's local ID in both modes.
                    If Not ltc.mergeDetail(Data.EditModes.Edit, ltTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging LabTestRALTEVIA - " & ltc.LastError)
                        Exit Sub
                    End If

                End If
            Else

                Dim ltc As New Data.LabTestRALTEVIA

                If Not ltc.mergeDetail(Data.EditModes.Add, ltTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging Lab Test Group RALTEVIA - " & ltc.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = ltc.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' LabTestRALTEVIAPlant

        For Each tableValue In m_mergeImport.TableValueCollectionLabTestRALTEVIAPlant

            Dim ltTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTest.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    ' The plant object is built with Nothing as its constructor argument; only its
                    ' mergeDetail is used here.
                    Dim ltc As New Data.LabTestRALTEVIAPlant(Nothing)

                    If Not ltc.mergeDetail(Data.EditModes.Edit, ltTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging LabTestRALTEVIAPlant - " & ltc.LastError)
                        Exit Sub
                    End If

                End If
            Else

                Dim ltc As New Data.LabTestRALTEVIAPlant(Nothing)

                If Not ltc.mergeDetail(Data.EditModes.Add, ltTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging LabTestRALTEVIAPlant - " & ltc.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = ltc.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' LabTestRALTEVIASoil

        For Each tableValue In m_mergeImport.TableValueCollectionLabTestRALTEVIASoil

            Dim ltTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTest.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim ltc As New Data.LabTestRALTEVIASoil

                    If Not ltc.mergeDetail(Data.EditModes.Edit, ltTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging LabTestRALTEVIASoil - " & ltc.LastError)
                        Exit Sub
                    End If

                End If
            Else

                Dim ltc As New Data.LabTestRALTEVIASoil

                If Not ltc.mergeDetail(Data.EditModes.Add, ltTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging LabTestRALTEVIASoil - " & ltc.LastError)
                    Exit Sub
                End If

                tableValue.MatchID = ltc.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' Lab Test Prelogged
        For i As Integer = 1 To 2

            ' Two passes run over the prelogged collection. Records without a parent prelogged ID
            ' are written in pass 1, so children in pass 2 find their parent's new local ID
            ' through getTableID on this same collection.
            For Each tableValue In m_mergeImport.TableValueCollectionLabTestPrelogged

                Dim preloggedi As MergeDocumentLabTestPrelogged = tableValue.ImportObject

                ' The condition holds for exactly one value of i per record: i = 1 when no parent
                ' prelogged ID is given, i = 2 when one is. Each prelogged record is therefore
                ' processed once, and parent records are written before their children.
                If (i = 1 And Not preloggedi.ParentLabTestPreloggedIDSpecified) Or (i = 2 And preloggedi.ParentLabTestPreloggedIDSpecified) Then


                    Dim Parent_labTestGroupId As Long
                    Dim labTestId As Long
                    Dim paddockSectionID As Long

                    If preloggedi.ParentLabTestPreloggedIDSpecified Then

                        ' A child links to its parent through ParentLabTestPreloggedID. If no
                        ' record with that import ID is in the collection, the lookup yields
                        ' Nothing and Parent_labTestGroupId is not assigned.
                        Dim labTestGroupPreloggedTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTestPrelogged.getTableID(preloggedi.ParentLabTestPreloggedID)
                        If labTestGroupPreloggedTableValue IsNot Nothing Then Parent_labTestGroupId = labTestGroupPreloggedTableValue.MatchID

                    End If

                    ' A prelogged test links either to a lab test or, when no lab test ID is
                    ' given, to a paddock section. Only one of labTestId and paddockSectionID is
                    ' assigned for each record.
                    If preloggedi.LabTestIDSpecified Then

                        Dim labTestTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTest.getTableID(preloggedi.LabTestID)
                        If labTestTableValue IsNot Nothing Then labTestId = labTestTableValue.MatchID

                    Else

                        Dim psTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionPaddockSection.getTableID(preloggedi.PaddockSectionID)
                        paddockSectionID = psTableValue.MatchID

                    End If

                    ' A new LINQ to SQL data context is opened for each record and queried by
                    ' barcode. FirstOrDefault returns Nothing when no row has that barcode.
                    Dim linqContext As New Linq.SoilMate_LinqDataContext(g_connectionString)
                    Dim existingPrelogged As Linq.LabTestPrelogged = (From x In linqContext.LabTestPreloggeds _
                                                        Where x.Barcode = preloggedi.Barcode _
                                                        Select x).FirstOrDefault

                    ' A record whose barcode already exists in LabTestPreloggeds is skipped
                    ' entirely: it is neither added nor edited. Its TableValue keeps the MatchID
                    ' and flags it had before doImport ran.
                    If existingPrelogged Is Nothing Then

                        If tableValue.MatchFound Then
                            If tableValue.MatchUpdated Then

                                Dim ltp As New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Prelogged)

                                ' Edit gets the existing local ID plus the resolved parent,
                                ' paddock section and lab test IDs, in the same argument order as
                                ' Add.
                                If Not ltp.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, preloggedi, Parent_labTestGroupId, paddockSectionID, labTestId) Then
                                    MsgBox("Error merging LabTestPrelogged - " & ltp.LastError)
                                    Exit Sub
                                End If

                            End If
                        Else

                            'create new 
                            Dim ltp As New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Prelogged)

                            ' A newly added prelogged test records its ID, so children in pass 2
                            ' and recommendation SoilMate rows can link to it.
                            If Not ltp.mergeDetail(Data.EditModes.Add, 0, preloggedi, Parent_labTestGroupId, paddockSectionID, labTestId) Then
                                MsgBox("Error merging LabTestPrelogged - " & ltp.LastError)
                                Exit Sub
                            End If

                            ' update import object to show tableValue for Linking
                            tableValue.MatchID = ltp.ID
                            tableValue.MatchFound = True
                            tableValue.MatchUpdated = False

                        End If

                    End If

                End If

            Next

        Next

        ' LabTestAnalyte

        For Each tableValue In m_mergeImport.TableValueCollectionLabTestAnalyte

            ' The parent lab test is resolved through ParentID for every analyte, including
            ' matched ones that are then skipped.
            Dim ltTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionLabTest.getTableID(tableValue.ParentID)

            ' Analytes are only added, never edited. Added analytes are marked as matched so that
            ' a second import click does not add them again.
            If Not tableValue.MatchFound Then

                Dim lta As New Data.LabTestAnalyte

                If Not lta.mergeDetail(Data.EditModes.Add, 0, ltTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging LabTestAnalyte - " & lta.LastError)
                    Exit Sub
                End If

                ' Only the flags are set; the analyte's new ID is not kept in MatchID, and no
                ' later loop looks analytes up by ID.
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' OtherBlend
        For Each tableValue In m_mergeImport.TableValueCollectionOtherBlend

            ' Other blends have no parent to resolve. Nutrients need their IDs, and so do
            ' recommendation blends and blend actuals through OtherBlendID.
            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim ob As New Data.OtherBlend
                    If Not ob.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging OtherBlend - " & ob.LastError)
                        Exit Sub
                    End If
                End If
            Else

                ' added new, find parent
                Dim ob As New Data.OtherBlend
                If Not ob.mergeDetail(Data.EditModes.Add, 0, tableValue.ImportObject) Then
                    MsgBox("Error merging OtherBlend - " & ob.LastError)
                    Exit Sub
                End If
                tableValue.MatchID = ob.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' OtherBlendNutrient
        For Each tableValue In m_mergeImport.TableValueCollectionOtherBlendNutrient

            ' Nutrients resolve their other blend through ParentID, so they must follow the
            ' other-blend loop.
            Dim obTableValue As Merge.TableValue = m_mergeImport.TableValueCollectionOtherBlend.getTableID(tableValue.ParentID)

            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim obn As New Data.OtherBlendNutrient

                    If Not obn.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, obTableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging OtherBlendNutrient - " & obn.LastError)
                        Exit Sub
                    End If
                End If
            Else

                ' added new, find parent
                Dim obn As New Data.OtherBlendNutrient

                If Not obn.mergeDetail(Data.EditModes.Add, 0, obTableValue.MatchID, tableValue.ImportObject) Then
                    MsgBox("Error merging OtherBlendNutrient - " & obn.LastError)
                    Exit Sub
                End If
                tableValue.MatchID = obn.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' RecommendationGroup
        For Each tableValue In m_mergeImport.TableValueCollectionRecommendationGroup

            ' Recommendation groups come before recommendations, which resolve
            ' RecommendationGroupID through this collection when it is specified.
            If tableValue.MatchFound Then
                If tableValue.MatchUpdated Then

                    Dim rg As New Data.RecommendationGroup
                    If Not rg.mergeDetail(Data.EditModes.Edit, tableValue.MatchID, tableValue.ImportObject) Then
                        MsgBox("Error merging RecommendationGroup - " & rg.LastError)
                        Exit Sub
                    End If
                End If
            Else

                ' added new
                Dim rg As New Data.RecommendationGroup
                If Not rg.mergeDetail(Data.EditModes.Add, 0, tableValue.ImportObject) Then
                    MsgBox("Error merging RecommendationGroup - " & rg.LastError)
                    Exit Sub
                End If
                tableValue.MatchID = rg.ID
                tableValue.MatchFound = True
                tableValue.MatchUpdated = False

            End If
        Next

        ' Builds the set of import IDs that some recommendation names as its base. The Hashtable
        ' serves only as a set: its keys are base IDs and its values are Nothing. The Contains
        ' check avoids the ArgumentException that Hashtable.Add throws on a duplicate key when
        ' several recommendations share one base.
        Dim baseRecs As Hashtable = New Hashtable

        For Each tableValue In m_mergeImport.TableValueCollectionRecommendation

            Dim reci As MergeDocumentRecommendation = tableValue.ImportObject

            If (reci.BaseRecommendationIDSpecified) Then
                If Not baseRecs.Contains(reci.BaseRecommendationID) Then
                    baseRecs.Add(reci.BaseRecommendationID, Nothing)
                End If
            End If

        Next

        ' Recommendations
        ' Each pass runs over the whole collection, so base records are written in pass 1 ahead
        ' of the records that refer to them.
        For i = 1 To 2

            ' Pass 1 writes only recommendations that serve as bases, so dependants written in
            ' pass 2 can resolve BaseRecommendationID to a local ID.
            For Each tableValue In m_mergeImport.TableValueCollectionRecommendation

                Dim reci As MergeDocumentRecommendation = tableValue.ImportObject

                ' And binds tighter than Or, so this reads as (i = 1 And is a base) Or i = 2, and
                ' every record qualifies in pass 2. A base written in pass 1 is by then MatchFound
                ' with MatchUpdated False, so pass 2 sets createNotLinked False and skips it. For
                ' example, with records A and B where B's base is A, pass 1 writes only A, and
                ' pass 2 skips A and writes B with A's new ID.
                If i = 1 And baseRecs.ContainsKey(reci.RecommendationID) Or i = 2 Then
                    Dim rec As New Data.Recommendation


                    ' createNotLinked decides whether the record is written. It is True for
                    ' unmatched records and for matched, updated ones once their old row is
                    ' deleted, and False for matched, unchanged ones.
                    Dim createNotLinked As Boolean = False

                    If tableValue.MatchFound Then
                        If tableValue.MatchUpdated Then
                            ' found by update so delete existing
                            If Not rec.deleteDetailMerge(CInt(tableValue.MatchID), Nothing) Then
                                MsgBox("Error Deleting Recommendation - " & rec.LastError)
                                Exit Sub
                            End If
                            createNotLinked = True
                        Else
                            createNotLinked = False
                        End If
                    Else
                        createNotLinked = True
                    End If

                    If createNotLinked Then

                        ' The adviser is resolved for every written recommendation. The group and
                        ' base links are optional and stay 0 when their Specified flag is False.
                        Dim tvo As Merge.TableValue = m_mergeImport.TableValueCollectionAdviser.getTableID(reci.AdviserID)


                        Dim RecommendationGroupID As Long = 0
                        If reci.RecommendationGroupIDSpecified Then
                            Dim tvog As Merge.TableValue = m_mergeImport.TableValueCollectionRecommendationGroup.getTableID(reci.RecommendationGroupID)
                            ' tvog's MatchID is the local group ID, recorded either by the
                            ' recommendation group loop or by matching.
                            RecommendationGroupID = tvog.MatchID
                        End If

                        Dim BaseRecommendationID As Long = 0
                        If reci.BaseRecommendationIDSpecified Then
                            ' For an added base, pass 1 of this loop set its MatchID; for an
                            ' existing base, the MatchID came from matching.
                            Dim tvor As Merge.TableValue = m_mergeImport.TableValueCollectionRecommendation.getTableID(reci.BaseRecommendationID)
                            BaseRecommendationID = tvor.MatchID
                        End If

                        If Not rec.mergeDetail(Data.EditModes.Add, 0, reci, tvo.MatchID, RecommendationGroupID, BaseRecommendationID) Then
                            MsgBox("Error merging Recommendation - " & rec.LastError)
                            Exit Sub
                        End If

                        ' update import object to show was found for Linking
                        tableValue.MatchID = rec.ID
                        tableValue.MatchFound = True
                        tableValue.MatchUpdated = False

                        ' do RecommendationRALTEVIA
                        If reci.RecommendationRALTEVIA IsNot Nothing Then
                            ' RALTEVIA rows are nested inside the import object rather than held
                            ' in a collection. They are added straight under the new
                            ' recommendation's ID, and no MatchID is recorded for them.
                            For Each recCSBPi As MergeDocumentRecommendationRecommendationRALTEVIA In reci.RecommendationRALTEVIA

                                Dim receval As New Data.RecommendationRALTEVIA
                                If Not receval.MergeDetail(Data.EditModes.Add, 0, rec.ID, recCSBPi) Then
                                    MsgBox("Error Adding RecommendationEvaluation - " & receval.LastError)
                                    Exit Sub
                                End If
                            Next
                        End If

                        ' do RecommendationEvaluation
                        Dim evalTable As Merge.TableValueCollection = m_mergeImport.TableTableValueCollection("RecommendationEvaluation")
                        ' evalTable is the collection fetched by name from
                        ' TableTableValueCollection. Each added evaluation records its new ID
                        ' there, so the blend rates and blend actual rates written after all
                        ' evaluations of this recommendation can resolve
                        ' RecommendationEvaluationID.
                        For Each recEvali As MergeDocumentRecommendationRecommendationEvaluation In reci.RecommendationEvaluation

                            Dim receval As New Data.RecommendationEvaluation
                            Dim PaddockSectionID As Long = 0
                            Dim LabTestID As Long = 0

                            ' When a lab test is given, the paddock-section flag on the import
                            ' object itself is cleared before mergeDetail receives it, which
                            ' leaves the lab test as the only specified link and PaddockSectionID
                            ' at 0. Otherwise the paddock section is resolved and LabTestID stays
                            ' 0.
                            If recEvali.LabTestIDSpecified Then
                                recEvali.PaddockSectionIDSpecified = False
                                Dim tvol As Merge.TableValue = m_mergeImport.TableValueCollectionLabTest.getTableID(recEvali.LabTestID)
                                LabTestID = tvol.MatchID
                            Else
                                Dim tvop As Merge.TableValue = m_mergeImport.TableValueCollectionPaddockSection.getTableID(recEvali.PaddockSectionID)
                                PaddockSectionID = tvop.MatchID
                            End If

                            If Not receval.mergeDetail(Data.EditModes.Add, 0, rec.ID, recEvali, LabTestID, PaddockSectionID) Then
                                MsgBox("Error Adding RecommendationEvaluation - " & receval.LastError)
                                Exit Sub
                            End If

                            ' update evaluation Table for linkage adding
                            Dim tvEva As Merge.TableValue = evalTable.getTableID(recEvali.RecommendationEvaluationID)
                            ' Only MatchFound and MatchID are set here; MatchUpdated is left as it
                            ' was.
                            tvEva.MatchFound = True
                            tvEva.MatchID = receval.ID

                            If recEvali.RecommendationEvaluationCSBPBNSSoil IsNot Nothing Then
                                ' evaluation CSBPBNS Soil
                                For Each recEvalCSBPBNSi As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil In recEvali.RecommendationEvaluationCSBPBNSSoil

                                    ' Each soil row resolves its evaluation model parameter by
                                    ' import ID, and those parameters were added near the start of
                                    ' doImport.
                                    Dim tvEvmp As Merge.TableValue = m_mergeImport.TableValueCollectionEvaluationModelParameter.getTableID(recEvalCSBPBNSi.EvaluationModelParameterID)

                                    ' The object is constructed with the key column name and the
                                    ' new evaluation's ID, and that ID is passed again to
                                    ' mergeDetail as its second argument.
                                    Dim recevalbnssoil As New Data.RecommendationEvaluationCSBPBNSSoil("RecommendationEvaluationID", receval.ID)

                                    If Not recevalbnssoil.mergeDetail(Data.EditModes.Add, receval.ID, tvEvmp.MatchID, recEvalCSBPBNSi) Then
                                        MsgBox("Error Adding RecommendationEvaluationRALTEVIASoil - " & recevalbnssoil.LastError)
                                        Exit Sub
                                    End If

                                Next
                            End If

                            ' Evaluation RALTEVIA Lime
                            If recEvali.RecommendationEvaluationRALTEVIALime IsNot Nothing Then
                                For Each recEvalRALTEVIALimei As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRALTEVIALime In recEvali.RecommendationEvaluationRALTEVIALime

                                    Dim recevalLime As New Data.RecommendationEvaluationRALTEVIALime

                                    ' Lime, ryegrass and analyte rows all pass the new
                                    ' evaluation's ID as the second argument of mergeDetail, the
                                    ' place where the top-level Add calls pass 0.
                                    If Not recevalLime.mergeDetail(Data.EditModes.Add, receval.ID, recEvalRALTEVIALimei) Then
                                        MsgBox("Error Adding RecommendationEvaluationRALTEVIALime - " & recevalLime.LastError)
                                        Exit Sub
                                    End If

                                Next
                            End If

                            ' Evaluation RegraseNsLink
                            If recEvali.RecommendationEvaluationRyegrassNSLink IsNot Nothing Then
                                For Each recEvalRyegrassNSLinki As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRyegrassNSLink In recEvali.RecommendationEvaluationRyegrassNSLink

                                    Dim recevalRyegrass As New Data.RecommendationEvaluationRyegrassNSLink

                                    If Not recevalRyegrass.mergeDetail(Data.EditModes.Add, receval.ID, recEvalRyegrassNSLinki) Then
                                        MsgBox("Error Adding RecommendationEvaluationRyegrassNSLink - " & recevalRyegrass.LastError)
                                        Exit Sub
                                    End If

                                Next
                            End If

                            ' Evaluation Analyte
                            If recEvali.RecommendationEvaluationAnalyte IsNot Nothing Then
                                For Each recEvalAnalytei As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationAnalyte In recEvali.RecommendationEvaluationAnalyte

                                    Dim recevalAnalyte As New Data.RecommendationEvaluationAnalyte

                                    If Not recevalAnalyte.mergeDetail(Data.EditModes.Add, receval.ID, recEvalAnalytei) Then
                                        MsgBox("Error Adding RecommendationEvaluationAnalyte - " & recevalAnalyte.LastError)
                                        Exit Sub
                                    End If

                                Next
                            End If



                        Next

                        ' do Recommendation Blend
                        If reci.RecommendationBlend IsNot Nothing Then
                            ' Each blend resolves its timing and application comments by import
                            ' ID; both were written in the adviser section earlier. The other
                            ' blend is optional and stays 0 unless OtherBlendIDSpecified is set.
                            For Each recBlendi As MergeDocumentRecommendationRecommendationBlend In reci.RecommendationBlend
                                Dim tvot As Merge.TableValue = m_mergeImport.TableValueCollectionTimingComment.getTableID(recBlendi.TimingCommentID)
                                Dim tvoa As Merge.TableValue = m_mergeImport.TableValueCollectionApplicationComment.getTableID(recBlendi.ApplicationCommentID)
                                Dim OtherblendID As Long = 0

                                If recBlendi.OtherBlendIDSpecified Then
                                    Dim tvoo As Merge.TableValue = m_mergeImport.TableValueCollectionOtherBlend.getTableID(recBlendi.OtherBlendID)
                                    OtherblendID = tvoo.MatchID
                                End If

                                Dim recBlend As New Data.RecommendationBlend
                                ' RecommendationBlend.MergeDetail takes the recommendation's ID
                                ' directly after the mode, and recBlend.ID then becomes the parent
                                ' of its rates.
                                If Not recBlend.MergeDetail(Data.EditModes.Add, rec.ID, recBlendi, tvot.MatchID, tvoa.MatchID, OtherblendID) Then
                                    MsgBox("Error Adding RecommendationBlend - " & recBlend.LastError)
                                    Exit Sub
                                End If

                                ' do Recommendation Blend Rate
                                If recBlendi.RecommendationBlendRate IsNot Nothing Then
                                    For Each recRatei As MergeDocumentRecommendationRecommendationBlendRecommendationBlendRate In recBlendi.RecommendationBlendRate

                                        ' A rate links a blend to an evaluation of the same
                                        ' recommendation, looked up in evalTable, which the
                                        ' evaluation loop above has just filled with local IDs.
                                        Dim tvoe As Merge.TableValue = evalTable.getTableID(recRatei.RecommendationEvaluationID)
                                        Dim recRate As New Data.RecommendationBlendRate()
                                        If Not recRate.mergeDetail(Data.EditModes.Add, 0, recBlend.ID, recRatei, tvoe.MatchID) Then
                                            MsgBox("Error Adding RecommendationBlendRate - " & recRate.LastError)
                                            Exit Sub
                                        End If
                                    Next
                                End If

                            Next
                        End If

                        ' do Recommendation Blend Actual
                        If reci.RecommendationBlendActual IsNot Nothing Then
                            ' Blend actuals repeat the blend pattern, except that mergeDetail
                            ' takes 0 and then the recommendation ID, and their rates hang off
                            ' recBlendA.ID.
                            For Each recBlendi As MergeDocumentRecommendationRecommendationBlendActual In reci.RecommendationBlendActual
                                Dim tvot As Merge.TableValue = m_mergeImport.TableValueCollectionTimingComment.getTableID(recBlendi.TimingCommentID)
                                Dim tvoa As Merge.TableValue = m_mergeImport.TableValueCollectionApplicationComment.getTableID(recBlendi.ApplicationCommentID)
                                Dim OtherblendID As Long = 0

                                If recBlendi.OtherBlendIDSpecified Then
                                    Dim tvoo As Merge.TableValue = m_mergeImport.TableValueCollectionOtherBlend.getTableID(recBlendi.OtherBlendID)
                                    OtherblendID = tvoo.MatchID
                                End If

                                Dim recBlendA As New Data.RecommendationBlendActual
                                If Not recBlendA.mergeDetail(Data.EditModes.Add, 0, rec.ID, recBlendi, tvot.MatchID, tvoa.MatchID, OtherblendID) Then
                                    MsgBox("Error Adding RecommendationBlendActual - " & recBlendA.LastError)
                                    Exit Sub
                                End If

                                ' do Recommendation Blend Actual Rate
                                If recBlendi.RecommendationBlendActualRate IsNot Nothing Then
                                    For Each recRatei As MergeDocumentRecommendationRecommendationBlendActualRecommendationBlendActualRate In recBlendi.RecommendationBlendActualRate

                                        Dim tvoe As Merge.TableValue = evalTable.getTableID(recRatei.RecommendationEvaluationID)
                                        Dim recRate As New Data.RecommendationBlendActualRate()
                                        If Not recRate.mergeDetail(Data.EditModes.Add, 0, recBlendA.ID, recRatei, tvoe.MatchID) Then
                                            MsgBox("Error Adding RecommendationBlendActualRate - " & recRate.LastError)
                                            Exit Sub
                                        End If
                                    Next
                                End If

                            Next
                        End If

                        ' do soil mate 
                        If reci.RecommendationSoilMate IsNot Nothing Then

                            ' rssTable is fetched by name, and each added SoilMate row records its
                            ' local ID there under its RecommendationSoilMateID.
                            Dim rssTable As Merge.TableValueCollection = m_mergeImport.TableTableValueCollection("RecommendationSoilMate")

                            For Each recSoilMateI As MergeDocumentRecommendationRecommendationSoilMate In reci.RecommendationSoilMate

                                ' find linked bounded Soil test
                                Dim tvol As Merge.TableValue = m_mergeImport.TableValueCollectionLabTestPrelogged.getTableID(recSoilMateI.LabTestPreloggedID)

                                ' The linked prelogged test's MatchID comes from the prelogged
                                ' loop, which ran before the recommendations.
                                Dim recSM As New Data.RecommendationSoilMate

                                If Not recSM.mergeDetail(Data.EditModes.Add, 0, rec.ID, recSoilMateI, tvol.MatchID) Then
                                    MsgBox("Error Adding RecommendationSoilMate - " & recSM.LastError)
                                    Exit Sub
                                End If

                                Dim tvss As Merge.TableValue = rssTable.getTableID(recSoilMateI.RecommendationSoilMateID)
                                tvss.MatchFound = True
                                tvss.MatchID = recSM.ID

                            Next

                        End If

                    End If

                End If


            Next

        Next

        ' Reached only when every merge succeeded, because any failure has already returned after
        ' showing its own message.
        MsgBox("Import Complete")

        ' When the form is shown with ShowDialog, setting DialogResult closes it and hands OK back
        ' to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

#End Region

End Class
