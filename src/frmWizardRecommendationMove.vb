' Moves a set of recommendations and lab tests from their current paddock sections onto sections
' in another paddock of the same farm. Page 0 picks the destination paddock, and
' LoadManagementZones builds one ManagementZoneRow per distinct original zone and one
' PaddockSectionRow per distinct section, with each section row sharing its zone's row. Page 1
' lets the user pick or name a target zone per original zone, and LoadPaddockSections then matches
' each section by name inside that zone. On Finish, missing zones and then missing sections are
' created, and evaluations and lab tests are repointed inside one SQL transaction that is
' committed only when both moves succeed.
Imports SoilMate.Data
Public Class frmWizardRecommendationMove

    ''' <summary>
    ''' A collection using the ManagementZone ID as key
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ManagementZoneRowCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Appends with no duplicate check; LoadManagementZones calls Contains first so each
        ''' original zone ID is added once.
        ''' </summary>
        Public Function Add(ByVal value As ManagementZoneRow) As Integer

            Return MyBase.List.Add(value)

        End Function

        Public Sub Remove(ByVal value As ManagementZoneRow)

            ' A Nothing argument is ignored rather than passed to the underlying list.
            If value Is Nothing Then Return

            MyBase.List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As ManagementZoneRow) As Boolean

            Return MyBase.List.Contains(value)

        End Function

        ''' <summary>
        ''' Linear search keyed on the original zone's ID, not on the row object, so two rows built
        ''' for the same zone count as a match.
        ''' </summary>
        Public Function Contains(ByVal ManagementZoneID As Long) As Boolean

            For Each value As ManagementZoneRow In MyBase.List
                If value.OriginalManagementZone.ID = ManagementZoneID Then Return True
            Next

            Return False

        End Function

        ''' <summary>
        ''' Default property, so m_managementZoneRows(id) and .Item(id) both search by original zone
        ''' ID rather than by list position; an unknown ID returns Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal ManagementZoneID As Integer) As ManagementZoneRow
            Get
                For Each zoneRow As ManagementZoneRow In MyBase.List
                    If zoneRow.OriginalManagementZone.ID = ManagementZoneID Then Return zoneRow
                Next

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Pairs an existing management zone with its counterpart in the destination paddock for the
    ''' same season year. NewManagementZone holds an existing target zone, and while it is Nothing,
    ''' CreateManagementZoneName names the zone to create.
    ''' </summary>
    Public Class ManagementZoneRow

        Public OriginalManagementZone As ManagementZone
        Public NewManagementZone As ManagementZone
        Public CreateManagementZoneName As String
        Public NewPaddockID As Long
        Public SeasonYear As SeasonYear

        ''' <summary>
        ''' The constructor loads the original zone and its season year, then looks for a target
        ''' zone among those in NewPaddockID for that same season year.
        ''' </summary>
        Public Sub New(ByVal ManagementZoneID As Long, ByVal NewPaddockID As Long)

            OriginalManagementZone = New ManagementZone()
            OriginalManagementZone.loadDetail(EditModes.Edit, ManagementZoneID)

            SeasonYear = New SeasonYear()
            SeasonYear.loadDetail(EditModes.Edit, OriginalManagementZone.SeasonYearID)

            Me.NewPaddockID = NewPaddockID

            CreateManagementZoneName = ""

            Dim zoneList As ManagementZone = New ManagementZone(ManagementZone.KeyCols.SeasonYearID_PaddockID, SeasonYear.ID, NewPaddockID)

            Dim row As DataRow
            Dim allID As Integer = 0
            ' The first zone whose name starts with "All" is taken as the default target; if none
            ' does, NewManagementZone stays Nothing and a new zone will be created.
            For Each row In zoneList.getListRows(Nothing).Rows
                If CType(row("ManagementZoneName"), String).StartsWith("All") Then
                    allID = CType(row("ManagementZoneID"), Integer)
                    Exit For
                End If
            Next

            ' -- Find an All in this list
            If allID > 0 Then
                NewManagementZone = New ManagementZone
                NewManagementZone.loadDetail(EditModes.Edit, allID)
            End If

        End Sub

        ''' <summary>
        ''' An existing target zone's name wins; otherwise a typed name is used, or a default such
        ''' as "All of North" for a destination paddock named North.
        ''' </summary>
        Public ReadOnly Property NewManagementZoneName() As String
            Get
                If Not NewManagementZone Is Nothing Then
                    Return NewManagementZone.ManagementZoneName
                End If

                ' An empty name, including one the user cleared in the grid, is replaced by the
                ' default and cached, so the paddock is loaded at most once per empty name.
                If CreateManagementZoneName.CompareTo("") = 0 Then
                    ' -- default
                    Dim newPaddock As Paddock = New Paddock()
                    newPaddock.loadDetail(EditModes.Edit, NewPaddockID)
                    CreateManagementZoneName = "All of " & newPaddock.PaddockName
                End If

                Return CreateManagementZoneName

            End Get

        End Property

    End Class

    ''' <summary>
    ''' A collection using the PaddockSection ID as key
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PaddockSectionRowCollection
        Inherits CollectionBase

        Public Function Add(ByVal value As PaddockSectionRow) As Integer

            Return MyBase.List.Add(value)

        End Function

        Public Sub Remove(ByVal value As PaddockSectionRow)

            If value Is Nothing Then Return

            MyBase.List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As PaddockSectionRow) As Boolean

            Return MyBase.List.Contains(value)

        End Function

        Public Function Contains(ByVal PaddockSectionID As Long) As Boolean

            For Each value As PaddockSectionRow In MyBase.List
                If value.OriginalPaddockSection.ID = PaddockSectionID Then Return True
            Next

            Return False

        End Function

        Default Public ReadOnly Property Item(ByVal PaddockSectionID As Integer) As PaddockSectionRow
            Get
                For Each sectionRow As PaddockSectionRow In MyBase.List
                    If sectionRow.OriginalPaddockSection.ID = PaddockSectionID Then Return sectionRow
                Next

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Pairs an original paddock section with a same-named section in the target zone, or with a
    ''' name for a section to create there.
    ''' </summary>
    Public Class PaddockSectionRow

        Public ManagementZoneRow As ManagementZoneRow
        Public OriginalPaddockSection As PaddockSection
        Public NewPaddockSection As PaddockSection
        Public CreatePaddockSectionName As String
        Private m_newManagementZoneID As Long

        ''' <summary>
        ''' A NewManagementZoneID below 1, as LoadManagementZones passes, stores the zone but does
        ''' no lookup until the property is set later.
        ''' </summary>
        Public Sub New(ByVal PaddockSectionID As Long, ByVal NewManagementZoneID As Long)

            OriginalPaddockSection = New PaddockSection()
            OriginalPaddockSection.loadDetail(EditModes.Edit, PaddockSectionID)

            m_newManagementZoneID = NewManagementZoneID

            CreatePaddockSectionName = ""

            updateNewManagementZone()

        End Sub

        ''' <summary>
        ''' Setting the zone re-runs the name match, so assigning it from LoadPaddockSections is
        ''' what finds an existing section.
        ''' </summary>
        Public Property NewManagementZoneID() As Long
            Get
                Return m_newManagementZoneID
            End Get
            Set(ByVal value As Long)
                m_newManagementZoneID = value
                updateNewManagementZone()
            End Set
        End Property

        Private Sub updateNewManagementZone()

            ' No target zone yet, so there is nothing to search.
            If m_newManagementZoneID < 1 Then Return

            Dim sectionList As PaddockSection = New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, m_newManagementZoneID)

            Dim row As DataRow
            Dim id As Integer = 0
            ' Names must be equal under String.CompareTo; the first equal name is used.
            For Each row In sectionList.getListRows(Nothing).Rows
                If CType(row("PaddockSectionName"), String).CompareTo(OriginalPaddockSection.PaddockSectionName) = 0 Then
                    id = row("PaddockSectionID")
                    Exit For
                End If
            Next

            ' NewPaddockSection is overwritten on a match. Without one it keeps its previous
            ' value only while that section belongs to the target zone.
            If id > 0 Then
                NewPaddockSection = New PaddockSection
                NewPaddockSection.loadDetail(EditModes.Edit, id)
            ElseIf Not NewPaddockSection Is Nothing AndAlso NewPaddockSection.ManagementZoneID <> m_newManagementZoneID Then
                NewPaddockSection = Nothing
            End If

            Return

        End Sub

        ''' <summary>
        ''' An existing section's name wins; otherwise a typed name, or the original section's name
        ''' when none was typed.
        ''' </summary>
        Public ReadOnly Property NewPaddockSectionName() As String
            Get
                If Not NewPaddockSection Is Nothing Then
                    Return NewPaddockSection.PaddockSectionName
                End If

                If CreatePaddockSectionName.CompareTo("") = 0 Then CreatePaddockSectionName = OriginalPaddockSection.PaddockSectionName

                Return CreatePaddockSectionName

            End Get

        End Property

    End Class


    Private m_farmID As Long = 0
    Private m_ID As Long = 0
    Private m_initialPaddockID As Long
    Private m_newPaddockID As Long = 0
    Private m_newManagementZoneID As Long = 0
    Private m_newPaddockSectionID As Long = 0
    Private m_labTests As ArrayList = New ArrayList()
    Private m_recommendations As ArrayList = New ArrayList()
    ''' <summary>
    ''' IDs of every paddock section involved, as returned by the explorer in the constructor;
    ''' entries may repeat.
    ''' </summary>
    Private m_paddockSections As ArrayList
    Private m_managementZoneRows As ManagementZoneRowCollection
    Private m_paddockSectionRows As PaddockSectionRowCollection
    ''' <summary>
    ''' Starts True so the first Next on page 0 builds the zone grid; each paddock text change sets
    ''' it again.
    ''' </summary>
    Private m_paddockChanged As Boolean = True
    ''' <summary>
    ''' Set just before a picker dialog opens so the next AfterEdit on either grid is swallowed
    ''' instead of being read as a typed name.
    ''' </summary>
    Private m_ignoreEdit As Boolean = False
    Private m_cancel As Boolean = False
    Private m_dataUtil As DataUtil = New DataUtil()

    ''' <summary>
    ''' The explorer is loaded for ID, and the two lists are handed to GetPaddockSections;
    ''' MoveRecommendations and MoveLabTest later read them as recommendation and lab test IDs.
    ''' </summary>
    Public Sub New(ByVal Explorer As IGetPaddockSections, ByVal ID As Long, Optional ByVal PaddockID As Long = 0)
        MyBase.New()

        InitializeComponent()

        Icon = g_iconMove

        m_ID = ID
        m_initialPaddockID = PaddockID
        m_farmID = Explorer.GetFarmID(m_ID)
        CType(Explorer, Data.Explorer).loadDetail(EditModes.Edit, m_ID)
        m_paddockSections = Explorer.GetPaddockSections(m_labTests, m_recommendations)

    End Sub

    Private Sub frmWizardRecommendationMove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' -- Initialise Paddock Name
        Dim initialPaddock As Paddock = New Paddock()
        ' Preselects the paddock only when the optional PaddockID loads; otherwise page 0 blocks
        ' Next until one is chosen.
        If initialPaddock.loadDetail(EditModes.Edit, m_initialPaddockID) Then
            m_newPaddockID = m_initialPaddockID
            text_Paddock.Text = initialPaddock.PaddockName
        End If

    End Sub

    Private Sub button_PaddockSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_PaddockSelect.Click

        ' -- Create a list of paddocks
        Dim selectedPaddock As Paddock = New Paddock(Paddock.KeyCols.FarmID, m_farmID)

        Dim value As Object = Nothing
        ' The current choice is passed so the list form can highlight it; with none, Nothing is
        ' passed.
        If m_newPaddockID > 0 Then
            value = m_newPaddockID
        End If

        ' On OK, selectList has already reloaded selectedPaddock with the picked ID, so its ID and
        ' name are the selection; the text change marks the zones for reloading.
        If selectList(selectedPaddock, value) = Windows.Forms.DialogResult.OK Then
            m_newPaddockID = selectedPaddock.ID
            text_Paddock.Text = selectedPaddock.PaddockName
        End If

    End Sub

    Private Sub wizard_Main_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.NextButtonClick

        ' Page 0 validates the paddock and builds the zone grid; page 1 rebuilds the section grid
        ' every time, so zone choices made on page 1 flow into the section matching.
        Select Case wizard_Main.SelectedPageIndex

            Case 0
                ' -- Check that a Paddock has been selected
                If m_newPaddockID <= 0 Then
                    error_MoveRecommendation.SetError(text_Paddock, "No Paddock Selected")
                    e.Cancel = True
                    Return
                Else
                    error_MoveRecommendation.SetError(text_Paddock, "")
                End If

                ' Skipped when the paddock is unchanged, so going back and forward keeps the zone
                ' choices already made.
                If m_paddockChanged Then LoadManagementZones()

            Case 1
                LoadPaddockSections()

        End Select

    End Sub

    ''' <summary>
    ''' Finish may be pressed on an earlier page, so this runs the same loading the skipped Next
    ''' clicks would have done. On page 2 or later nothing is reloaded and the grid edits stand.
    ''' </summary>
    Private Function completeWizard() As Boolean

        If wizard_Main.SelectedPageIndex < 1 Then

            ' -- Check that a Paddock has been selected
            If m_newPaddockID <= 0 Then
                error_MoveRecommendation.SetError(text_Paddock, "No Paddock Selected")
                Return False
            Else
                error_MoveRecommendation.SetError(text_Paddock, "")
            End If

            If m_paddockChanged Then LoadManagementZones()

        End If

        If wizard_Main.SelectedPageIndex < 2 Then LoadPaddockSections()

        Return True

    End Function

    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick

        ' Stops without a message when no paddock is selected; the error provider already marks
        ' the box.
        If Not completeWizard() Then Return

        ' -- Verify all Management Zones and PaddockSections are valid. If not prompt the user to create them or drop the recommendation
        If CreateManagementZones() AndAlso CreatePaddockSections() Then

            ' -- Open a transaction
            Dim error_message As String = Nothing
            Dim transaction As SqlClient.SqlTransaction = DataUtil.OpenTransaction(error_message)

            If transaction Is Nothing Then
                MessageBox.Show("Error opening transaction - " & error_message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            ' Lab tests are moved only when every evaluation moved. Each move method rolls back on
            ' its own failure, so only the success path needs a commit here.
            Dim moved As Boolean = (MoveRecommendations(transaction)) AndAlso (MoveLabTest(transaction))
            If moved Then

                ' -- Issue the commit.
                transaction.Commit()

            End If

            ' -- Close the transaction
            DataUtil.CloseTransaction(transaction)

            ' OK is set only after a commit, so a failed move leaves the form open.
            If moved Then Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Else
            MsgBox("The Operation was cancelled due to a previous failure.")
        End If

        Return

    End Sub

    Private Sub flex_ManagementZones_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flex_ManagementZones.CellButtonClick

        ' Column 5 holds the original zone ID written by LoadManagementZones; it is the collection
        ' key, not a row index.
        Dim managementZoneRowIndex As Integer = CInt(flex_ManagementZones(e.Row, 5))
        Dim zoneRow As ManagementZoneRow = m_managementZoneRows.Item(managementZoneRowIndex)


        ' -- Create a list of Management Zones for the current paddock 
        Dim seasonYearID As Long = zoneRow.SeasonYear.ID
        Dim originalID As Long = 0

        ' The picker lists only zones in the destination paddock for the same season year as the
        ' original zone.
        Dim zoneList As ManagementZone = New ManagementZone(ManagementZone.KeyCols.SeasonYearID_PaddockID, seasonYearID, m_newPaddockID)

        If Not zoneRow.NewManagementZone Is Nothing Then
            originalID = zoneRow.NewManagementZone.ID
        End If

        m_ignoreEdit = True
        If selectList(zoneList, originalID) = Windows.Forms.DialogResult.OK Then
            ' selectList has loaded zoneList with the chosen ID, so the list object itself becomes
            ' the target zone. Column 3 marks an existing zone, column 4 one to create.
            zoneRow.NewManagementZone = zoneList
            flex_ManagementZones(e.Row, 2) = zoneList.ManagementZoneName
            flex_ManagementZones(e.Row, 3) = True
            flex_ManagementZones(e.Row, 4) = False
            zoneRow.CreateManagementZoneName = ""
        End If

    End Sub

    Private Sub flex_PaddockSections_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flex_PaddockSections.CellButtonClick

        ' Column 7 holds the original section ID, the key into m_paddockSectionRows.
        Dim paddockSectionRowIndex As Integer = CInt(flex_PaddockSections(e.Row, 7))
        Dim sectionRow As PaddockSectionRow = m_paddockSectionRows.Item(paddockSectionRowIndex)

        ' -- Create a list of Paddock Sections for the new Management Zone
        Dim originalID As Long = 0
        ' Lists sections of the row's target zone, as set by LoadPaddockSections.
        Dim sectionList As PaddockSection = New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, sectionRow.NewManagementZoneID)

        If Not sectionRow.NewPaddockSection Is Nothing Then
            originalID = sectionRow.NewPaddockSection.ID
        End If

        m_ignoreEdit = True
        If selectList(sectionList, originalID) = Windows.Forms.DialogResult.OK Then
            ' The loaded list object becomes the target section and the row is flagged existing
            ' (column 5) instead of to-create (column 6).
            sectionRow.NewPaddockSection = sectionList
            flex_PaddockSections(e.Row, 4) = sectionList.PaddockSectionName
            flex_PaddockSections(e.Row, 5) = True
            flex_PaddockSections(e.Row, 6) = False
        End If

    End Sub

    ''' <summary>
    ''' Any change, including the one made after a picker returns, forces LoadManagementZones on the
    ''' next Next or Finish.
    ''' </summary>
    Private Sub text_Paddock_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_Paddock.TextChanged
        m_cancel = False
        m_paddockChanged = True
    End Sub

    Private Sub flex_PaddockSections_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flex_PaddockSections.AfterEdit
        If m_ignoreEdit Then
            m_ignoreEdit = False
            Return
        End If

        ' Only column 4, the new section name, is editable input; a typed name means a new section
        ' is wanted.
        If e.Col <> 4 Then Return

        ' -- New Paddock Section
        Dim paddockSectionRowIndex As Integer = CInt(flex_PaddockSections(e.Row, 7))
        Dim sectionRow As PaddockSectionRow = m_paddockSectionRows.Item(paddockSectionRowIndex)
        ' Clearing the match makes CreatePaddockSections create a section under the typed name.
        sectionRow.NewPaddockSection = Nothing
        sectionRow.CreatePaddockSectionName = flex_PaddockSections(e.Row, 4)
        flex_PaddockSections(e.Row, 5) = False
        flex_PaddockSections(e.Row, 6) = True

    End Sub

    Private Sub flex_ManagementZones_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flex_ManagementZones.AfterEdit
        If m_ignoreEdit Then
            m_ignoreEdit = False
            Return
        End If

        ' Only column 2, the new zone name, carries a typed name.
        If e.Col <> 2 Then Return

        ' -- New Management Zone
        Dim managementZoneRowIndex As Integer = CInt(flex_ManagementZones(e.Row, 5))
        Dim zoneRow As ManagementZoneRow = m_managementZoneRows.Item(managementZoneRowIndex)
        ' Clearing the match makes CreateManagementZones create a zone; an empty typed name falls
        ' back to the "All of" default.
        zoneRow.NewManagementZone = Nothing
        zoneRow.CreateManagementZoneName = flex_ManagementZones(e.Row, 2)
        flex_ManagementZones(e.Row, 3) = False
        flex_ManagementZones(e.Row, 4) = True

    End Sub

    ''' <summary>
    ''' Presents a list selection form froma a Farm Explorer and updates it with the selected item
    ''' </summary>
    ''' <param name="explorer">An explorer that returns its name, its list of rows and loads its details when it has been selected</param>
    ''' <param name="originalID">The list selection form loader will attempt to match to an existing ID</param>
    ''' <returns>OK if selected and loaded, Abort if the selection could not be loaded, otherwise the dialog's result</returns>
    ''' <remarks></remarks>
    Private Function selectList(ByVal explorer As Explorer, Optional ByVal originalID As Object = Nothing) As DialogResult
        ' Cancel is the result when the dialog does not return normally.
        Dim returnValue As DialogResult = Windows.Forms.DialogResult.Cancel

        ' -- Set up the List Selection Form
        Dim listSelectionForm As frmListSelection = New frmListSelection(explorer, originalID, Nothing, False)
        With listSelectionForm
            returnValue = .ShowDialog()
            If returnValue <> Windows.Forms.DialogResult.OK Then
                .Dispose()
                Return returnValue
            End If

            ' -- At this point, the explorer will be updated with whatever had been selected and its LoadDetail method will have been fired.
            If Not explorer.loadDetail(EditModes.Edit, .ID) Then
                MsgBox("Error loading return ID (" & .ID & ") for " & explorer.NodeName & " - " & explorer.LastError)
                returnValue = Windows.Forms.DialogResult.Abort
            End If
            .Dispose()
        End With
        Return returnValue

    End Function

    ''' <summary>
    ''' Rebuilds both collections, so any choices from the section page are discarded when the
    ''' paddock changes.
    ''' </summary>
    Private Sub LoadManagementZones()

        ' -- Load the available management zones for the selected paddock 
        Dim existingManageZones As ArrayList = New ArrayList()
        m_paddockChanged = False
        m_managementZoneRows = New ManagementZoneRowCollection()
        m_paddockSectionRows = New PaddockSectionRowCollection()

        ' -- Remove all remaining rows in the managem,ent zone flex grid
        If flex_ManagementZones.Rows.Count > 1 Then flex_ManagementZones.Rows.RemoveRange(1, flex_ManagementZones.Rows.Count - 1)

        Dim ID As Object
        For Each ID In m_paddockSections

            ' A section reached both from an evaluation and from its lab test is listed once.
            If m_paddockSectionRows.Contains(CLng(ID)) Then Continue For

            ' Zone ID 0 defers the section name match until LoadPaddockSections knows the target
            ' zone.
            Dim sectionRow As PaddockSectionRow = New PaddockSectionRow(ID, 0)
            Dim section As PaddockSection = sectionRow.OriginalPaddockSection

            ' Sections are grouped by original zone: for sections 11 and 12 both in zone 5, the
            ' first creates the zone row and grid row, the second reuses it, so one zone choice
            ' applies to both.
            If Not m_managementZoneRows.Contains(section.ManagementZoneID) Then

                ' -- Add this ManagementZoneID to the management zone row collection
                Dim zoneRow As ManagementZoneRow = New ManagementZoneRow(section.ManagementZoneID, m_newPaddockID)

                ' -- Also add this row to the management zone grid
                Dim row As C1.Win.C1FlexGrid.Row = flex_ManagementZones.AddItem(zoneRow.OriginalManagementZone.ManagementZoneName)
                row.Item(1) = zoneRow.SeasonYear.SeasonYearName
                ' Either the matched "All" zone's name or the default name of a zone to create.
                row.Item(2) = zoneRow.NewManagementZoneName
                ' -- If an exact match is found then the NewManagementZone property should be populated
                If Not zoneRow.NewManagementZone Is Nothing Then
                    row.Item(3) = True
                Else
                    row.Item(4) = True
                End If

                ' Hidden key column read back by the cell button and edit handlers.
                row.Item(5) = zoneRow.OriginalManagementZone.ID

                m_managementZoneRows.Add(zoneRow)
                sectionRow.ManagementZoneRow = zoneRow

            Else
                ' Sections of an already listed zone share that zone's row object.
                sectionRow.ManagementZoneRow = m_managementZoneRows.Item(section.ManagementZoneID)
            End If

            m_paddockSectionRows.Add(sectionRow)

        Next

    End Sub

    Private Sub LoadPaddockSections()

        ' -- Remove all remaining rows in the paddock section flex grid
        If flex_PaddockSections.Rows.Count > 1 Then flex_PaddockSections.Rows.RemoveRange(1, flex_PaddockSections.Rows.Count - 1)

        Dim sectionRow As PaddockSectionRow

        ' Runs after zone choices are final for this pass, filling each section's target zone from
        ' its shared zone row.
        For Each sectionRow In m_paddockSectionRows

            ' -- Add this paddock section to the paddock section grid
            Dim row As C1.Win.C1FlexGrid.Row = flex_PaddockSections.AddItem(sectionRow.ManagementZoneRow.OriginalManagementZone.ManagementZoneName)
            row.Item(1) = sectionRow.ManagementZoneRow.SeasonYear.SeasonYearName
            row.Item(2) = sectionRow.OriginalPaddockSection.PaddockSectionName
            row.Item(3) = sectionRow.ManagementZoneRow.NewManagementZoneName

            ' -- If a mangement zone has been assigned then we can find the required paddock sections
            If Not sectionRow.ManagementZoneRow.NewManagementZone Is Nothing Then
                ' The property setter runs the name match inside the chosen zone.
                sectionRow.NewManagementZoneID = sectionRow.ManagementZoneRow.NewManagementZone.ID

                ' -- If a paddock section was found then show it
                If Not sectionRow.NewPaddockSection Is Nothing Then
                    row.Item(4) = sectionRow.NewPaddockSection.PaddockSectionName
                    row.Item(5) = True
                Else
                    row.Item(4) = sectionRow.OriginalPaddockSection.PaddockSectionName
                    row.Item(6) = True
                End If

            Else

                ' With no existing target zone, the section must be created under the zone
                ' CreateManagementZones will add.
                sectionRow.NewPaddockSection = Nothing
                row.Item(4) = sectionRow.OriginalPaddockSection.PaddockSectionName
                row.Item(6) = True

            End If

            row.Item(7) = sectionRow.OriginalPaddockSection.ID

        Next

    End Sub

    ''' <summary>
    ''' Create all the required management zones
    ''' </summary>
    ''' <returns>True if successful otherwise false.</returns>
    ''' <remarks></remarks>
    Private Function CreateManagementZones() As Boolean

        Dim sectionRow As PaddockSectionRow
        Dim newZone As ManagementZone

        Dim successful As Boolean = True

        ' Loops over section rows, but rows share their zone row, so once a zone is created and
        ' assigned, later rows for it see it set and skip; each zone is created at most once.
        For Each sectionRow In m_paddockSectionRows

            ' -- Only create if it doesnt already exist and there is a change
            If sectionRow.ManagementZoneRow.NewManagementZone Is Nothing Then

                newZone = New ManagementZone(ManagementZone.KeyCols.SeasonYearID, sectionRow.ManagementZoneRow.SeasonYear.ID)
                ' Starts a new record; its name and destination paddock are then set from the zone
                ' row.
                Call newZone.loadDetail(EditModes.Add, 0)
                newZone.ManagementZoneName = sectionRow.ManagementZoneRow.NewManagementZoneName
                newZone.PaddockID = sectionRow.ManagementZoneRow.NewPaddockID

                If Not newZone.updateDetail(Nothing) Then
                    MsgBox("Unable to Create a Management Zone:" & newZone.ManagementZoneName & ControlChars.CrLf & newZone.LastError)
                    successful = False
                End If

                ' -- Update the reference to the new management zone
                sectionRow.ManagementZoneRow.NewManagementZone = newZone

            End If

        Next

        Return successful

    End Function

    ''' <summary>
    ''' Creates the required paddock sections
    ''' </summary>
    ''' <returns>True if successful otherwise false.</returns>
    ''' <remarks></remarks>
    Private Function CreatePaddockSections() As Boolean

        Dim sectionRow As PaddockSectionRow
        Dim newSection As PaddockSection
        Dim successful As Boolean = True

        For Each sectionRow In m_paddockSectionRows

            ' -- Only create if it doesnt already exist and there is a change
            If sectionRow.NewPaddockSection Is Nothing Then

                ' -- Create the required new paddock section
                newSection = New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, sectionRow.ManagementZoneRow.NewManagementZone.ID)
                Call newSection.loadDetail(EditModes.Add, 0)

                ' -- Copy over the existing values
                newSection.CropID = sectionRow.OriginalPaddockSection.CropID
                newSection.CropOther = sectionRow.OriginalPaddockSection.CropOther
                newSection.CropVariety = sectionRow.OriginalPaddockSection.CropVariety
                newSection.LatitudeGPS = sectionRow.OriginalPaddockSection.LatitudeGPS
                newSection.LongitudeGPS = sectionRow.OriginalPaddockSection.LongitudeGPS
                newSection.GridReference = sectionRow.OriginalPaddockSection.GridReference
                newSection.Area = sectionRow.OriginalPaddockSection.Area
                newSection.AreaPercent = sectionRow.OriginalPaddockSection.AreaPercent
                newSection.Altitude = sectionRow.OriginalPaddockSection.Altitude

                ' The typed name, or the original section's name when none was typed.
                newSection.PaddockSectionName = sectionRow.NewPaddockSectionName

                If Not newSection.updateDetail(Nothing) Then
                    MsgBox("Unable to Create a Paddock Section :" & newSection.PaddockSectionName & ControlChars.CrLf & newSection.LastError)
                    successful = False
                End If

                ' -- Update the reference to the new paddock section
                sectionRow.NewPaddockSection = newSection

            End If

        Next

        Return successful

    End Function

    ''' <summary>
    ''' Each lab test's current PaddockSectionID is an original section ID, used as the key to find
    ''' its destination section.
    ''' </summary>
    Private Function MoveLabTest(ByVal transaction As SqlClient.SqlTransaction) As Boolean
        Dim ID As Long
        Dim test As Data.LabTest
        For Each ID In m_labTests

            ' -- Load the original lab tests
            test = New Data.LabTest(Data.LabTest.KeyCols.LabTestGroupID, 0)
            test.loadDetail(EditModes.Edit, ID)

            ' -- Update to the new Section
            test.PaddockSectionID = m_paddockSectionRows.Item(CInt(test.PaddockSectionID)).NewPaddockSection.ID

            If Not test.updateDetail(transaction) Then
                ' Rolls back everything written in this transaction, including evaluations moved
                ' earlier by MoveRecommendations.
                transaction.Rollback()
                MsgBox("Unable to move the selected Lab Test." & ControlChars.CrLf & test.LastError)
                Return False
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' Only evaluation rows are written; each recommendation is loaded just to list its evaluations
    ''' inside the transaction.
    ''' </summary>
    Private Function MoveRecommendations(ByVal transaction As SqlClient.SqlTransaction) As Boolean
        Dim ID As Long
        Dim currentRecommendation As Data.Recommendation
        Dim evaluationRow As DataRow
        For Each ID In m_recommendations

            ' -- Load the original recommendation
            currentRecommendation = New Data.Recommendation
            currentRecommendation.loadDetail(EditModes.Edit, ID)

            ' -- For each evaluation, update the required paddocksection
            For Each evaluationRow In currentRecommendation.getRecommendationEvaluations(transaction).Rows

                ' Evaluations without a paddock section are left unchanged.
                If TypeOf evaluationRow("PaddockSectionID") Is DBNull Then
                    ' Nothing
                Else
                    Dim evaluation As RecommendationEvaluation = New RecommendationEvaluation()
                    evaluation.loadDetail(EditModes.Edit, CLng(evaluationRow("RecommendationEvaluationID")))
                    ' The evaluation's current section ID is the original section ID, used as the
                    ' key to find its destination section.
                    evaluation.PaddockSectionID = m_paddockSectionRows.Item(CInt(evaluation.PaddockSectionID)).NewPaddockSection.ID

                    If Not evaluation.updateDetail(transaction) Then
                        transaction.Rollback()
                        MsgBox("Unable to move the selected Recommendations." & ControlChars.CrLf & evaluation.LastError)
                        Return False
                    End If
                End If
            Next

        Next

        Return True
    End Function


End Class
