' Steps through each lab test group of an already loaded LabResult and imports it into the
' database, one group per page. For the current group it looks up an existing organisation, farm
' and season year, and for each test row a paddock, management zone and paddock section; each
' lookup runs only when the level above it was found. Unmatched levels show the lab's own names in
' the grid and are created at import time. The GridLabTest array mirrors the grid, with element i
' shown on grid row i+1, and grid edits, selection buttons and the farm and season fields keep the
' two in step. ImportLabTest validates the form and GPS settings, skips tests whose ReportRef
' already exists, creates or updates the missing records, and groups the remaining tests by
' paddock and management zone before ImportLabTestGroup writes them.
Imports SoilMate.Data

Public Class frmImportLabTestManual

    ''' <summary>
    ''' Per-row working state for one lab test in the current group. It holds the database records
    ''' matched so far (Paddock, ManagementZone, PaddockSection), the area and GPS values shown in
    ''' the grid, and bookkeeping used only during import. A Nothing record means "not matched yet":
    ''' the grid then shows the lab's name and the record is created on import.
    ''' </summary>
    Private Class GridLabTest
        Public LabTest As LabResultLabTestGroupLabTest = Nothing
        Public Paddock As Paddock = Nothing
        ''' <summary>
        ''' Object rather than Double because it holds either a number (from the matched paddock or
        ''' the lab file) or an empty string when no area is known, and AfterEdit compares both
        ''' forms as text.
        ''' </summary>
        Public PaddockArea As Object
        Public ManagementZone As ManagementZone = Nothing
        Public PaddockSection As PaddockSection = Nothing
        Public PaddockSectionArea As Object
        ''' <summary>
        ''' Raw coordinate text as supplied by the lab or typed into the grid.
        ''' ValidateGPSCoordinates resolves it into GPSCoords, LatitudeGPS and LongitudeGPS using
        ''' the selected datum, grid and format.
        ''' </summary>
        Public Lab_LatitudeGPS As String
        Public Lab_LongitudeGPS As String
        Public ReportRef As String
        ''' <summary>
        ''' One-based grid row, assigned at the start of ImportLabTest. The import steps read the
        ''' row's Farm, Paddock and PaddockSection cells through it.
        ''' </summary>
        Public Row As Integer
        ''' <summary>
        ''' Cleared for every row at the start of ImportLabTest and set by ImportLabTestGroup. It
        ''' keeps a test from being written twice once an earlier test has pulled it into its group.
        ''' </summary>
        Public isImported As Boolean
        ''' <summary>
        ''' Filled from ValidateGPSCoordinates and passed unchanged to addLabTest for each imported
        ''' test.
        ''' </summary>
        Public GPSCoords As Boolean = False
        Public LatitudeGPS As Double
        Public LongitudeGPS As Double
        ''' <summary>
        ''' Farm name typed into the grid's Farm cell. ImportLabTest also overwrites it with the
        ''' name of the farm a row was finally attached to.
        ''' </summary>
        Public Farm As String
    End Class

    ''' <summary>
    ''' Both captions drive setFarmCaption. The "New" caption is shown bold to flag that a farm will
    ''' be created on import.
    ''' </summary>
    Private Const c_FarmNew As String = "Farm Name (New)"
    Private Const c_FarmSelected As String = "Farm Name (Selected)"

    Private m_organisation As Organisation
    Private m_farm As Farm
    Private m_seasonYear As SeasonYear
    ''' <summary>
    ''' Rebuilt by showItem for each group. Element i corresponds to grid row i+1 because grid row 0
    ''' is the header, and every handler indexes it as Row - 1.
    ''' </summary>
    Private m_gridLabTests() As GridLabTest
    Private m_labResult As LabResult = Nothing
    Private m_importOrigin As LabTest.ImportOrigins = LabTest.ImportOrigins.Invalid
    ''' <summary>
    ''' Zero-based index into m_labResult.LabTestGroup. m_maxItem is the last valid index, so a
    ''' result with three groups gives 0..2 and the title shows "Item 1 of 3".
    ''' </summary>
    Private m_currentItem As Integer
    Private m_maxItem As Integer
    Private m_formTitle As String
    ''' <summary>
    ''' Set only while clearPaddock empties txtPaddock, so that txtPaddock_TextChanged ignores that
    ''' change and does not wipe the rows' matched paddocks.
    ''' </summary>
    Private m_clearPaddock As Boolean = False

    Private m_labTestImportUtil As LabTest.LabTestImportUtil

    Private m_datum As GpsToolsNET.Datum
    Private m_grid As GpsToolsNET.Grid
    Private m_GPSFormat As GPSHelper.GPSFormats

    ''' <summary>
    ''' Captured once in showGPSCoordinateSystem. The summary box uses the smaller height when the
    ''' easting/northing zone box is visible and grows to the larger one when that box is hidden.
    ''' </summary>
    Private m_summaryHeight As Integer
    Private m_summaryHeightMax As Integer

    Private m_dataUtil As New Data.DataUtil

    Private m_lastError As String

    Private m_Zone As String

    ''' <summary>
    ''' Takes the parsed lab result and its import origin. The origin is only stored here; Load uses
    ''' it to create the LabTestImportUtil that all later lookups and inserts go through.
    ''' </summary>
    Public Sub New(ByVal LabResult As LabResult, ByVal ImportOrigin As LabTest.ImportOrigins)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup
        m_labResult = LabResult
        m_importOrigin = ImportOrigin
    End Sub

    ''' <summary>
    ''' The order matters here. The import util must exist before showItem uses it, and
    ''' showGPSCoordinateSystem must record the summary heights and select the GPS format before the
    ''' first grid fill.
    ''' </summary>
    Private Sub frmImportLabTestManual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        check_EnableBalloons.Checked = GetSettingBoolean(ApplicationTitle(), "LabTest", "EnableBalloons", True)

        m_labTestImportUtil = New SoilMate.LabTest.LabTestImportUtil(m_importOrigin)

        m_formTitle = Me.Text

        ' Fills the season combo with the Winter entry preselected. A load failure is reported but
        ' does not stop the form from opening.
        If Not m_dataUtil.populateCombo(cboGrowingSeasonSeason, "Ref_Season", "Description", SoilMate.Data.SortSequences.Ascending, SoilMate.Data.Seasons.Winter, False) Then
            MsgBox("Error loading Ref_Season list" & vbCrLf & "Error: " & m_dataUtil.lastError)
        End If

        showGPSCoordinateSystem()

        m_currentItem = 0
        ' A result with three groups gives m_maxItem = 2.
        m_maxItem = m_labResult.LabTestGroup.Length - 1

        ' Loads the first group with every level reset, so the organisation, farm and season are
        ' all looked up again from the lab data.
        showItem(True, True, True)

        ' set default zone text
        Try
            ' Runs after showItem, which already set txtZone from the first test's zone. On first
            ' load the saved default zone replaces that value; when paging later, only the value
            ' from the group data is shown. A failed settings read leaves the text as it was.
            txtZone.Text = GetSetting(ApplicationTitle(), Me.Name, "DefaultZone", "")
        Catch ex As Exception

        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmImportLabTestManual_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Stores the current datum, grid and format choices so the next import starts with them.
        saveGPSCoordinateSystem()
    End Sub

    ''' <summary>
    ''' Shows the group at m_currentItem. The flags say which of organisation, farm and season year
    ''' to forget before looking them up again. A higher level implies the lower ones:
    ''' newOrganisation clears all three, and newFarm clears farm and season. Every caller in this
    ''' form passes True for all three.
    ''' </summary>
    Private Sub showItem(ByVal newOrganisation As Boolean, ByVal newFarm As Boolean, ByVal newGrowingSeason As Boolean)
        Dim iLabTest As Integer
        Dim labTest As LabResultLabTestGroupLabTest
        Dim gridLabTest As GridLabTest
        Dim LabTestGroup As LabResultLabTestGroup

        Me.Text = m_formTitle & " - Item " & (m_currentItem + 1).ToString & " of " & (m_maxItem + 1).ToString

        ' Back and Next are disabled at the ends, so m_currentItem stays within 0..m_maxItem
        ' through navigation.
        Me.button_Back.Enabled = m_currentItem > 0
        Me.button_Next.Enabled = m_currentItem < m_maxItem

        LabTestGroup = m_labResult.LabTestGroup(m_currentItem)

        'set default values
        If newOrganisation Then
            m_organisation = Nothing
            m_farm = Nothing
            m_seasonYear = Nothing
        ElseIf newFarm Then
            m_farm = Nothing
            m_seasonYear = Nothing
        ElseIf newGrowingSeason Then
            m_seasonYear = Nothing
        End If

        ' Lookups run top down because each depends on the one before it. defaultFarm needs
        ' m_organisation, and the per-row paddock lookup needs m_farm.
        If newOrganisation Then defaultOrganisation(LabTestGroup)
        If newFarm And (m_farm Is Nothing) Then defaultFarm(LabTestGroup)
        If (newFarm Or newGrowingSeason) And (m_seasonYear Is Nothing) Then defaultGrowingSeason(LabTestGroup)

        With LabTestGroup
            ' Creates new GridLabTest objects for every test, so selections made on a previous
            ' page do not carry over.
            ReDim m_gridLabTests(.LabTest.Length - 1)
            For iLabTest = 0 To .LabTest.Length - 1
                gridLabTest = New GridLabTest
                labTest = .LabTest(iLabTest)
                gridLabTest.LabTest = labTest
                ' This chain is order dependent: the paddock needs m_farm, the management zone
                ' needs the paddock and m_seasonYear, and the section needs the management zone.
                defaultPaddock(gridLabTest)
                defaultManagementZone(gridLabTest)
                defaultPaddockSection(gridLabTest)
                gridLabTest.ReportRef = gridLabTest.LabTest.LabNo
                m_gridLabTests(iLabTest) = gridLabTest

                ' The area comes from the matched paddock when there is one; otherwise it is the
                ' lab's value, or "" when the lab gave none. The section area on the next lines
                ' follows the same rule.
                If gridLabTest.Paddock Is Nothing Then
                    If labTest.PaddockAreaSpecified Then
                        gridLabTest.PaddockArea = gridLabTest.LabTest.PaddockArea
                    Else
                        gridLabTest.PaddockArea = ""
                    End If
                Else
                    gridLabTest.PaddockArea = gridLabTest.Paddock.Area
                End If

                If gridLabTest.PaddockSection Is Nothing Then
                    If labTest.PaddockSectionAreaSpecified Then
                        gridLabTest.PaddockSectionArea = gridLabTest.LabTest.PaddockSectionArea
                    Else
                        gridLabTest.PaddockSectionArea = ""
                    End If

                Else
                    gridLabTest.PaddockSectionArea = gridLabTest.PaddockSection.Area
                End If

                gridLabTest.Lab_LatitudeGPS = gridLabTest.LabTest.LatitudeGPS
                gridLabTest.Lab_LongitudeGPS = gridLabTest.LabTest.LongitudeGPS

            Next
        End With

        showItemSummary(LabTestGroup)
        showSelection(LabTestGroup)

        ' One row per test plus the fixed header row, which keeps grid row i+1 aligned with
        ' m_gridLabTests(i).
        Me.grid_LabTests.Rows.Count = LabTestGroup.LabTest.Length + 1

        showItemLabTests()

    End Sub

    ''' <summary>
    ''' Writes a read-only summary of the group into rtbSummary and fills txtZone from the group's
    ''' first test. textC collects the identifying lines, which are shown bold; textF collects the
    ''' remaining lines in the regular font.
    ''' </summary>
    Private Sub showItemSummary(ByVal LabTestGroup As LabResultLabTestGroup)
        Dim paddocks As New ArrayList
        Dim areas As New ArrayList
        Dim paddockName As String
        Dim paddockArea As String
        Dim aPaddocks() As String
        Dim aAreas() As String
        Dim OrgText As String = ""
        Dim textC As String
        Dim textF As String
        Dim season As Data.Seasons

        ' extract unique paddocks - required is the unique combination of paddock and area
        For Each labTest As LabResultLabTestGroupLabTest In LabTestGroup.LabTest
            paddockName = labTest.PaddockName
            paddockArea = Nothing
            If labTest.PaddockAreaSpecified Then paddockArea = labTest.PaddockArea

            ' Keeps the first area seen for each paddock name. For example, tests for A (area 10),
            ' A (area 12) and B (no area) give names "A,B" and areas "10,", because the Nothing
            ' area joins as empty.
            If paddocks.IndexOf(paddockName) < 0 Then
                paddocks.Add(paddockName)
                areas.Add(paddockArea)
            End If
        Next
        aPaddocks = paddocks.ToArray(GetType(String))
        aAreas = areas.ToArray(GetType(String))

        textC = ""
        textF = ""

        With LabTestGroup
            season = m_labTestImportUtil.getSeason(LabTestGroup)

            textC &= "Trading Name" & vbTab & ": " & .GrowerName & vbCrLf
            textC &= "Farm Name" & vbTab & ": " & .FarmName & vbCrLf

            textC &= "Paddock Name" & vbTab & ": " & Join(aPaddocks, ",") & vbCrLf
            textC &= "Paddock Area" & vbTab & ": " & Join(aAreas, ",") & vbCrLf


            ' The RALTEVIA-specific block is optional. Without it, the account, area manager and
            ' shire lines are left out.
            If Not .LabTestGroupRALTEVIA Is Nothing Then
                With .LabTestGroupRALTEVIA
                    textC &= "Account Number" & vbTab & ": " & .GrowerAccount & vbCrLf
                    textF &= "Area Manager" & vbTab & ": " & .AreaManager & vbCrLf
                    textF &= "Shire Name" & vbTab & ": " & .ShireName & vbCrLf
                End With
            End If

            textF &= "Growing Season" & vbTab & ": " & .CropYear & " " & season.ToString & vbCrLf
            textF &= "Sample Month" & vbTab & ": " & m_dataUtil.getMonth(.SampleMonth) & "/" & .SampleMonth & vbCrLf

            ' Takes the zone of the group's first test only. The same txtZone value is later
            ' applied to every test in ImportLabTest.
            OrgText = (.LabTest.First.LabTestRALTEVIA.Zone)
        End With

        Me.rtbSummary.Text = ""

        ' Setting SelectionFont before SelectedText makes only the inserted textC block bold. The
        ' textF text that follows then uses the box's default font.
        Me.rtbSummary.SelectionFont = New Font(Me.rtbSummary.Font, FontStyle.Bold)
        Me.rtbSummary.SelectedText = textC & vbCrLf

        Me.rtbSummary.SelectedText = textF

        txtZone.Text = OrgText

    End Sub

    ''' <summary>
    ''' Builds the soil texture drop-down as a pipe-separated list of distinct descriptions in
    ''' alphabetical order, for example "Clay|Loam|Sand". gridSetAllowEditing calls it each time the
    ''' soil texture column becomes current, so the list is re-read from the database on every
    ''' visit.
    ''' </summary>
    Private Sub setupSoilTexture()
        Dim cols As String = ""

        Dim soilTextures As List(Of Linq.Ref_RALTEVIASoilTexture)

        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)

        soilTextures = (From x In db.Ref_RALTEVIASoilTextures Order By x.Description Select x Distinct).ToList()

        For Each soilTexture As Linq.Ref_RALTEVIASoilTexture In soilTextures
            If cols = "" Then
                cols = soilTexture.Description
            Else
                cols = cols & "|" & soilTexture.Description
            End If
        Next

        grid_LabTests.Cols("soilTexture").ComboList = cols

        db = Nothing
    End Sub

    ''' <summary>
    ''' Maps a soil texture description back to its reference ID by exact description match, taking
    ''' the first match. ImportLabTest writes the result into the lab test's soil block before
    ''' saving.
    ''' </summary>
    Private Function getSoilTextureID(ByVal myTexture As String) As Integer?
        getSoilTextureID = Nothing

        Dim ID As Integer?

        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)

        ID = (From x In db.Ref_RALTEVIASoilTextures Where x.Description = myTexture Select x.RALTEVIASoilTextureID).FirstOrDefault

        Return ID

    End Function

    ''' <summary>
    ''' Refreshes the organisation, farm and growing season fields, and the warning balloons, from
    ''' the matched records. When a record is matched its name field becomes editable; when it is
    ''' not, the lab's name is shown and the matching buttons are disabled.
    ''' </summary>
    Private Sub showSelection(ByVal LabTestGroup As LabResultLabTestGroup)

        txtAccountNumber.Text = m_labTestImportUtil.getAccountNumber(LabTestGroup)

        txtOrganisationLDF.Text = m_labTestImportUtil.getOrganisationName(LabTestGroup)

        Dim FarmCount As Integer = 0
        Dim FarmList As String = ""

        ' With no matched organisation, the lab's trading name (txtOrganisationLDF) is the
        ' editable field and farm selection is unavailable. With a match, the stored organisation
        ' name is edited instead and its farms are counted for the balloon text below.
        If m_organisation Is Nothing Then
            chkAccountExists.Checked = False
            txtOrganisationLDF.ReadOnly = False
            txtOrganisation.ReadOnly = True
            txtOrganisation.Text = ""
            btnFarmSelect.Enabled = False
        Else
            chkAccountExists.Checked = True
            txtOrganisationLDF.ReadOnly = True
            txtOrganisation.ReadOnly = False
            txtOrganisation.Text = m_organisation.OrganisationName
            btnFarmSelect.Enabled = True

            ' Lists every farm of the organisation as a comma-separated string for the balloon.
            ' Each name passes through formatSQLString, so it appears quoted as it would in SQL.
            Dim orgFarm As New Farm(Farm.KeyCols.OrganisationID, m_organisation.ID)
            Dim dt As DataTable = orgFarm.getListRows(Nothing)

            For Each dr As DataRow In dt.Rows
                If FarmList <> "" Then FarmList = FarmList & ", "
                FarmList = FarmList & DataUtil.formatSQLString(dr.Item(orgFarm.getColumnName) & "")
            Next

            FarmCount = dt.Rows.Count

        End If

        ' Without a matched farm, the lab's farm name is proposed and the season year is dropped,
        ' since a season year is only looked up for a selected farm.
        If m_farm Is Nothing Then
            setFarmCaption(c_FarmNew)
            btnFarmEdit.Enabled = False
            txtFarm.Text = m_labTestImportUtil.getFarmName(LabTestGroup)
            m_seasonYear = Nothing
            txtFarmContactFirstName.Text = ""
            txtFarmContactSurname.Text = m_labTestImportUtil.getContactName(txtOrganisationLDF.Text, "")
            cmdPaddock.Enabled = False
        Else
            setFarmCaption(c_FarmSelected)
            btnFarmEdit.Enabled = True
            txtFarm.Text = m_farm.FarmName
            txtFarmContactFirstName.Text = m_farm.Contact.FirstName
            txtFarmContactSurname.Text = m_farm.Contact.Surname
            cmdPaddock.Enabled = True
        End If

        Me.cboGrowingSeasonSeason.SelectedValue = Seasons.Winter

        ' Sample types "1"/"S" choose the season from the first test's sampling date. A date from
        ' 1 July of the current year to 30 June of the next year gives next year; any other date,
        ' including one earlier in the current year, gives the current year. Types "2"/"P" use the
        ' current year, and any other type uses the year derived by the import util.
        Select Case LabTestGroup.LabTest.First.LabTestRALTEVIA.SampleType
            Case "1", "S"
                ' auto
                Dim sd As Date = CDate("01-Jul-" & Now.Year & " 12:00 AM")
                Dim ed As Date = CDate("30-Jun-" & Now.Year + 1 & " 12:00 AM")

                If LabTestGroup.LabTest.First.SamplingDate >= sd And LabTestGroup.LabTest.First.SamplingDate <= ed Then
                    txtGrowingSeasonYear.Text = Now.Year + 1

                Else
                    txtGrowingSeasonYear.Text = Now.Year

                End If

            Case "2", "P"
                ' production
                txtGrowingSeasonYear.Text = Now.Year

            Case Else
                txtGrowingSeasonYear.Text = m_labTestImportUtil.getGrowingSeasonYear(LabTestGroup)
        End Select

        Dim errText As String = Nothing
        Dim balloonText As String = Nothing

        With Me.BalloonTip

            ' Clears balloons left from the previous group before deciding which warnings apply to
            ' this one.
            .RemoveAll()

            Dim hasAlert As Boolean = False

            balloonText = Nothing

            ' With no farm matched, the balloon lists the organisation's farms whenever it has
            ' any. With a farm matched, it lists them only when there is more than one, since a
            ' single farm is the match itself.
            If m_farm Is Nothing Then
                ' no farm has been selected 
                If FarmCount > 0 Then
                    ' other farms exist for this account 
                    .ShowBalloonOnFocus = True
                    .SetBalloonCaption(txtFarm, "No Farm match found")
                    balloonText = "Other farms for this trading name exist.  You can select from one of the following farms: " & FarmList
                    errText &= balloonText
                End If
            Else
                If FarmCount > 1 Then
                    .ShowBalloonOnFocus = False
                    .SetBalloonCaption(txtFarm, "Farm match found")
                    balloonText = "Other farms for this trading name exist.  You can select from one of the following farms: " & FarmList
                    errText &= balloonText
                End If
            End If


            If Not balloonText Is Nothing Then
                .SetBalloonText(txtFarm, balloonText)
            End If

            Dim Val As String = ""

            Dim dt As DataTable

            ' Flags tests whose ReportRef already exists in the LabTest table. ImportLabTest skips
            ' these same tests, and fails when every test in the group is one of them.
            For Each gridLabTest As GridLabTest In m_gridLabTests
                dt = m_dataUtil.getData("LabTest", "ReportRef = " & DataUtil.formatSQLString(gridLabTest.ReportRef))

                If Not dt Is Nothing Then
                    If dt.Rows.Count > 0 Then
                        If Val <> "" Then Val &= ", "
                        Val &= gridLabTest.ReportRef
                    End If
                End If

            Next

            If Val <> "" Then
                .ShowBalloonOnFocus = False
                .SetBalloonCaption(Me.grid_LabTests, "Lab Lests for Import already exist")
                balloonText = "Lab Tests may have alerady been imported for the following LabTestNo's: " & Val
                .SetBalloonText(Me.grid_LabTests, balloonText)

                If Not errText Is Nothing Then errText &= vbCrLf & vbCrLf
                errText &= balloonText

            End If

        End With

        ' The pop-up alert repeats every warning gathered above and closes itself after 4 seconds.
        ' It appears only when balloons are enabled and at least one warning was produced.
        If check_EnableBalloons.Checked AndAlso errText <> "" Then
            Dim Balloon As New DevComponents.DotNetBar.Balloon()
            With Balloon
                .Style = DevComponents.DotNetBar.eBallonStyle.Alert
                .CaptionIcon = CType(Me.BalloonTip.CaptionIcon.Clone(), System.Drawing.Icon)
                .CaptionText = "Lab Test Import Information"
                .Text = errText
                .AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.TopToBottom
                .AutoResize()                                           ' Automatically resizes control based on content
                .AutoClose = True
                .AutoCloseTimeOut = 4
                .Owner = Me                            ' Required to avoid focus problems
                .Show(Me.rtbSummary, False)
            End With
        End If

        Me.BalloonTip.Enabled = check_EnableBalloons.Checked

    End Sub


    ''' <summary>
    ''' Writes every row into the grid (grid rows start at 1), then refreshes the editing mode of
    ''' the current cell and the Farm and Paddock drop-down lists. The lists are only replaced when
    ''' an organisation or farm is matched.
    ''' </summary>
    Private Sub showItemLabTests()
        Dim i As Integer
        For Each el As GridLabTest In m_gridLabTests
            i = i + 1
            showItemLabTestsRow(el, i)
        Next

        gridSetAllowEditing()

        For Each col As C1.Win.C1FlexGrid.Column In grid_LabTests.Cols

            Select Case col.Name.ToLower
                Case "Farm".ToLower
                    If Not m_organisation Is Nothing Then
                        col.ComboList = listFarms(m_organisation.ID)
                    End If
                Case "Paddock".ToLower
                    If Not m_farm Is Nothing Then
                        col.ComboList = listPaddocks(m_farm.ID)
                    End If

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes one GridLabTest into the given grid row and first enforces the matching chain.
    ''' Without a farm there is no paddock, without a season year there is no management zone, and
    ''' without a paddock there is neither a zone nor a section.
    ''' </summary>
    Private Sub showItemLabTestsRow(ByVal _gridLabTest As GridLabTest, ByVal row As Integer)
        With _gridLabTest

            If m_farm Is Nothing Then
                .Paddock = Nothing
            End If

            If m_seasonYear Is Nothing Then
                .ManagementZone = Nothing
            End If

            ' An unmatched paddock shows the lab's paddock name with PaddockFound False, so on
            ' import that name is used to find or create the paddock.
            If .Paddock Is Nothing Then
                Me.grid_LabTests.Item(row, "Paddock") = .LabTest.PaddockName
                Me.grid_LabTests.Item(row, "PaddockFound") = False
                .ManagementZone = Nothing
                .PaddockSection = Nothing
            Else
                Me.grid_LabTests.Item(row, "Paddock") = .Paddock.PaddockName
                Me.grid_LabTests.Item(row, "PaddockFound") = True
            End If


            If .PaddockSection Is Nothing Then
                Me.grid_LabTests.Item(row, "PaddockSection") = .LabTest.PaddockSectionName
                Me.grid_LabTests.Item(row, "PaddockSectionFound") = False
            Else
                Me.grid_LabTests.Item(row, "PaddockSection") = .PaddockSection.PaddockSectionName
                Me.grid_LabTests.Item(row, "PaddockSectionFound") = True
            End If

            ' ReportRef, area and GPS cells are shown from the row object, so values edited
            ' earlier in the grid survive a refresh.
            Me.grid_LabTests.Item(row, "ReportRef") = .ReportRef
            Me.grid_LabTests.Item(row, "TestType") = m_dataUtil.getRefText("TestType", m_labTestImportUtil.getTestTypeID(.LabTest), "Name")
            Me.grid_LabTests.Item(row, "Crop") = m_dataUtil.getRefText("Ref_Crop", m_labTestImportUtil.getCropID(.LabTest))
            ' Every row shows the farm text box value, which replaces any per-row farm previously
            ' typed into the grid.
            Me.grid_LabTests.Item(row, "Farm") = txtFarm.Text
            Me.grid_LabTests.Item(row, "PaddockArea") = .PaddockArea
            Me.grid_LabTests.Item(row, "PaddockSectionArea") = .PaddockSectionArea

            Me.grid_LabTests.Item(row, "LatitudeGPS") = .Lab_LatitudeGPS
            Me.grid_LabTests.Item(row, "LongitudeGPS") = .Lab_LongitudeGPS

            ' Filled only when the test carries a soil block; otherwise the cell keeps whatever it
            ' held before.
            If Not (.LabTest.LabTestRALTEVIASoil Is Nothing) Then
                Me.grid_LabTests.Item(row, "soilTexture") = m_dataUtil.getRefText("Ref_RALTEVIASoilTexture", CLng(.LabTest.LabTestRALTEVIASoil.SoilTexture * 2))
            End If

        End With
    End Sub

    ''' <summary>
    ''' Keeps an organisation that is already set. Otherwise it takes the first row returned by the
    ''' import util's reference search. If no row is found it stays Nothing, and a load failure is
    ''' reported and also leaves it Nothing.
    ''' </summary>
    Private Sub defaultOrganisation(ByVal LabTestGroup As LabResultLabTestGroup)
        If Not m_organisation Is Nothing Then Exit Sub

        Dim dt As DataTable

        dt = m_labTestImportUtil.findOrganisationReference(LabTestGroup, Nothing)

        If dt Is Nothing Then Exit Sub
        If dt.Rows.Count < 1 Then Exit Sub

        m_organisation = New Organisation

        If Not m_organisation.loadDetail(EditModes.Edit, CLng(dt.Rows(0).Item("OrganisationID"))) Then
            MsgBox("Organisation load error: " & m_organisation.LastError)
            m_organisation = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Picks the organisation's first listed farm. Without an organisation the farm is cleared, and
    ''' an existing choice is kept. A load failure is reported and leaves m_farm unchanged.
    ''' </summary>
    Private Sub defaultFarm(ByVal LabTestGroup As LabResultLabTestGroup)
        If m_organisation Is Nothing Then
            m_farm = Nothing
            Exit Sub
        End If

        If Not m_farm Is Nothing Then Exit Sub

        Dim orgFarm As New Farm(Farm.KeyCols.OrganisationID, m_organisation.ID)
        Dim dt As DataTable = orgFarm.getListRows(Nothing)

        If dt Is Nothing Then Exit Sub
        If dt.Rows.Count < 1 Then Exit Sub

        If orgFarm.loadDetail(EditModes.Edit, CLng(dt.Rows(0).Item("FarmID"))) Then
            m_farm = orgFarm
        Else
            MsgBox("Farm load error: " & orgFarm.LastError)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the season year from the group's own data. Unlike validateGrowingSeason, it does
    ''' not read the year and season fields.
    ''' </summary>
    Private Sub defaultGrowingSeason(ByVal LabTestGroup As LabResultLabTestGroup)
        If m_seasonYear Is Nothing Then
            Dim dt As DataTable = m_labTestImportUtil.findSeasonYear(LabTestGroup)
            m_seasonYear = loadSeasonYear(dt)
        End If


    End Sub

    ''' <summary>
    ''' Matches the test's paddock within m_farm, taking the first row found. Without a farm the
    ''' paddock is cleared. A paddock already set is kept, which protects one chosen by hand.
    ''' </summary>
    Private Sub defaultPaddock(ByVal gridLabTest As GridLabTest)
        If m_farm Is Nothing Then
            gridLabTest.Paddock = Nothing
            Exit Sub
        End If

        If Not gridLabTest.Paddock Is Nothing Then Exit Sub

        Dim dt As DataTable = m_labTestImportUtil.findPaddock(gridLabTest.LabTest, m_farm)

        If dt Is Nothing Then Exit Sub
        If dt.Rows.Count < 1 Then Exit Sub

        gridLabTest.Paddock = New Paddock(Paddock.KeyCols.FarmID, m_farm.ID)

        If Not gridLabTest.Paddock.loadDetail(EditModes.Edit, CLng(dt.Rows(0).Item("PaddockID"))) Then
            MsgBox("Paddock load error: " & gridLabTest.Paddock.LastError)
            gridLabTest.Paddock = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Needs both a paddock and a season year, and clears the zone otherwise. It keeps an existing
    ''' zone and takes the first zone found for that paddock and season.
    ''' </summary>
    Private Sub defaultManagementZone(ByVal gridLabTest As GridLabTest)
        If gridLabTest.Paddock Is Nothing Or m_seasonYear Is Nothing Then
            gridLabTest.ManagementZone = Nothing
            Exit Sub
        End If

        If Not gridLabTest.ManagementZone Is Nothing Then Exit Sub

        Dim dt As DataTable = m_labTestImportUtil.findManagementZone(gridLabTest.Paddock, m_seasonYear)

        If dt Is Nothing Then Exit Sub
        If dt.Rows.Count < 1 Then Exit Sub

        gridLabTest.ManagementZone = New ManagementZone(ManagementZone.KeyCols.PaddockID, gridLabTest.Paddock.ID)

        If Not gridLabTest.ManagementZone.loadDetail(EditModes.Edit, CLng(dt.Rows(0).Item("ManagementZoneID"))) Then
            MsgBox("ManagementZone load error: " & gridLabTest.ManagementZone.LastError)
            gridLabTest.ManagementZone = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Needs a management zone, and clears the section otherwise. The section is matched by the lab
    ''' test within that zone, keeping any section already chosen.
    ''' </summary>
    Private Sub defaultPaddockSection(ByVal gridLabTest As GridLabTest)
        If gridLabTest.ManagementZone Is Nothing Or m_seasonYear Is Nothing Then
            gridLabTest.PaddockSection = Nothing
            Exit Sub
        End If

        If Not gridLabTest.PaddockSection Is Nothing Then Exit Sub

        Dim dt As DataTable = m_labTestImportUtil.findPaddockSection(gridLabTest.LabTest, gridLabTest.ManagementZone)

        If dt Is Nothing Then Exit Sub
        If dt.Rows.Count < 1 Then Exit Sub

        gridLabTest.PaddockSection = New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, gridLabTest.ManagementZone.ID)

        If Not gridLabTest.PaddockSection.loadDetail(EditModes.Edit, CLng(dt.Rows(0).Item("PaddockSectionID"))) Then
            MsgBox("PaddockSection load error: " & gridLabTest.PaddockSection.LastError)
            gridLabTest.PaddockSection = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Reloads the previous group from scratch, so any unsaved edits to the current group are lost.
    ''' </summary>
    Private Sub button_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Back.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        m_currentItem -= 1
        showItem(True, True, True)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Next.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        m_currentItem += 1
        showItem(True, True, True)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A successful import moves to the next group. After the last group, the form reports success
    ''' and closes.
    ''' </summary>
    Private Sub button_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Import.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If ImportLabTest() Then
            m_currentItem += 1
            If m_currentItem > m_maxItem Then
                MsgBox("Import completed successfully.", MsgBoxStyle.Information)
                Me.Close()
            Else
                showItem(True, True, True)
            End If
        Else
            MsgBox("Import Error: " & vbCrLf & m_lastError)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        ' Setting DialogResult on a modal form closes it; the Closing handler then saves the GPS
        ' settings.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Opens the list selection dialog for the given explorer. It returns OK only when a different
    ''' item was picked and loaded into the explorer. Picking the current item counts as Cancel, and
    ''' a failed load returns Abort, so callers act only on a real change.
    ''' </summary>
    Private Function selectList(ByVal explorer As Data.Explorer, ByVal originalID As Object) As System.Windows.Forms.DialogResult
        Dim _selectList As frmListSelection
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel

        _selectList = New frmListSelection(explorer, originalID, Nothing, False)

        With _selectList
            result = .ShowDialog

            If result = System.Windows.Forms.DialogResult.OK Then
                ' Appending "" makes Nothing and an empty ID compare as equal text. This lets a
                ' first pick with no original ID still count as a change.
                If .ID & "" = originalID & "" Then
                    ' return == selected so consider cancelled
                    result = System.Windows.Forms.DialogResult.Cancel
                Else
                    If Not explorer.loadDetail(Data.EditModes.Edit, .ID) Then
                        MsgBox("Error loading return ID (" & .ID & ") for " & explorer.NodeName & " - " & explorer.LastError)
                        result = System.Windows.Forms.DialogResult.Abort
                    End If
                End If
            End If

            .Dispose()
        End With

        _selectList = Nothing

        Return result
    End Function

#Region " Detail Validating Bindings "

    Private Sub grid_LabTests_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_LabTests.RowColChange
        gridSetAllowEditing()
    End Sub

    ''' <summary>
    ''' Decides, for the current cell only, whether it can be edited and which drop-down or button
    ''' it offers. Columns not listed are read-only.
    ''' </summary>
    Private Sub gridSetAllowEditing()
        ' Grid row r maps to element r - 1, because row 0 is the header.
        Dim row As GridLabTest = m_gridLabTests(Me.grid_LabTests.Row - 1)
        Dim col As C1.Win.C1FlexGrid.Column = (Me.grid_LabTests.Cols.Item(Me.grid_LabTests.Col))

        With col
            Select Case col.Name.ToLower
                Case "Paddock".ToLower
                    col.AllowEditing = True

                    ' An unmatched paddock with a farm gets "|..." (free text plus a button); with
                    ' no farm it gets plain text. A matched paddock gets "..." only, so it can be
                    ' changed through the selection list opened by CellButtonClick.
                    If row.Paddock Is Nothing Then
                        If m_farm Is Nothing Then
                            col.ComboList = ""
                        Else
                            col.ComboList = "|..."
                        End If
                    Else
                        col.ComboList = "..."
                    End If

                Case "soilTexture".ToLower
                    col.AllowEditing = True
                    setupSoilTexture()

                Case "PaddockArea".ToLower
                    col.AllowEditing = True

                Case "PaddockSection".ToLower

                    col.AllowEditing = True

                    If row.PaddockSection Is Nothing Then
                        col.ComboList = ""
                    Else
                        col.ComboList = "..."
                    End If


                Case "PaddockSectionArea".ToLower
                    col.AllowEditing = True

                Case "ReportRef".ToLower
                    col.AllowEditing = True

                Case "LatitudeGPS".ToLower, "LongitudeGPS".ToLower
                    col.AllowEditing = True

                Case "Farm".ToLower
                    col.AllowEditing = True

                Case Else
                    col.AllowEditing = False
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Returns the farm's paddock names sorted and each prefixed with a pipe, so paddocks North and
    ''' South give "|North|South". Used as the Paddock column's drop-down list.
    ''' </summary>
    Private Function listPaddocks(ByVal FarmID As Integer) As String
        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim Result As String = ""

        Dim points = _
            From x In db.Paddocks _
            Where x.FarmID = FarmID _
                  Order By x.PaddockName _
                  Select PaddockID = x.PaddockID, PaddockName = x.PaddockName

        For Each p In points.ToList
            Result = Result & "|" & p.PaddockName
        Next

        Return Result
    End Function

    ''' <summary>
    ''' Same format as listPaddocks, but for the organisation's farms, feeding the Farm column's
    ''' drop-down list.
    ''' </summary>
    Private Function listFarms(ByVal OrgID As Integer) As String
        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim Result As String = ""

        Dim points = _
            From x In db.Farms _
            Where x.OrganisationID = OrgID _
                  Order By x.FarmName _
                  Select FarmID = x.FarmID, FarmName = x.FarmName

        For Each p In points.ToList
            Result = Result & "|" & p.FarmName
        Next

        Return Result
    End Function

    ''' <summary>
    ''' Rejects invalid cell edits before they are committed by beeping and cancelling. Paddock,
    ''' PaddockSection, ReportRef and Farm cannot be blank, areas must parse as numbers, and GPS
    ''' cells are either blank or valid in the selected format.
    ''' </summary>
    Private Sub grid_LabTests_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grid_LabTests.ValidateEdit
        Dim row As GridLabTest = m_gridLabTests(e.Row - 1)
        Dim col As C1.Win.C1FlexGrid.Column = (Me.grid_LabTests.Cols.Item(e.Col))
        Dim val As String
        val = Me.grid_LabTests.Editor.Text

        With col
            Select Case col.Name.ToLower
                Case "Paddock".ToLower
                    ' Typing a paddock name here replaces the paddock chosen through the text box,
                    ' so txtPaddock is emptied without triggering its change handler.
                    clearPaddock()       ' FE changes the combo text when changing the grid values
                    If DataUtil.isBlank(val) Then Beep() : e.Cancel = True : Exit Sub

                    Dim nextArea As Object = ""

                    Dim nextRow As Integer = 0

                    ' Copies the area from another unmatched row with the same paddock name,
                    ' compared case-insensitively, so rows for one new paddock share an area. With
                    ' no such row the area becomes "".
                    For Each rw As GridLabTest In m_gridLabTests
                        nextRow = nextRow + 1
                        If e.Row <> nextRow And rw.Paddock Is Nothing Then
                            If String.Compare(val, Me.grid_LabTests.Item(nextRow, "Paddock"), True) = 0 Then
                                nextArea = rw.PaddockArea
                                Exit For
                            End If
                        End If
                    Next

                    row.PaddockArea = nextArea
                    Me.grid_LabTests.Item(e.Row, "PaddockArea") = nextArea

                Case "PaddockArea".ToLower
                    If Not m_dataUtil.validateDouble(val, True, True) Then Beep() : e.Cancel = True : Exit Sub

                Case "PaddockSection".ToLower
                    If DataUtil.isBlank(val) Then Beep() : e.Cancel = True : Exit Sub

                    Dim nextArea As Object = ""

                    Dim RowNo As Integer = 0

                    For Each rw As GridLabTest In m_gridLabTests
                        RowNo = RowNo + 1
                        If e.Row <> RowNo And rw.PaddockSection Is Nothing Then
                            ' Section names are only compared between rows in the same paddock, as
                            ' decided by paddockMatch. The same section name under two different
                            ' paddocks does not share an area.
                            If paddockMatch(row, e.Row, rw, RowNo) And String.Compare(val, Me.grid_LabTests.Item(RowNo, "PaddockSection"), True) = 0 Then
                                nextArea = rw.PaddockSectionArea
                                Exit For
                            End If
                        End If
                    Next

                    row.PaddockSectionArea = nextArea
                    Me.grid_LabTests.Item(e.Row, "PaddockSectionArea") = nextArea
                Case "PaddockSectionArea".ToLower
                    If Not m_dataUtil.validateDouble(val, True, True) Then Beep() : e.Cancel = True : Exit Sub

                Case "ReportRef".ToLower
                    If DataUtil.isBlank(val) Then Beep() : e.Cancel = True : Exit Sub

                Case "LatitudeGPS".ToLower
                    ' A blank coordinate is accepted; otherwise the value must parse in the chosen
                    ' GPS format.
                    If Not DataUtil.isBlank(val) AndAlso Not ValidateGPSCoord(val, GPSHelper.CoordTypes.LatitudeNorthing, col.Caption) Then Beep() : e.Cancel = True : Exit Sub

                Case "LongitudeGPS".ToLower
                    If Not DataUtil.isBlank(val) AndAlso Not ValidateGPSCoord(val, GPSHelper.CoordTypes.LongitudeEasting, col.Caption) Then Beep() : e.Cancel = True : Exit Sub

                Case "Farm".ToLower
                    If DataUtil.isBlank(val) Then Beep() : e.Cancel = True : Exit Sub

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Parses one coordinate in the selected GPS format and shows the parser's message, prefixed
    ''' with the column caption, when the value is rejected. With no format selected the value is
    ''' rejected outright.
    ''' </summary>
    Private Function ValidateGPSCoord(ByVal Value As String, ByVal CoordType As GPSHelper.CoordTypes, ByVal Column As String) As Boolean
        If combo_GPSFormat.SelectedItem Is Nothing Then MessageBox.Show("GPS Format not selected", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information) : Return False
        Dim valNum As Double = Nothing
        Dim valText As String = Nothing

        If Not GPSHelper.getCoord(Value, CoordType, CType(combo_GPSFormat.SelectedItem, GPSFormatItem).GPSFormat, valNum, valText) Then
            MessageBox.Show(Column & ": " & valText, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Two rows share a paddock if both are unmatched with the same grid paddock name
    ''' (case-insensitive), or both are matched to the same paddock ID. A matched row never shares a
    ''' paddock with an unmatched one.
    ''' </summary>
    Private Function paddockMatch(ByVal currGridLabTest As GridLabTest, ByVal currRow As Integer, ByVal matchGridLabTest As GridLabTest, ByVal matchRow As Integer) As Boolean

        If currGridLabTest.Paddock Is Nothing And matchGridLabTest.Paddock Is Nothing Then
            If String.Compare(Me.grid_LabTests.Item(currRow, "Paddock"), Me.grid_LabTests.Item(matchRow, "Paddock"), True) = 0 Then
                Return True
            Else
                Return False
            End If
        ElseIf Not matchGridLabTest.Paddock Is Nothing Then
            If currGridLabTest.Paddock Is Nothing Then
                Return False
            Else
                If currGridLabTest.Paddock.ID = matchGridLabTest.Paddock.ID Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Applies committed edits back to the row objects. Area edits are spread to every row of the
    ''' same paddock or section, and for matched records they are also saved to the database.
    ''' </summary>
    Private Sub grid_LabTests_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_LabTests.AfterEdit
        Dim row As GridLabTest = m_gridLabTests(e.Row - 1)
        Dim col As C1.Win.C1FlexGrid.Column = (Me.grid_LabTests.Cols.Item(e.Col))

        With col
            Select Case col.Name.ToLower
                Case "PaddockArea".ToLower
                    Dim val As Object = Me.grid_LabTests.Item(e.Row, e.Col)
                    If DataUtil.isBlank(val) Then
                        val = ""
                    Else
                        val = CDbl(val)
                    End If
                    ' Compares as text so that an unchanged value, including "" versus Nothing,
                    ' skips the update and the database write.
                    If CStr(val & "") = CStr(row.PaddockArea & "") Then Exit Sub
                    ' An unmatched paddock only has its area in memory. Every unmatched row with
                    ' the same name, compared case-insensitively, receives the new area.
                    If row.Paddock Is Nothing Then
                        Dim paddockName As String = Me.grid_LabTests.Item(e.Row, "Paddock")
                        Dim rowNo As Integer = 0

                        For Each rw As GridLabTest In m_gridLabTests
                            rowNo = rowNo + 1
                            If rw.Paddock Is Nothing Then
                                If String.Compare(paddockName, Me.grid_LabTests.Item(rowNo, "Paddock"), True) = 0 Then
                                    rw.PaddockArea = val
                                    Me.grid_LabTests.Item(rowNo, e.Col) = val
                                End If
                            End If
                        Next
                    Else
                        ' Reloads the paddock before changing its area, so updateDetail works from
                        ' the current stored record. A save failure is reported, but the grid
                        ' still shows the new value.
                        row.Paddock.loadDetail(EditModes.Edit, row.Paddock.ID)
                        row.Paddock.Area = val

                        If Not row.Paddock.updateDetail(Nothing) Then
                            MessageBox.Show("Error updating paddock area - " & m_dataUtil.lastError, "Lab Test Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        Dim rowNo As Integer = 0

                        For Each rw As GridLabTest In m_gridLabTests
                            rowNo = rowNo + 1
                            If Not rw.Paddock Is Nothing Then
                                If rw.Paddock.ID = row.Paddock.ID Then
                                    rw.PaddockArea = val
                                    Me.grid_LabTests.Item(rowNo, e.Col) = val
                                End If
                            End If
                        Next
                    End If

                Case "PaddockSectionArea".ToLower
                    Dim val As Object = Me.grid_LabTests.Item(e.Row, e.Col)
                    If DataUtil.isBlank(val) Then
                        val = ""
                    Else
                        val = CDbl(val)
                    End If
                    If CStr(val & "") = CStr(row.PaddockSectionArea & "") Then Exit Sub

                    ' Unmatched sections are grouped by paddock and section name, as in
                    ' ValidateEdit. Matched sections are grouped by paddock and section ID.
                    If row.PaddockSection Is Nothing Then
                        Dim paddockSectionName As String = Me.grid_LabTests.Item(e.Row, "PaddockSection")
                        Dim rowNo As Integer = 0

                        For Each rw As GridLabTest In m_gridLabTests
                            rowNo = rowNo + 1
                            If paddockMatch(row, e.Row, rw, rowNo) Then
                                If rw.PaddockSection Is Nothing Then
                                    If String.Compare(paddockSectionName, Me.grid_LabTests.Item(rowNo, "PaddockSection"), True) = 0 Then
                                        rw.PaddockSectionArea = val
                                        Me.grid_LabTests.Item(rowNo, e.Col) = val
                                    End If
                                End If
                            End If
                        Next
                    Else
                        row.PaddockSection.loadDetail(EditModes.Edit, row.PaddockSection.ID)
                        row.PaddockSection.Area = val

                        If Not row.PaddockSection.updateDetail(Nothing) Then
                            MessageBox.Show("Error updating paddock section area - " & m_dataUtil.lastError, "Lab Test Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        Dim rowNo As Integer = 0

                        For Each rw As GridLabTest In m_gridLabTests
                            rowNo = rowNo + 1
                            If paddockMatch(row, e.Row, rw, rowNo) Then
                                If Not rw.PaddockSection Is Nothing Then
                                    If rw.PaddockSection.ID = row.PaddockSection.ID Then
                                        rw.PaddockSectionArea = val
                                        Me.grid_LabTests.Item(rowNo, e.Col) = val
                                    End If
                                End If
                            End If
                        Next
                    End If

                ' ReportRef and the GPS text are kept on the row so ImportLabTest and
                ' ValidateGPSCoordinates read the edited values.
                Case "ReportRef".ToLower
                    row.ReportRef = Me.grid_LabTests.Item(e.Row, e.Col)

                Case "LatitudeGPS".ToLower
                    row.Lab_LatitudeGPS = Me.grid_LabTests.Item(e.Row, e.Col)

                Case "LongitudeGPS".ToLower
                    row.Lab_LongitudeGPS = Me.grid_LabTests.Item(e.Row, e.Col)

                Case "Farm".ToLower
                    row.Farm = Me.grid_LabTests.Item(e.Row, e.Col)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Handles the "..." cell buttons. It opens a selection list of the farm's paddocks or the
    ''' zone's sections and, on a real change, updates that row and redraws it.
    ''' </summary>
    Private Sub grid_LabTests_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_LabTests.CellButtonClick
        Dim row As GridLabTest = m_gridLabTests(e.Row - 1)
        Dim col As C1.Win.C1FlexGrid.Column = (Me.grid_LabTests.Cols.Item(e.Col))
        Dim id As Object = Nothing

        With col

            Select Case col.Name.ToLower

                Case "Paddock".ToLower
                    With row
                        If Not .Paddock Is Nothing Then id = .Paddock.ID
                        ' The list is limited to m_farm's paddocks, so it needs a selected farm,
                        ' which is the only case where gridSetAllowEditing shows a button for this
                        ' column.
                        Dim selPaddock As New Paddock(Paddock.KeyCols.FarmID, m_farm.ID)

                        If selectList(selPaddock, id) = System.Windows.Forms.DialogResult.OK Then
                            ' Choosing a different paddock invalidates the row's management zone
                            ' and section, which are then looked up again for the new paddock.
                            If .Paddock Is Nothing OrElse Not (.Paddock.ID = selPaddock.ID) Then
                                .Paddock = selPaddock
                                .ManagementZone = Nothing
                                .PaddockSection = Nothing

                                defaultManagementZone(row)
                                defaultPaddockSection(row)
                            End If

                            showItemLabTestsRow(row, e.Row)
                            gridSetAllowEditing()
                            clearPaddock()       ' FE changes the combo text when changing the grid values
                        End If
                    End With

                Case "PaddockSection".ToLower

                    With row
                        If Not .PaddockSection Is Nothing Then id = .PaddockSection.ID
                        ' The button only appears for a matched section, which implies a matched
                        ' management zone to limit the list.
                        Dim selPaddockSection As New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, .ManagementZone.ID)

                        If selectList(selPaddockSection, id) = System.Windows.Forms.DialogResult.OK Then
                            If .PaddockSection Is Nothing OrElse Not (.PaddockSection.ID = selPaddockSection.ID) Then
                                .PaddockSection = selPaddockSection
                            End If

                            showItemLabTestsRow(row, e.Row)

                        End If
                    End With

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Imports the current group. It first validates, and any failure leaves nothing written. It
    ''' then resolves or creates organisation, farm, season year, paddocks, management zones and
    ''' sections in that order, because each needs the one before it. Finally it writes the lab test
    ''' groups and tests. On failure it returns False with m_lastError set.
    ''' </summary>
    Private Function ImportLabTest() As Boolean

        Dim growingseasonyear As Long
        Dim growingseasonseason As Long

        Dim hasError As Boolean = False

        Dim gridLabTestCollection() As GridLabTest = Nothing
        Dim gridLabTestCollectionRowNo() As Integer = Nothing

        ' Uses Or rather than OrElse so every validator runs and each failing field gets its error
        ' marker.
        hasError = hasError Or validateOrganisation() = False
        hasError = hasError Or validateFarm() = False
        hasError = hasError Or validateFarmContactSurname() = False

        ' The season fields matter only when no season year was matched. Their values are read
        ' here for addSeasonYear further down.
        If m_seasonYear Is Nothing Then
            hasError = hasError Or validateGrowingSeason() = False
            If Not hasError Then
                growingseasonyear = CLng(Me.txtGrowingSeasonYear.Text)
                growingseasonseason = CLng(Me.cboGrowingSeasonSeason.SelectedValue)
            End If
        End If

        If ValidateGPSCoordinates() = False Then hasError = True

        If hasError Then
            m_lastError = "Validation errors"
            Return False
        End If

        Dim iGridLabTest As Integer = 0

        ' Checks every row before anything is written. A missing Farm, Paddock or PaddockSection
        ' value, or a blank ReportRef, stops the import with the one-based row number in the
        ' message.
        For Each gridLabTest As GridLabTest In m_gridLabTests
            iGridLabTest = iGridLabTest + 1
            gridLabTest.Row = iGridLabTest
            gridLabTest.isImported = False

            If gridLabTest.Farm Is Nothing Then
                If Trim(Me.grid_LabTests.Item(iGridLabTest, "Farm") & "").Length = 0 Then
                    m_lastError = "Farm must be entered (" & iGridLabTest & ")"
                    Return False
                End If
            End If

            If gridLabTest.Paddock Is Nothing Then
                If Trim(Me.grid_LabTests.Item(iGridLabTest, "Paddock") & "").Length = 0 Then
                    m_lastError = "Paddock must be entered (" & iGridLabTest & ")"
                    Return False
                End If
            End If

            If gridLabTest.PaddockSection Is Nothing Then
                If Trim(Me.grid_LabTests.Item(iGridLabTest, "PaddockSection") & "").Length = 0 Then
                    m_lastError = "PaddockSection must be entered (" & iGridLabTest & ")"
                    Return False
                End If
            End If

            If gridLabTest.ReportRef.Trim.Length = 0 Then
                m_lastError = "LabTest ReportRef cannot be blank (" & iGridLabTest & ")"
                Return False
            End If

            ' A failed query ends the import. An empty result means the test is new, and rows
            ' found mean it was already imported.
            Dim dt As DataTable = m_dataUtil.getData("LabTest", "ReportRef = " & DataUtil.formatSQLString(gridLabTest.ReportRef))

            If dt Is Nothing Then
                m_lastError = "LabTest select error: " & m_dataUtil.lastError
                Return False
            End If


            ' update soiltexture value going back

            If Trim(Me.grid_LabTests.Item(iGridLabTest, "soilTexture") & "").Length > 0 Then
                ' A chosen soil texture replaces the soil value in the lab data before the test is
                ' written.
                If Not gridLabTest.LabTest.LabTestRALTEVIASoil Is Nothing Then
                    gridLabTest.LabTest.LabTestRALTEVIASoil.SoilTexture = getSoilTextureID(Me.grid_LabTests.Item(iGridLabTest, "soilTexture"))
                End If
            End If

            ' A non-numeric zone is ignored, so every test keeps the zone it came with.
            If Not Me.txtZone.Text = "" Then
                If IsNumeric(txtZone.Text) Then
                    gridLabTest.LabTest.LabTestRALTEVIA.Zone = Me.txtZone.Text
                End If
            End If

            ' Tests that already exist are skipped. New ones are added to gridLabTestCollection,
            ' and their zero-based positions are kept in a parallel array so they can be copied
            ' back into m_gridLabTests at the end.
            If dt.Rows.Count > 0 Then
            Else
                If gridLabTestCollection Is Nothing Then
                    ReDim Preserve gridLabTestCollection(0)
                    ReDim Preserve gridLabTestCollectionRowNo(0)
                Else
                    ReDim Preserve gridLabTestCollection(UBound(gridLabTestCollection) + 1)
                    ReDim Preserve gridLabTestCollectionRowNo(UBound(gridLabTestCollectionRowNo) + 1)
                End If

                gridLabTestCollection(UBound(gridLabTestCollection)) = gridLabTest
                gridLabTestCollectionRowNo(UBound(gridLabTestCollectionRowNo)) = iGridLabTest - 1

                ' The test type is checked only for tests that will be imported. An unknown type
                ' (-1) stops the import.
                If m_labTestImportUtil.getTestTypeID(gridLabTest.LabTest) = -1 Then
                    m_lastError = "Invalid test type for LabTest '" & gridLabTest.ReportRef & "' (" & iGridLabTest & ")"
                    Return False
                End If
            End If
        Next

        ' When every test in the group already exists there is nothing to import, and the method
        ' reports that as an error.
        If gridLabTestCollection Is Nothing Then
            m_lastError = "All LabTest results already exist"
            Return False
        End If

        Dim currentLabTestGroup As LabResultLabTestGroup = m_labResult.LabTestGroup(m_currentItem)

        With Me

            Try

                Dim importOrganisation As Organisation
                Dim importFarm As Farm

                ' A new organisation is created from the lab trading name field. A matched one is
                ' reloaded and saved under the edited name.
                If m_organisation Is Nothing Then
                    importOrganisation = m_labTestImportUtil.addOrganisation(currentLabTestGroup, .txtOrganisationLDF.Text)

                    If importOrganisation Is Nothing Then
                        m_lastError = m_labTestImportUtil.lastError
                        Return False
                    End If
                Else
                    ' update organisation name value
                    m_organisation.loadDetail(EditModes.Edit, m_organisation.ID)
                    m_organisation.OrganisationName = .txtOrganisation.Text

                    If Not m_organisation.updateDetail(Nothing) Then
                        m_lastError = m_organisation.LastError
                        Return False
                    End If

                    importOrganisation = m_organisation
                End If

                ' Same pattern for the farm: create it from the farm and contact fields, or reload
                ' and update the matched farm.
                If m_farm Is Nothing Then
                    importFarm = m_labTestImportUtil.addFarm(currentLabTestGroup, importOrganisation, .txtFarm.Text, .txtFarmContactFirstName.Text, .txtFarmContactSurname.Text)

                    If importFarm Is Nothing Then
                        m_lastError = m_labTestImportUtil.lastError
                        Return False
                    End If
                Else
                    ' update farm name value
                    m_farm.loadDetail(EditModes.Edit, m_farm.ID)
                    m_farm.FarmName = .txtFarm.Text
                    m_farm.Contact.FirstName = .txtFarmContactFirstName.Text
                    m_farm.Contact.Surname = .txtFarmContactSurname.Text

                    If Not m_farm.updateDetail(Nothing) Then
                        m_lastError = m_farm.LastError
                        Return False
                    End If

                    importFarm = m_farm
                End If

                Dim importSeasonYear As SeasonYear

                ' Creates the season year from the validated year and season only when none was
                ' matched.
                If m_seasonYear Is Nothing Then
                    importSeasonYear = m_labTestImportUtil.addSeasonYear(growingseasonyear, growingseasonseason)

                    If importSeasonYear Is Nothing Then
                        m_lastError = m_labTestImportUtil.lastError
                        Return False
                    End If
                Else
                    importSeasonYear = m_seasonYear
                End If

                Dim importPaddock As Paddock

                ' Tracks farm names already handled. The selected farm goes first so rows naming
                ' it reuse importFarm instead of creating a duplicate.
                Dim Farms As New List(Of String)

                ' make sure selected farm is FIRST in list of farms
                Farms.Add(importFarm.FarmName)

                For Each el As GridLabTest In gridLabTestCollection
                    Dim paddockFarm As Farm

                    ' Handles rows without a matched paddock, or whose Farm cell names a farm not
                    ' yet in the list. Any other farm name gets a new farm that uses the main
                    ' farm's contact names.
                    If (el.Paddock Is Nothing) Or Not (Farms.Contains(CStr(.grid_LabTests.Item(el.Row, "Farm")))) Then

                        Dim _Farm As String = Me.grid_LabTests.Item(el.Row, "Farm")
                        Dim _Paddock As String = Me.grid_LabTests.Item(el.Row, "Paddock")

                        If Not Farms.Contains(_Farm) Then
                            Farms.Add(_Farm)

                            paddockFarm = m_labTestImportUtil.addFarm(currentLabTestGroup, importOrganisation, _Farm, .txtFarmContactFirstName.Text, .txtFarmContactSurname.Text)

                            If paddockFarm Is Nothing Then
                                m_lastError = m_labTestImportUtil.lastError
                                Return False
                            End If

                        Else
                            paddockFarm = importFarm
                        End If

                        el.Farm = paddockFarm.FarmName

                        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)

                        ' Reuses a paddock that already exists under that exact name on that farm,
                        ' and creates one only when none is found.
                        Dim res As Linq.Paddock = (From x In db.Paddocks Where x.PaddockName = _Paddock And x.FarmID = paddockFarm.ID Select x).FirstOrDefault

                        If res Is Nothing Then
                            importPaddock = m_labTestImportUtil.addPaddock(el.LabTest, paddockFarm, _Paddock, el.PaddockArea)

                        Else
                            importPaddock = New Paddock
                            importPaddock.loadDetail(EditModes.Edit, res.PaddockID)
                        End If

                        If importPaddock Is Nothing Then
                            m_lastError = m_labTestImportUtil.lastError
                            Return False
                        End If

                        el.Paddock = importPaddock

                        ' Gives the same new paddock to every still-unmatched row with the same
                        ' Farm and Paddock cell text, so one paddock is created per name.
                        For a As Integer = 0 To gridLabTestCollection.Length - 1
                            If gridLabTestCollection(a).Paddock Is Nothing And _Farm = .grid_LabTests.Item(gridLabTestCollection(a).Row, "Farm") And _Paddock = .grid_LabTests.Item(gridLabTestCollection(a).Row, "Paddock") Then
                                gridLabTestCollection(a).Farm = importFarm.FarmName
                                gridLabTestCollection(a).Paddock = importPaddock
                            End If
                        Next

                    End If
                Next

                ' Creates one management zone per paddock for the chosen season year and shares it
                ' with the other rows on that paddock that have no zone yet.
                For Each el As GridLabTest In gridLabTestCollection
                    If el.ManagementZone Is Nothing Then
                        Dim mzn As String = m_labTestImportUtil.getManagementZoneName(el.Paddock)
                        Dim newManagementZone As ManagementZone = m_labTestImportUtil.addManagementZone(el.LabTest, el.Paddock, importSeasonYear, mzn)

                        If newManagementZone Is Nothing Then
                            m_lastError = m_labTestImportUtil.lastError
                            Return False
                        End If

                        el.ManagementZone = newManagementZone

                        For a As Integer = 0 To gridLabTestCollection.Length - 1
                            If Not a = el.Row Then
                                If gridLabTestCollection(a).Paddock.ID = el.Paddock.ID And gridLabTestCollection(a).ManagementZone Is Nothing Then
                                    gridLabTestCollection(a).ManagementZone = newManagementZone
                                End If
                            End If
                        Next

                    End If
                Next

                ' Creates one section per section name within each management zone and reuses it
                ' for other rows in that zone with the same PaddockSection text.
                For Each el As GridLabTest In gridLabTestCollection
                    If el.PaddockSection Is Nothing Then

                        Dim psn As String = Me.grid_LabTests.Item(el.Row, "PaddockSection")
                        Dim newPaddockSection As PaddockSection = m_labTestImportUtil.addPaddockSection(el.LabTest, el.ManagementZone, psn, el.PaddockSectionArea)

                        If newPaddockSection Is Nothing Then
                            m_lastError = m_labTestImportUtil.lastError
                            Return False
                        End If

                        el.PaddockSection = newPaddockSection

                        For a As Integer = 0 To gridLabTestCollection.Length - 1
                            If gridLabTestCollection(a).ManagementZone.ID = el.ManagementZone.ID And gridLabTestCollection(a).PaddockSection Is Nothing Then
                                If psn = Me.grid_LabTests.Item(gridLabTestCollection(a).Row, "PaddockSection") Then
                                    gridLabTestCollection(a).PaddockSection = newPaddockSection
                                End If
                            End If
                        Next

                    End If

                Next

                ' Groups each not-yet-imported test with the other tests on the same paddock and
                ' management zone. ImportLabTestGroup marks the whole group as imported, so later
                ' members are not grouped again.
                For Each el As GridLabTest In gridLabTestCollection
                    ' check isImported attribute

                    If Not el.isImported Then

                        Dim importline As New ArrayList
                        importline.Add(el)

                        For a As Integer = 0 To gridLabTestCollection.Length - 1
                            If Not gridLabTestCollection(a).ReportRef = el.ReportRef Then
                                If gridLabTestCollection(a).Paddock.ID = el.Paddock.ID And gridLabTestCollection(a).ManagementZone.ID = el.ManagementZone.ID Then
                                    importline.Add(gridLabTestCollection(a))
                                End If
                            End If
                        Next

                        If Not ImportLabTestGroup(currentLabTestGroup, importSeasonYear, importline) Then
                            Return False
                        End If

                    End If
                Next

                ' The two arrays are always grown together, so their bounds match. This writes the
                ' updated rows back to their original positions in m_gridLabTests.
                If UBound(gridLabTestCollection) = UBound(gridLabTestCollectionRowNo) Then
                    For a As Integer = 0 To UBound(gridLabTestCollection)
                        m_gridLabTests(gridLabTestCollectionRowNo(a)) = gridLabTestCollection(a)
                    Next
                End If

                Return True

            Catch ex As Exception
                ' Any exception during the write phase becomes a failed import with its message.
                ' Records created before the exception stay as they are.
                m_lastError = "Import Error: " & ex.Message
                Return False
            End Try


        End With
    End Function

    ''' <summary>
    ''' Creates one LabTestGroup whose name condenses the ReportRefs of the tests passed in, then
    ''' adds each test to it. The name is built from the longest common prefix of all refs. With
    ''' consecutive rows it is written as a range, otherwise as a list of suffixes.
    ''' </summary>
    Private Function ImportLabTestGroup(ByVal currentLabTestGroup As LabResultLabTestGroup, ByVal importSeasonYear As Data.SeasonYear, ByVal gridLabTestCollection As ArrayList) As Boolean
        Dim ImportString As String = ""

        Dim tmpRowNo As Integer
        Dim tmpReportRef As String
        Dim compareReportRef As String = ""
        Dim beginImportString As Boolean = True

        tmpRowNo = gridLabTestCollection(0).Row
        Dim baseReportRef As String = gridLabTestCollection(0).ReportRef

        tmpReportRef = baseReportRef

        If gridLabTestCollection.Count = 1 Then
            ImportString = baseReportRef
        Else
            For Each gridLabTest As GridLabTest In gridLabTestCollection
                compareReportRef = gridLabTest.ReportRef
                ' beginImportString stays True only when the tests sit on consecutive grid rows in
                ' list order. A gap switches to the comma form.
                If gridLabTest.Row <> tmpRowNo Then beginImportString = False
                tmpRowNo = gridLabTest.Row + 1

                ' Shortens the shared prefix until the current ref starts with it. For AB101,
                ' AB102 and AB103 the prefix becomes "AB10".
                For i As Integer = tmpReportRef.Length To 0 Step -1
                    tmpReportRef = tmpReportRef.Substring(0, i)
                    If compareReportRef.StartsWith(tmpReportRef) Then
                        Exit For
                    ElseIf i = 1 Then
                        tmpReportRef = ""
                    End If
                Next
            Next

            ' For AB101, AB102 and AB103 on consecutive rows this gives "AB101-3". On rows 1 and
            ' 3, AB101 and AB103 give "AB101,3".
            If beginImportString Then

                ImportString = baseReportRef & "-" & compareReportRef.Substring(tmpReportRef.Length)

            Else
                For Each gridLabTest As GridLabTest In gridLabTestCollection
                    If ImportString = "" Then
                        ImportString = gridLabTest.ReportRef
                    Else
                        ImportString = ImportString & "," & gridLabTest.ReportRef.Substring(tmpReportRef.Length)
                    End If
                Next

            End If
        End If

        ' A failure here stops before any test is written for this group.
        Dim newLabTestGroup As LabTestGroup = m_labTestImportUtil.addLabTestGroup(currentLabTestGroup, ImportString)

        If newLabTestGroup Is Nothing Then
            m_lastError = m_labTestImportUtil.lastError
            Return False
        End If

        Dim newLabTest As Data.LabTest

        For Each el As GridLabTest In gridLabTestCollection
            ' check isImported attribute

            el.isImported = True
            ' Marks the test as imported before writing it, so a failure still leaves it flagged
            ' and the failure itself is reported through m_lastError.
            newLabTest = m_labTestImportUtil.addLabTest(el.LabTest, newLabTestGroup, el.PaddockSection, el.Row, el.ReportRef, el.GPSCoords, el.LatitudeGPS, el.LongitudeGPS)

            If newLabTest Is Nothing Then
                m_lastError = m_labTestImportUtil.lastError
                Return False
            End If

        Next

        Return True
    End Function

#Region " Organisation Bindings "

    ''' <summary>
    ''' Both organisation fields go through validateOrganisation, which checks whichever field is
    ''' currently the editable one.
    ''' </summary>
    Private Sub txtOrganisationLDF_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOrganisationLDF.Validating
        validateOrganisation()
    End Sub

#End Region


#Region " Farm Bindings "

    Private Sub txtOrganisation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOrganisation.Validating
        validateOrganisation()
    End Sub

    Private Sub txtFarm_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFarm.Validating
        validateFarm()
    End Sub

#End Region

#Region " Season Bindings"

    Private Sub txtGrowingSeasonYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGrowingSeasonYear.Validating
        validateGrowingSeason()
    End Sub

    Private Sub cboGrowingSeasonSeason_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboGrowingSeasonSeason.Validating
        validateGrowingSeason()
    End Sub

#End Region

    Private Sub txtFarmContactSurname_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFarmContactSurname.Validating
        validateFarmContactSurname()
    End Sub


    ''' <summary>
    ''' Validates the lab trading name when no organisation is matched, and the stored organisation
    ''' name otherwise, since ImportLabTest saves from that field.
    ''' </summary>
    Private Function validateOrganisation() As Boolean

        If m_organisation Is Nothing Then
            Return validateOrganisationText(Me.txtOrganisationLDF)
        Else
            Return validateOrganisationText(Me.txtOrganisation)
        End If

    End Function

    Private Function validateOrganisationText(ByVal txt As TextBox) As Boolean
        If Not DataUtil.validateString(txt.Text, False) Then
            Me.erpDetail.SetError(txt, "Trading name must be entered")
            Return False
        Else
            Me.erpDetail.SetError(txt, "")
            Return True
        End If
    End Function

    Private Function validateFarm() As Boolean
        If Not DataUtil.validateString(txtFarm.Text, False) Then
            Me.erpDetail.SetError(Me.txtFarm, "Farm name must be entered")
            Return False
        Else
            Me.erpDetail.SetError(Me.txtFarm, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Validates the year and season. For a selected farm it looks up the matching season year
    ''' again and redoes the per-row zone and section matching. An invalid entry clears the season
    ''' year, which also clears every row's zone and section.
    ''' </summary>
    Private Function validateGrowingSeason() As Boolean
        Dim hasError As Boolean = False

        hasError = hasError Or validateGrowingSeasonYear() = False
        hasError = hasError Or validateGrowingSeasonSeason() = False

        If hasError Then
            m_seasonYear = Nothing
            recalcLabTestGrid()
            Return False
        End If

        ' Without a farm there are no matched paddocks, so a season year would have nothing to
        ' attach to. Valid input is simply accepted.
        If m_farm Is Nothing Then
            Return True
        End If

        Dim growingSeasonYear As Long = CLng(Me.txtGrowingSeasonYear.Text)
        Dim growingSeasonSeason As Long = CLng(Me.cboGrowingSeasonSeason.SelectedValue)

        ' Skips the lookup when the matched season year already has this year and season, which
        ' avoids reloading on every focus change.
        If Not m_seasonYear Is Nothing Then
            If (m_seasonYear.GrowingYear = growingSeasonYear And m_seasonYear.SeasonID = growingSeasonSeason) Then
                Return True
            End If
        End If

        Dim dt As DataTable = m_labTestImportUtil.findSeasonYear(growingSeasonYear, growingSeasonSeason)

        m_seasonYear = loadSeasonYear(dt)
        recalcLabTestGrid()

        Return True
    End Function

    ''' <summary>
    ''' Loads the first SeasonYearID in the table. It returns Nothing for a missing or empty table,
    ''' and also after reporting a load failure.
    ''' </summary>
    Private Function loadSeasonYear(ByVal dt As DataTable) As SeasonYear
        If dt Is Nothing Then Return Nothing
        If dt.Rows.Count < 1 Then Return Nothing

        Dim loadedSeasonYear As New SeasonYear

        If loadedSeasonYear.loadDetail(EditModes.Edit, CLng(dt.Rows(0).Item("SeasonYearID"))) Then Return loadedSeasonYear

        MsgBox("SeasonYear load error: " & loadedSeasonYear.LastError)

        Return Nothing
    End Function

    ''' <summary>
    ''' Recomputes management zones and sections after the season year changes. Existing ones are
    ''' kept only while a season year exists, because defaultManagementZone clears them otherwise.
    ''' </summary>
    Private Sub recalcLabTestGrid()
        Dim gridLabTest As GridLabTest
        For Each gridLabTest In m_gridLabTests
            defaultManagementZone(gridLabTest)
            defaultPaddockSection(gridLabTest)
        Next
        showItemLabTests()
    End Sub

    ''' <summary>
    ''' Accepts whole numbers from 1980 to 2100 inclusive, so 1979 and 2101 are rejected with the
    ''' same message as non-numeric text.
    ''' </summary>
    Private Function validateGrowingSeasonYear() As Boolean
        Dim year As Long

        If Not m_dataUtil.validateLong(Me.txtGrowingSeasonYear.Text, False, True) Then
            Me.erpDetail.SetError(Me.txtGrowingSeasonYear, "Year must a value between 1980 and 2100")
            Return False
        End If
        year = CLng(Me.txtGrowingSeasonYear.Text)
        If year < 1980 Or year > 2100 Then
            Me.erpDetail.SetError(Me.txtGrowingSeasonYear, "Year must a value between 1980 and 2100")
            Return False
        End If

        Me.erpDetail.SetError(Me.txtGrowingSeasonYear, "")
        Return True
    End Function

    Private Function validateGrowingSeasonSeason() As Boolean
        If Not DataUtil.validateCombo(Me.cboGrowingSeasonSeason, False) Then
            Me.erpDetail.SetError(Me.cboGrowingSeasonSeason, "A Season must be selected")
            Return False
        End If

        Me.erpDetail.SetError(Me.cboGrowingSeasonSeason, "")
        Return True
    End Function

    Private Function validateFarmContactSurname() As Boolean
        If Not DataUtil.validateString(Me.txtFarmContactSurname.Text, False) Then
            Me.erpDetail.SetError(Me.txtFarmContactSurname, "Farm Contact - Surname must be entered")
            Return False
        Else
            Me.erpDetail.SetError(Me.txtFarmContactSurname, "")
            Return True
        End If
    End Function

#End Region

#Region " Indirect Bindings - not required by LabTest "

    ''' <summary>
    ''' Empties the paddock text box while m_clearPaddock is set, so the grid rows keep their
    ''' paddocks.
    ''' </summary>
    Private Sub clearPaddock()
        m_clearPaddock = True
        Me.txtPaddock.Text = ""
        m_clearPaddock = False
    End Sub

    ''' <summary>
    ''' Typing a paddock name applies it to every row and drops every matched paddock, zone and
    ''' section. Clearing the box returns each row to the lab's own paddock name.
    ''' </summary>
    Private Sub txtPaddock_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaddock.TextChanged
        If m_clearPaddock Then Exit Sub

        Dim row As GridLabTest
        Dim index As Integer = 0

        For Each row In m_gridLabTests
            index = index + 1

            With row

                Dim paddockName As String

                paddockName = txtPaddock.Text

                If paddockName.Trim.Length = 0 Then paddockName = .LabTest.PaddockName

                Me.grid_LabTests.Item(index, "Paddock") = paddockName
                Me.grid_LabTests.Item(index, "PaddockFound") = False

                ' Only rows with a matched section have their section name reset to the lab's
                ' name. Unmatched rows keep any text typed into the grid.
                If Not .PaddockSection Is Nothing Then
                    Me.grid_LabTests.Item(index, "PaddockSection") = .LabTest.PaddockSectionName
                    Me.grid_LabTests.Item(index, "PaddockSectionFound") = False
                End If

                .Paddock = Nothing
                .ManagementZone = Nothing
                .PaddockSection = Nothing

            End With
        Next
    End Sub

    ''' <summary>
    ''' Picks one paddock and assigns it to every row, starting the list at the first row's matched
    ''' paddock if there is one. Rows moved to a different paddock lose their zone and section,
    ''' which are then looked up again.
    ''' </summary>
    Private Sub cmdPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaddock.Click
        Dim row As GridLabTest
        Dim id As Object = Nothing

        If m_farm Is Nothing Then Exit Sub

        ' load first paddockid
        For Each row In m_gridLabTests
            If Not row.Paddock Is Nothing Then
                id = row.Paddock.ID
                Exit For
            End If
        Next

        Dim selPaddock As New Paddock(Paddock.KeyCols.FarmID, m_farm.ID)

        ' show selectlist with ID
        ' if a paddock is selected then load it and set it to each gridlabtest Paddock
        If selectList(selPaddock, id) = System.Windows.Forms.DialogResult.OK Then
            For Each row In m_gridLabTests
                ' Each row gets its own loaded paddock object rather than sharing selPaddock.
                Dim _paddock As New Paddock(Paddock.KeyCols.FarmID, m_farm.ID)
                _paddock.loadDetail(EditModes.Edit, selPaddock.ID)

                If row.Paddock Is Nothing OrElse Not (row.Paddock.ID = _paddock.ID) Then
                    row.ManagementZone = Nothing
                    row.PaddockSection = Nothing
                End If
                row.Paddock = _paddock

                defaultManagementZone(row)
                defaultPaddockSection(row)
            Next

            showItemLabTests()
        End If
    End Sub

    ''' <summary>
    ''' Switching farm discards the season year and every row's paddock, zone and section. It then
    ''' looks them up again for the new farm from the group's data.
    ''' </summary>
    Private Sub btnFarmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFarmSelect.Click
        Dim id As Object = Nothing

        If m_organisation Is Nothing Then Exit Sub

        If Not m_farm Is Nothing Then id = m_farm.ID

        Dim selFarm As New Farm(Farm.KeyCols.OrganisationID, m_organisation.ID)

        If selectList(selFarm, id) = System.Windows.Forms.DialogResult.OK Then
            setFarmCaption(c_FarmSelected)
            btnFarmEdit.Enabled = True

            m_farm = selFarm
            txtFarm.Text = m_farm.FarmName
            txtFarmContactSurname.Text = m_farm.Contact.Surname
            txtFarmContactFirstName.Text = m_farm.Contact.FirstName

            ' The season year is looked up again for the new farm, since lookups depend on the
            ' farm being selected.
            m_seasonYear = Nothing

            Dim LabTestGroup As LabResultLabTestGroup = m_labResult.LabTestGroup(m_currentItem)
            defaultGrowingSeason(LabTestGroup)

            For Each gridLabTest As GridLabTest In m_gridLabTests
                gridLabTest.Paddock = Nothing
                gridLabTest.ManagementZone = Nothing
                gridLabTest.PaddockSection = Nothing

                defaultPaddock(gridLabTest)
                defaultManagementZone(gridLabTest)
                defaultPaddockSection(gridLabTest)
            Next

            showItemLabTests()
        End If
    End Sub

    ''' <summary>
    ''' Edits the selected farm in its detail form and, after OK, refreshes the name and contact
    ''' fields from m_farm.
    ''' </summary>
    Private Sub btnFarmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFarmEdit.Click
        If m_farm Is Nothing Then Exit Sub

        Dim detailForm As frmDetailFarm
        detailForm = CType(m_farm.formDetail(Data.EditModes.Edit, m_farm.ID), frmDetailFarm)

        If detailForm Is Nothing Then Exit Sub
        If detailForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtFarm.Text = m_farm.FarmName
            txtFarmContactSurname.Text = m_farm.Contact.Surname
            txtFarmContactFirstName.Text = m_farm.Contact.FirstName
        End If

        detailForm.Dispose()
        detailForm = Nothing

    End Sub

    ''' <summary>
    ''' Switches to creating a new farm. Without a farm none of the paddock, zone or section lookups
    ''' can match, so all rows end up unmatched.
    ''' </summary>
    Private Sub btnFarmNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFarmNew.Click
        setFarmCaption(c_FarmNew)
        btnFarmEdit.Enabled = False

        m_farm = Nothing
        m_seasonYear = Nothing

        Dim LabTestGroup As LabResultLabTestGroup = m_labResult.LabTestGroup(m_currentItem)
        defaultGrowingSeason(LabTestGroup)

        For Each gridLabTest As GridLabTest In m_gridLabTests
            gridLabTest.Paddock = Nothing
            gridLabTest.ManagementZone = Nothing
            gridLabTest.PaddockSection = Nothing

            defaultPaddock(gridLabTest)
            defaultManagementZone(gridLabTest)
            defaultPaddockSection(gridLabTest)
        Next

        showItemLabTests()

    End Sub

    ''' <summary>
    ''' Any caption other than the "New" one is shown in the regular weight.
    ''' </summary>
    Private Sub setFarmCaption(ByVal Caption As String)
        Me.lblFarm.Text = Caption

        Select Case Caption
            Case c_FarmNew
                Me.lblFarm.Font = New Drawing.Font(Me.lblFarm.Font, FontStyle.Bold)
            Case Else
                Me.lblFarm.Font = New Drawing.Font(Me.lblFarm.Font, FontStyle.Regular)
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Turns the hover balloons on or off at once and stores the choice, which Load reads back on
    ''' the next open.
    ''' </summary>
    Private Sub check_EnableBalloons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_EnableBalloons.CheckedChanged
        Me.BalloonTip.Enabled = Me.check_EnableBalloons.Checked

        SaveSetting(ApplicationTitle(), "LabTest", "EnableBalloons", CStr(Me.check_EnableBalloons.Checked))
    End Sub

    ''' <summary>
    ''' Checks that a datum, grid and format are selected, plus a zone for the easting/northing
    ''' format. It then validates every row's coordinates and collects all problems into one alert
    ''' before returning False.
    ''' </summary>
    Private Function ValidateGPSCoordinates() As Boolean

        Dim AlertMessage As String = Nothing


        If Me.combo_GPSDatum.SelectedItem Is Nothing Then
            If Not AlertMessage Is Nothing Then AlertMessage = AlertMessage & vbCrLf
            AlertMessage = AlertMessage & "No GPS Datum selected"
        End If

        If Me.combo_GPSGrid.SelectedItem Is Nothing Then
            If Not AlertMessage Is Nothing Then AlertMessage = AlertMessage & vbCrLf
            AlertMessage = AlertMessage & "No GPS Grid selected"
        End If

        If Me.combo_GPSFormat.SelectedItem Is Nothing Then
            If Not AlertMessage Is Nothing Then AlertMessage = AlertMessage & vbCrLf
            AlertMessage = AlertMessage & "No GPS Format selected"
        End If

        ' Only the easting/northing format needs a zone. Its error marker is cleared once a zone
        ' is entered.
        If Not Me.combo_GPSFormat.SelectedItem Is Nothing AndAlso CType(Me.combo_GPSFormat.SelectedItem, GPSFormatItem).GPSFormat = GPSHelper.GPSFormats.EastingNorthing Then
            If Not Data.DataUtil.validateString(Me.text_EastingNorthingZone.Text, False) Then
                Me.erpDetail.SetError(Me.text_EastingNorthingZone, "Easting and Northing Zone must be entered")
                If Not AlertMessage Is Nothing Then AlertMessage = AlertMessage & vbCrLf
                AlertMessage = AlertMessage & "Northing and Easting Zone must be entered"
            Else
                Me.erpDetail.SetError(Me.text_EastingNorthingZone, "")
            End If
        End If

        If Not AlertMessage Is Nothing Then
            GPSError(AlertMessage)
            Return False
        End If

        ' These casts assume every selection is set, which the early return above guarantees.
        m_datum = CType(CType(Me.combo_GPSDatum.SelectedItem, GPSItem).ID, GpsToolsNET.Datum)
        m_grid = CType(CType(Me.combo_GPSGrid.SelectedItem, GPSItem).ID, GpsToolsNET.Grid)
        m_GPSFormat = CType(CType(Me.combo_GPSFormat.SelectedItem, GPSItem).ID, GPSHelper.GPSFormats)

        For Each el As GridLabTest In m_gridLabTests
            Dim ResolvedAlertMessage As String = Nothing

            ' Rows are checked one by one against the chosen coordinate system. Each rejected row
            ' adds its own message, so a single alert lists every bad row.
            If Not GPSHelper.ValidateLabCoordinates(el.Lab_LatitudeGPS, el.Lab_LongitudeGPS, Me.text_EastingNorthingZone.Text, m_datum, m_grid, m_GPSFormat, el.GPSCoords, el.LatitudeGPS, el.LongitudeGPS, ResolvedAlertMessage) Then

                If Not AlertMessage Is Nothing Then AlertMessage = AlertMessage & vbCrLf
                AlertMessage = AlertMessage & ResolvedAlertMessage
            End If
        Next

        If Not AlertMessage Is Nothing Then
            GPSError(AlertMessage)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Pops an auto-closing alert beside the zone box. The same four-second style is used by the
    ''' import warnings in showSelection.
    ''' </summary>
    Private Sub GPSError(ByVal AlertMessage As String)
        Dim Balloon As DevComponents.DotNetBar.Balloon = New DevComponents.DotNetBar.Balloon
        With Balloon
            .Style = DevComponents.DotNetBar.eBallonStyle.Alert
            .CaptionIcon = CType(Me.BalloonTip.CaptionIcon.Clone(), System.Drawing.Icon)
            .CaptionText = "GPS Errors"
            .Text = AlertMessage
            .AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.TopToBottom
            .AutoResize()                                           ' Automatically resizes control based on content
            .AutoClose = True
            .AutoCloseTimeOut = 4
            .Owner = Me                             ' Required to avoid focus problems
            .Show(Me.text_EastingNorthingZone, False)
        End With
    End Sub

    ''' <summary>
    ''' Records the summary's designed height and the height that reaches down to the bottom of the
    ''' zone box, then loads the saved datum, grid and format choices and applies them to the
    ''' layout.
    ''' </summary>
    Private Sub showGPSCoordinateSystem()
        m_summaryHeight = Me.rtbSummary.Height
        m_summaryHeightMax = Me.text_EastingNorthingZone.Top - Me.rtbSummary.Top + Me.text_EastingNorthingZone.Height

        GPSHelper.DefaultGPSCombo(combo_GPSDatum, GPSHelper.getGPSDatumItems, GPSHelper.Coordinates.Lab)
        GPSHelper.DefaultGPSCombo(combo_GPSGrid, GPSHelper.getGPSGridItems, GPSHelper.Coordinates.Lab)
        GPSHelper.DefaultGPSCombo(combo_GPSFormat, GPSHelper.getGPSFormatItems, GPSHelper.Coordinates.Lab)

        UpdateGPSFormat()

        showEastingNorthingZone()

    End Sub

    ''' <summary>
    ''' Easting/northing renames the coordinate columns and shows the zone box, so the summary
    ''' shrinks back to its designed height. Any other format, or none, hides the zone box and lets
    ''' the summary fill its space.
    ''' </summary>
    Private Sub showEastingNorthingZone()
        If combo_GPSFormat.SelectedItem Is Nothing OrElse CType(combo_GPSFormat.SelectedItem, GPSFormatItem).GPSFormat <> GPSHelper.GPSFormats.EastingNorthing Then
            Me.grid_LabTests.Cols("LatitudeGPS").Caption = "Latitude"
            Me.grid_LabTests.Cols("LongitudeGPS").Caption = "Longitude"
            Me.label_EastingNorthingZone.Visible = False
            Me.text_EastingNorthingZone.Visible = False
            Me.rtbSummary.Height = m_summaryHeightMax
        Else
            Me.grid_LabTests.Cols("LatitudeGPS").Caption = "Northing"
            Me.grid_LabTests.Cols("LongitudeGPS").Caption = "Easting"
            Me.label_EastingNorthingZone.Visible = True
            Me.text_EastingNorthingZone.Visible = True
            Me.rtbSummary.Height = m_summaryHeight
        End If

    End Sub
    ''' <summary>
    ''' Persists each GPS combo's current choice under the Lab coordinate defaults.
    ''' </summary>
    Private Sub saveGPSCoordinateSystem()
        GPSHelper.SaveGPSDefault(Me.combo_GPSDatum, GPSHelper.Coordinates.Lab)
        GPSHelper.SaveGPSDefault(Me.combo_GPSGrid, GPSHelper.Coordinates.Lab)
        GPSHelper.SaveGPSDefault(Me.combo_GPSFormat, GPSHelper.Coordinates.Lab)
    End Sub

    ''' <summary>
    ''' Repopulates the three GPS combos without applying any stored default.
    ''' </summary>
    Private Sub button_GPSDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GPSDefaults.Click
        GPSHelper.PopulateGPSCombo(combo_GPSDatum, GPSHelper.getGPSDatumItems, -1)
        GPSHelper.PopulateGPSCombo(combo_GPSGrid, GPSHelper.getGPSGridItems, -1)
        GPSHelper.PopulateGPSCombo(combo_GPSFormat, GPSHelper.getGPSFormatItems, -1)
    End Sub

    Private Sub combo_GPSFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_GPSFormat.SelectedIndexChanged
        showEastingNorthingZone()
    End Sub

    Private Sub combo_GPSFormat_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_GPSFormat.SelectionChangeCommitted
        UpdateGPSFormat()
    End Sub

    ''' <summary>
    ''' Easting/northing uses the grid but not the datum. Every other format uses the datum but not
    ''' the grid. With no format selected both stay enabled.
    ''' </summary>
    Private Sub UpdateGPSFormat()
        If combo_GPSFormat.SelectedItem Is Nothing Then
            combo_GPSDatum.Enabled = True
            combo_GPSGrid.Enabled = True
        Else
            Select Case CType(combo_GPSFormat.SelectedItem, GPSFormatItem).GPSFormat
                Case GPSHelper.GPSFormats.EastingNorthing
                    combo_GPSDatum.Enabled = False
                    combo_GPSGrid.Enabled = True
                Case Else
                    combo_GPSDatum.Enabled = True
                    combo_GPSGrid.Enabled = False
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Saves the current zone text as the value Load places in txtZone next time. A failed save is
    ''' ignored silently.
    ''' </summary>
    Private Sub btnSetDefaultZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefaultZone.Click

        If MsgBox("Save this as the default zone?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Zone") = MsgBoxResult.Yes Then
            Try
                SaveSetting(ApplicationTitle(), Me.Name, "DefaultZone", txtZone.Text)
            Catch ex As Exception

            End Try
        End If

    End Sub

End Class
