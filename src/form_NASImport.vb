' A wizard form that imports growers, paddocks and test reports into the SoilMate database. Load
' fetches the top-level growers into m_growerCollection and shows them in a checkable tree whose
' child levels are filled only when a node is expanded. The Next button runs
' AssocociateGrowingSeason, which keeps only selected, not yet imported reports whose test type
' and analytes exist in the reference tables, and lists them in a grid with each row's UserData
' holding its TEST_REPORT. Finish runs doImport, which reads those grid rows and the tree's check
' state to build the database records.
Imports SoilMate.Data
Imports SoilMate.Linq
Imports DevComponents.AdvTree
Imports SoilMate.NASImport
Imports SoilMate.SpatialData

Public Class form_NASImport

    ''' <summary>
    ''' Root object of the import: GetAllChildren supplies the top-level tree entries,
    ''' GetColumnHeaders supplies the tree's columns, and its GetAllProgress event drives the
    ''' progress bar. The loops in AssocociateGrowingSeason and doImport declare a local of the same
    ''' name, which hides this field inside them.
    ''' </summary>
    Private WithEvents m_grower As New GROWER
    ''' <summary>
    ''' Filled once in Load; both wizard steps cast every item to GROWER, so each entry the root
    ''' returns must be a GROWER.
    ''' </summary>
    Private m_growerCollection As New List(Of NASEntity)
#Region "Form Event Procedures"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Sets the window icon from the project's resources.
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub form_NASImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows and paints the form before the fetch below, which blocks the UI thread; without
        ' this the progress bar would not be on screen while it moves.
        Me.Visible = True
        Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor
        ' Runs on the UI thread; progress arrives through m_grower_GetAllProgress while this call
        ' is still running.
        m_growerCollection.AddRange(m_grower.GetAllChildren)
        Cursor.Current = Cursors.Default
        'now populate the tree import basically full population of the tree control!
        populateTreeNodesChild(Me.tree_Import.Nodes, m_growerCollection, False)

    End Sub
    Private Sub m_grower_GetAllProgress(ByVal Percentage As Integer) Handles m_grower.GetAllProgress
        ' Refresh repaints the bar at once, because the UI thread is busy inside Load and does not
        ' process paint messages.
        progress_Status.Value = Percentage
        progress_Status.Refresh()
    End Sub
    ''' <summary>
    ''' Checking a node checks all of its loaded descendants and every ancestor; unchecking clears
    ''' the descendants but leaves ancestors checked. For example, checking a paddock checks its
    ''' children and its grower, so the grower counts as selected in the later steps.
    ''' </summary>
    Private Sub tree_Import_AfterCheck(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles tree_Import.AfterCheck
        ' Setting Checked below raises AfterCheck again for each node changed; the static flag
        ' makes those nested calls return at once, so only the outermost call does the work.
        Static m_blnProcessing As Boolean = False

        If m_blnProcessing = True Then
            Return
        End If
        m_blnProcessing = True

        Me.Cursor = Cursors.WaitCursor
        checkTreeNodes(CType(e.Cell.Parent, Node).Nodes, CType(e.Cell.Parent, Node).Checked)

        If CType(e.Cell.Parent, Node).Checked Then
            Dim m_parent As Node

            m_parent = CType(e.Cell.Parent, Node).Parent
            While Not m_parent Is Nothing
                CType(m_parent, Node).Checked = True
                m_parent = CType(m_parent, Node).Parent
            End While
        End If

        Me.Cursor = Cursors.Default

        m_blnProcessing = False

    End Sub
    ''' <summary>
    ''' Loads children on demand from the entity stored in the node's Tag. A node expanded a second
    ''' time keeps its children, because populateTreeNodesChild does nothing when the collection
    ''' already has nodes. New children take the parent's current check state.
    ''' </summary>
    Private Sub tree_Import_BeforeExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Import.BeforeExpand
        Dim m_entity As NASEntity

        m_entity = DirectCast(e.Node.Tag, NASEntity)

        populateTreeNodesChild(e.Node.Nodes, m_entity.GetChildren, e.Node.Checked)

    End Sub
#End Region
#Region "buttons"


    ''' <summary>
    ''' Affects only nodes already loaded; children loaded later take their parent's state when
    ''' expanded.
    ''' </summary>
    Private Sub button_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectAll.Click
        checkTreeNodes(Me.tree_Import.Nodes, True)
    End Sub
    Private Sub button_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ClearAll.Click
        checkTreeNodes(Me.tree_Import.Nodes, False)
    End Sub

#End Region
    ''' <summary>
    ''' Cancelling keeps the wizard on the selection page when no report qualifies for import.
    ''' </summary>
    Private Sub wpage_SelectImport_NextButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectImport.NextButtonClick
        Me.Cursor = Cursors.WaitCursor
        Try
            e.Cancel = Not AssocociateGrowingSeason()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The form closes with OK only after a successful import. After a failure it stays open. The
    ''' Finally block restores the cursor on the Exit Sub path and when doImport throws.
    ''' </summary>
    Private Sub wizard_Import_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Import.FinishButtonClick
        Me.Cursor = Cursors.WaitCursor

        Try
            If doImport() = True Then
                MessageBox.Show("Import Complete", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MessageBox.Show("Import Failed", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The row's UserData is the TEST_REPORT stored by AssocociateGrowingSeason. The selection list
    ''' opens on the report's current season year, or on none if it has no season year. The chosen
    ''' ID is looked up again; if nothing matches, the report's SeasonYear becomes Nothing and the
    ''' cell is cleared, which makes doImport refuse the import.
    ''' </summary>
    Private Sub grid_AssociateGrowingSeason_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_AssociateGrowingSeason.CellButtonClick
        Dim SeasonYearID As Object = Nothing
        Dim m_testReport As TEST_REPORT

        m_testReport = CType(grid_AssociateGrowingSeason.Rows(e.Row).UserData, TEST_REPORT)

        If Not m_testReport.SeasonYear Is Nothing Then
            SeasonYearID = m_testReport.SeasonYear.SeasonYearID
        End If
        Dim m_listSelection As New frmListSelection(New SoilMate.Data.SeasonYear, SeasonYearID, Nothing, False)
        If m_listSelection.ShowDialog() = DialogResult.OK Then
            With New SoilMate_LinqDataContext(g_connectionString)
                m_testReport.SeasonYear = (From SeasonYear In .SeasonYears Where SeasonYear.SeasonYearID = CInt(m_listSelection.ID)).FirstOrDefault
                If m_testReport.SeasonYear Is Nothing Then
                    grid_AssociateGrowingSeason(e.Row, "GrowingSeason") = ""
                Else
                    grid_AssociateGrowingSeason(e.Row, "GrowingSeason") = m_testReport.SeasonYear.Ref_Season.Description & " " & m_testReport.SeasonYear.GrowingYear
                End If
            End With
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        m_listSelection.Dispose()

    End Sub

#Region "methods"
    ''' <summary>
    ''' Fills an empty node collection with one node per entity and does nothing if the collection
    ''' already holds nodes. For the tree's root, column headers come from m_grower and go on the
    ''' tree. For a child level, the first entity's headers are added to the parent node only if it
    ''' has none yet, so every entity in the list is shown under the first one's columns. An empty
    ''' list adds neither columns nor nodes.
    ''' </summary>
    Private Sub populateTreeNodesChild(ByVal Nodes As DevComponents.AdvTree.NodeCollection, ByVal NASEntityCollection As List(Of NASEntity), ByVal Checked As Boolean)
        Dim m_entity As NASEntity = Nothing

        If Nodes.Count > 0 Then
            Return
        End If

        If NASEntityCollection.Count > 0 Then
            m_entity = NASEntityCollection(0)
            If Nodes.ParentNode Is Nothing Then
                'top level nodes
                'get the column headders from the grower object
                For Each m_columnHeader As ColumnHeader In m_grower.GetColumnHeaders()
                    tree_Import.Columns.Add(m_columnHeader)
                Next
            Else
                If Not Nodes.ParentNode.HasColumns Then
                    'add column headders if the parent to the child nodes being populated doesn't have any
                    For Each m_columnHeader As ColumnHeader In m_entity.GetColumnHeaders()
                        Nodes.ParentNode.NodesColumns.Add(m_columnHeader)
                    Next
                End If
            End If

        End If

        For Each m_entityItem As NASEntity In NASEntityCollection
            ' Each entity builds its own node; Checked sets the node's initial state, matching its
            ' parent when loaded on expand.
            Nodes.Add(CType(m_entityItem.GetTreeNode(Checked), Node))
        Next

    End Sub
    ''' <summary>
    ''' Sets the state on every node in the collection and all their loaded descendants, depth
    ''' first. Each change raises AfterCheck, which itself cascades the change unless a cascade is
    ''' already running.
    ''' </summary>
    Private Sub checkTreeNodes(ByVal nodes As NodeCollection, ByVal [checked] As Boolean)
        If nodes Is Nothing Then
            Return
        End If
        For Each node As Node In nodes
            node.Checked = [checked]
            checkTreeNodes(node.Nodes, [checked])

        Next
    End Sub
    ''' <summary>
    ''' Collects the reports to import and shows them in the grid, returning False when none
    ''' qualify. A report qualifies when its grower is checked, its paddock has no tree node or is
    ''' checked, it has no LabTest yet, its test type exists, and every D and C analyte ID exists in
    ''' NAS_Analytes. For example, a report with a known test type and an unknown analyte 12 adds
    ''' "12" to the analyte warning and is left out.
    ''' </summary>
    Private Function AssocociateGrowingSeason() As Boolean
        Dim m_linq As New SoilMate_LinqDataContext(g_connectionString)
        Dim m_testReports As New List(Of TEST_REPORT)
        Dim m_invalidTestTypes As New List(Of String)
        Dim m_invalidAnalytes As New List(Of String)
        Dim m_blnOK As Boolean

        For Each m_grower As GROWER In m_growerCollection
            If m_grower.Node.Checked Then
                For Each m_paddock As NASImport.PADDOCK In m_grower.PaddockCollection
                    If m_paddock.Node Is Nothing OrElse m_paddock.Node.Checked Then
                        For Each m_testReport As TEST_REPORT In m_paddock.Test_ReportCollection
                            If m_testReport.LabTest Is Nothing Then
                                'Only process lab tests not already imported
                                'only import lab test if the testtypeid and analyteid are defined
                                m_blnOK = True
                                ' Each analyte is checked with its own database query. An
                                ' undefined ID shared by several reports is listed once for each
                                ' report.
                                For Each m_testReportAnalyteD As TEST_REPORT_ANALYTE_D In m_testReport.Test_Report_Analyte_DCollection
                                    Dim _NAS_Analyte As SoilMate.Linq.NAS_Analyte = (From NAS_Analyte In m_linq.NAS_Analytes
                                                                                     Where NAS_Analyte.NAS_AnalyteID = m_testReportAnalyteD.AnalyteID).FirstOrDefault
                                    If _NAS_Analyte Is Nothing Then
                                        m_invalidAnalytes.Add(m_testReportAnalyteD.AnalyteID.ToString)
                                        m_blnOK = False
                                    End If
                                Next

                                For Each m_testReportAnalyteC As TEST_REPORT_ANALYTE_C In m_testReport.Test_Report_Analyte_CCollection
                                    Dim _NAS_Analyte As SoilMate.Linq.NAS_Analyte = (From NAS_Analyte In m_linq.NAS_Analytes
                                                                                     Where NAS_Analyte.NAS_AnalyteID = m_testReportAnalyteC.AnalyteID).FirstOrDefault
                                    If _NAS_Analyte Is Nothing Then
                                        m_invalidAnalytes.Add(m_testReportAnalyteC.AnalyteID.ToString)
                                        m_blnOK = False
                                    End If
                                Next

                                Dim _NAS_TestType As SoilMate.Linq.NAS_TestType = (From NAS_TestType In m_linq.NAS_TestTypes
                                                                                   Where NAS_TestType.NAS_TestTypeID = m_testReport.TestTypeID).FirstOrDefault

                                ' Undefined test type IDs are listed once each. Only a report with
                                ' a defined type and no undefined analyte is added to the list.
                                If _NAS_TestType Is Nothing Then
                                    If Not m_invalidTestTypes.Contains(m_testReport.TestTypeID.ToString) Then
                                        m_invalidTestTypes.Add(m_testReport.TestTypeID.ToString)
                                    End If
                                Else
                                    If m_blnOK Then
                                        m_testReports.Add(m_testReport)
                                    End If
                                End If

                            End If
                        Next
                    End If
                Next
            End If
        Next
        If m_invalidTestTypes.Count > 0 Then
            MessageBox.Show("The following Test Type ID's are not defined - possible cause the reference data has not been updated - " & String.Join(", ", m_invalidTestTypes.ToArray), ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If m_invalidAnalytes.Count > 0 Then
            MessageBox.Show("The following Analyte ID's are not defined - possible cause the reference data has not been updated - " & String.Join(", ", m_invalidAnalytes.ToArray), ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' The warnings above are shown first; the wizard blocks only when no report at all is
        ' left.
        If m_testReports.Count = 0 Then
            MessageBox.Show("No Lab Tests selected to be imported!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        ' Resizes the grid to exactly one row per report below the fixed rows, so going Back and
        ' then Next again rebuilds it. Any season year chosen earlier is still on the TEST_REPORT
        ' object and shows up again.
        grid_AssociateGrowingSeason.Rows.Count = m_testReports.Count + grid_AssociateGrowingSeason.Rows.Fixed
        Dim i As Integer = grid_AssociateGrowingSeason.Rows.Fixed
        For Each m_testReport As TEST_REPORT In m_testReports
            grid_AssociateGrowingSeason.Rows(i).UserData = m_testReport
            ' The report's Parent is its paddock and the paddock's Parent is its grower.
            grid_AssociateGrowingSeason(i, "TradingName") = m_testReport.Parent.Parent.TradingName
            grid_AssociateGrowingSeason(i, "Paddock") = m_testReport.Parent.Name
            grid_AssociateGrowingSeason(i, "SampleBagNo") = m_testReport.SampleBagNo
            grid_AssociateGrowingSeason(i, "TestReportNo") = m_testReport.TestReportNo
            grid_AssociateGrowingSeason(i, "SampleDate") = m_testReport.SampleDate
            grid_AssociateGrowingSeason(i, "PlantingDate") = m_testReport.PlantingDate
            grid_AssociateGrowingSeason(i, "DateCreated") = m_testReport.DateCreated
            If m_testReport.SeasonYear Is Nothing Then
                grid_AssociateGrowingSeason(i, "GrowingSeason") = ""
            Else
                grid_AssociateGrowingSeason(i, "GrowingSeason") = m_testReport.SeasonYear.Ref_Season.Description & " " & m_testReport.SeasonYear.GrowingYear
            End If
            i += 1
        Next

        Return True

    End Function
    ''' <summary>
    ''' Validates first: if any grid row has no season year, a message names its report and nothing
    ''' is written. Otherwise, for each checked grower it finds or creates an organisation and farm,
    ''' then for each selected paddock it finds or creates the paddock and adds a lab test for each
    ''' report that is in the grid.
    ''' </summary>
    Private Function doImport() As Boolean
        For i As Integer = grid_AssociateGrowingSeason.Rows.Fixed To grid_AssociateGrowingSeason.Rows.Count - 1
            Dim m_testReport As TEST_REPORT = CType(grid_AssociateGrowingSeason.Rows(i).UserData, TEST_REPORT)
            If m_testReport.SeasonYear Is Nothing Then
                MessageBox.Show("Season Year not defined for TestReportNo " & m_testReport.TestReportNo, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Next

        Dim m_linq As New SoilMate_LinqDataContext(g_connectionString)

        For Each m_grower As GROWER In m_growerCollection
            Dim m_growerSelected As Boolean = m_grower.Node.Checked
            If m_growerSelected Then
                'multiple growers can exist for a farm in AFZ however the data model
                'onle lets us have one owner per farm there for we will always import
                'a farm matched to a single grower

                Dim m_organisation As Linq.Organisation
                Dim m_farm As Linq.Farm

                ' A grower without an organisation gets a new one with a new farm; the farm is
                ' added to the organisation's Farms, so it is inserted along with it. An existing
                ' organisation with no farms gets a new farm linked by OrganisationID. An
                ' organisation that already has farms uses its first farm.
                If m_grower.Organisation Is Nothing Then
                    m_organisation = New SoilMate.Linq.Organisation
                    m_organisation.OrganisationName = m_grower.TradingName
                    m_organisation.UniqueRefLocal = System.Guid.NewGuid()
                    m_organisation.DateCreated = Now()
                    m_organisation.DateModified = m_organisation.DateCreated

                    m_farm = getFarm(m_grower)
                    m_organisation.Farms.Add(m_farm)
                    m_linq.Organisations.InsertOnSubmit(m_organisation)
                Else
                    m_organisation = m_grower.Organisation
                    If m_organisation.Farms.Count = 0 Then
                        m_farm = getFarm(m_grower)
                        m_farm.OrganisationID = m_organisation.OrganisationID
                        m_linq.Farms.InsertOnSubmit(m_farm)
                    Else
                        m_farm = m_organisation.Farms.Item(0)
                    End If
                End If


                ' Saving here assigns the new farm its FarmID, which new paddocks below store.
                m_linq.SubmitChanges()

                For Each m_paddock As NASImport.PADDOCK In m_grower.PaddockCollection
                    Dim m_paddockSelected As Boolean
                    Dim _paddock As Linq.Paddock = Nothing

                    ' Same rule as in AssocociateGrowingSeason: a paddock with no tree node counts
                    ' as selected.
                    If m_paddock.Node Is Nothing Then
                        m_paddockSelected = True
                    Else
                        m_paddockSelected = m_paddock.Node.Checked
                    End If

                    If m_paddockSelected Then
                        ' A new paddock is saved at once so its PaddockID exists before management
                        ' zones reference it.
                        If m_paddock.Paddock Is Nothing Then
                            _paddock = getPaddock(m_paddock)
                            _paddock.FarmID = m_farm.FarmID
                            m_linq.Paddocks.InsertOnSubmit(_paddock)
                            m_linq.SubmitChanges()
                        Else
                            _paddock = m_paddock.Paddock

                        End If

                        'dictionary to work out difacment management zones labtests need
                        Dim m_dictPaddockSections As New Dictionary(Of String, Linq.PaddockSection)

                        ' m_dictPaddockSections is created anew for each paddock and is keyed
                        ' "GrowingYear:SeasonID". All reports of one paddock in one season share a
                        ' single management zone and paddock section. For example, two reports for
                        ' year 2010 and season 1 both use key "2010:1": the first creates the zone
                        ' "All of" plus the paddock name, and the second adds its lab test to the
                        ' same section. The first report for a key sets the section's crop text.
                        For Each m_testReport As TEST_REPORT In m_paddock.Test_ReportCollection
                            ' The identity check in isInGrid limits the import to reports that
                            ' passed validation and received a season year.
                            If m_testReport.LabTest Is Nothing AndAlso isInGrid(m_testReport) Then
                                'Only process lab tests not already imported
                                Dim m_date As Date = Now()

                                ' Uses the first date present, in this order: sample date,
                                ' planting date, date created, then the current time.
                                If m_testReport.SampleDate.HasValue Then
                                    m_date = m_testReport.SampleDate.Value

                                ElseIf m_testReport.PlantingDate.HasValue Then
                                    m_date = m_testReport.PlantingDate.Value
                                ElseIf m_testReport.DateCreated.HasValue Then
                                    m_date = m_testReport.DateCreated.Value
                                Else
                                    m_date = Now()
                                End If
                                'does the paddocksection exists for this growing season
                                Dim m_key As String = m_testReport.SeasonYear.GrowingYear & ":" & m_testReport.SeasonYear.SeasonID
                                Dim _paddockSection As SoilMate.Linq.PaddockSection = Nothing

                                If m_dictPaddockSections.ContainsKey(m_key) Then
                                    _paddockSection = m_dictPaddockSections.Item(m_key)
                                Else
                                    ' getManagementZone returns the new paddock section through
                                    ' its ByRef argument. That section is stored in the dictionary
                                    ' for later reports with the same key.
                                    Dim _managementZone As Linq.ManagementZone = getManagementZone(_paddock, m_testReport.SeasonYear, m_testReport.CropSampled, _paddockSection)
                                    _managementZone.PaddockID = _paddock.PaddockID

                                    m_linq.ManagementZones.InsertOnSubmit(_managementZone)
                                    m_dictPaddockSections.Add(m_key, _paddockSection)
                                End If


                                ' Maps the report's NAS test type ID to the application's
                                ' TestTypeID. The report passed the existence check in
                                ' AssocociateGrowingSeason before reaching this point.
                                Dim _NAS_TestType As SoilMate.Linq.NAS_TestType = (From NAS_TestType In m_linq.NAS_TestTypes
                                                                                   Where NAS_TestType.NAS_TestTypeID = m_testReport.TestTypeID).FirstOrDefault
                                Dim _labTest As New Linq.LabTest
                                Dim _labTestGroup As New Linq.LabTestGroup

                                ' Each lab test gets its own new LabTestGroup; its SampleMonth is
                                ' taken from the date chosen above.
                                _labTestGroup.ReportRef = m_testReport.TestReportNo
                                _labTestGroup.SampleMonth = m_date.Month
                                _labTestGroup.UniqueRefLocal = Guid.NewGuid()
                                _labTestGroup.DateCreated = Now()
                                _labTestGroup.DateModified = _labTestGroup.DateCreated

                                _labTest.LabTestGroup = _labTestGroup

                                ' Linking the lab test to the section, and so to the zone queued
                                ' for insert, is what writes it (and its group) on the
                                ' SubmitChanges after the report loop.
                                _paddockSection.LabTests.Add(_labTest)

                                _labTest.Sequence = 1
                                _labTest.TestTypeID = _NAS_TestType.TestTypeID
                                _labTest.ReportRef = m_testReport.TestReportNo
                                _labTest.SampleBagRef = m_testReport.SampleBagNo
                                _labTest.SampleDate = m_date
                                _labTest.PlantingDate = m_testReport.PlantingDate
                                _labTest.CropID = 1                 'Needs to be an input from user in import wizard
                                _labTest.CropOther = m_testReport.CropSampled
                                _labTest.GrowthStageID = 1               'Needs to be an input from user in import wizard
                                _labTest.GrowthStageOther = m_testReport.GrowthStage
                                _labTest.UniqueRefLocal = Guid.NewGuid()
                                _labTest.DateCreated = _labTestGroup.DateCreated
                                _labTest.DateModified = _labTestGroup.DateCreated
                                _labTest.ResultSourceID = 2
                                _labTest.Lab_LatitudeGPS = m_testReport.GPSLatitude
                                _labTest.Lab_LongitudeGPS = m_testReport.GPSLongitude


                                'start adding the analytes (TEST_REPORT_ANAYLTE_D)
                                'these are numeric values
                                For Each m_testReportAnalyteD As TEST_REPORT_ANALYTE_D In m_testReport.Test_Report_Analyte_DCollection
                                    ' Each analyte ID is mapped to the application's AnalyteID. D
                                    ' values are stored in ResultText, while C values below go in
                                    ' ResultValue.
                                    Dim _NAS_Analyte As SoilMate.Linq.NAS_Analyte = (From NAS_Analyte In m_linq.NAS_Analytes
                                                                                     Where NAS_Analyte.NAS_AnalyteID = m_testReportAnalyteD.AnalyteID).FirstOrDefault
                                    Dim _labtestAnalyte As New Linq.LabTestAnalyte

                                    _labTest.LabTestAnalytes.Add(_labtestAnalyte)

                                    _labtestAnalyte.AnalyteID = _NAS_Analyte.AnalyteID
                                    _labtestAnalyte.ResultText = m_testReportAnalyteD.Value
                                    _labtestAnalyte.DateCreated = _labTestGroup.DateCreated
                                    _labtestAnalyte.DateModified = _labTestGroup.DateCreated
                                Next


                                For Each m_testReportAnalyteC As TEST_REPORT_ANALYTE_C In m_testReport.Test_Report_Analyte_CCollection
                                    Dim _NAS_Analyte As SoilMate.Linq.NAS_Analyte = (From NAS_Analyte In m_linq.NAS_Analytes
                                                                                     Where NAS_Analyte.NAS_AnalyteID = m_testReportAnalyteC.AnalyteID).FirstOrDefault
                                    Dim _labtestAnalyte As New Linq.LabTestAnalyte

                                    _labTest.LabTestAnalytes.Add(_labtestAnalyte)

                                    _labtestAnalyte.AnalyteID = _NAS_Analyte.AnalyteID
                                    _labtestAnalyte.ResultValue = m_testReportAnalyteC.Value
                                    _labtestAnalyte.DateCreated = _labTestGroup.DateCreated
                                    _labtestAnalyte.DateModified = _labTestGroup.DateCreated
                                Next

                            End If

                        Next

                        ' One save per paddock writes its zones, sections, lab tests, groups and
                        ' analytes. Organisations, farms and paddocks were saved earlier, so they
                        ' stay in the database if this save throws.
                        m_linq.SubmitChanges()

                    End If
                Next
            End If
        Next
        ' Reaching the end means success; the only False result comes from the season-year check
        ' at the top.
        Return True
    End Function
    ''' <summary>
    ''' Builds an unsaved farm for a grower and attaches a contact to it. A contact with the same
    ''' first name and surname is reused by ID; otherwise a new contact built from the grower's
    ''' details is attached through the Contact association, so it is inserted together with the
    ''' farm.
    ''' </summary>
    Private Function getFarm(ByVal Grower As GROWER) As Linq.Farm
        Dim m_linq_2 As New SoilMate_LinqDataContext(g_connectionString)
        Dim _farm As New Linq.Farm

        _farm.FarmName = "Farm"

        _farm.UniqueRefLocal = Guid.NewGuid()
        _farm.DateCreated = Now()
        _farm.DateModified = _farm.DateCreated

        'search for a unique contact
        Dim m_contactName As String = Grower.ContactName
        Dim m_firstname As String = ""
        Dim m_surname As String = ""
        ' In Visual Basic, = treats Nothing as equal to "", so a missing contact name also takes
        ' this branch, giving an empty first name and the surname TradingName followed by "
        ' default".
        If m_contactName = "" Then
            m_firstname = ""
            m_surname = Grower.TradingName & " default"
        Else
            ' Splits at the first space, which is dropped: "A B" gives "A" and "B". With no
            ' space, or a leading one, both parts stay empty.
            Dim m_pos As Integer = m_contactName.IndexOf(" ")
            If m_pos > 0 Then
                m_firstname = m_contactName.Remove(m_pos)
                m_surname = m_contactName.Remove(0, m_pos + 1)
            End If
        End If

        ' Matches on exact first name and surname only; growers whose contact names match share
        ' one contact record.
        Dim _contact As Linq.Contact = (From Contact In m_linq_2.Contacts
                                        Where Contact.Surname = m_surname _
                                     And Contact.FirstName = m_firstname).FirstOrDefault
        If Not _contact Is Nothing Then
            _farm.ContactID = _contact.ContactID
        Else
            Dim __contact As New Linq.Contact

            'add details of new contact
            __contact.FirstName = m_firstname
            __contact.Surname = m_surname
            __contact.Address = Grower.Address
            __contact.City = Grower.City
            __contact.State = Grower.State
            __contact.Postcode = Grower.PostCode
            __contact.Country = Grower.Country
            __contact.PhoneHome = Grower.PhoneHome
            __contact.PhoneWork = Grower.PhoneWork
            __contact.PhoneMobile = Grower.PhoneMobile
            __contact.Fax = Grower.Fax
            __contact.Email = Grower.Email
            __contact.DateCreated = _farm.DateCreated
            __contact.DateModified = _farm.DateCreated

            _farm.Contact = __contact
        End If

        Return _farm
    End Function
    ''' <summary>
    ''' Copies the name and area into a new, unsaved paddock; the caller sets FarmID and inserts it.
    ''' </summary>
    Private Function getPaddock(ByVal Paddock As NASImport.PADDOCK) As Linq.Paddock

        Dim _paddock As Linq.Paddock = New Linq.Paddock

        _paddock.PaddockName = Paddock.Name
        _paddock.Area = Paddock.Area
        _paddock.UniqueRefLocal = Guid.NewGuid()
        _paddock.DateCreated = Now()
        _paddock.DateModified = _paddock.DateCreated

        Return _paddock
    End Function
    ''' <summary>
    ''' Creates a management zone covering the whole paddock for one season year, named "All of"
    ''' plus the paddock name (for example "All of North"). Its single paddock section is added to
    ''' the zone's PaddockSections and also returned to the caller through the ByRef argument.
    ''' </summary>
    Private Function getManagementZone(ByVal Paddock As Linq.Paddock, ByVal SeasonYear As Linq.SeasonYear, ByVal CropOther As String, ByRef PaddockSection As Linq.PaddockSection) As Linq.ManagementZone
        Dim _managementZone As New Linq.ManagementZone

        _managementZone.SeasonYearID = SeasonYear.SeasonYearID
        _managementZone.ManagementZoneName = "All of " & Paddock.PaddockName
        _managementZone.Area = Paddock.Area
        _managementZone.UniqueRefLocal = Guid.NewGuid()
        _managementZone.DateCreated = Now()
        _managementZone.DateModified = _managementZone.DateCreated

        PaddockSection = getPaddockSection(_managementZone, CropOther)

        _managementZone.PaddockSections.Add(PaddockSection)

        Return _managementZone
    End Function
    ''' <summary>
    ''' The section takes its name and area from the zone, with CropID 1 and the report's crop text.
    ''' </summary>
    Private Function getPaddockSection(ByVal ManagementZone As Linq.ManagementZone, ByVal CropOther As String) As Linq.PaddockSection

        Dim _paddockSection As New Linq.PaddockSection
        _paddockSection.PaddockSectionName = ManagementZone.ManagementZoneName
        _paddockSection.Area = ManagementZone.Area

        _paddockSection.CropID = 1
        _paddockSection.CropOther = CropOther
        _paddockSection.UniqueRefLocal = Guid.NewGuid()
        _paddockSection.DateCreated = Now()
        _paddockSection.DateModified = _paddockSection.DateCreated

        Return _paddockSection
    End Function
    ''' <summary>
    ''' Is compares object identity, so only the exact TEST_REPORT instance stored in a row matches,
    ''' not an equal copy. Each call scans all rows below the fixed rows.
    ''' </summary>
    Private Function isInGrid(ByVal TestReport As TEST_REPORT) As Boolean
        For i As Integer = grid_AssociateGrowingSeason.Rows.Fixed To grid_AssociateGrowingSeason.Rows.Count - 1
            If grid_AssociateGrowingSeason.Rows(i).UserData Is TestReport Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns the season year for this year and season ID, inserting and saving a new one in its
    ''' own data context when none is found.
    ''' </summary>
    Private Function getSeasonYear(ByVal GrowingYear As Integer, ByVal SeasonID As Integer) As Linq.SeasonYear
        Dim _linq As New SoilMate_LinqDataContext(g_connectionString)
        Dim _seasonYear As Linq.SeasonYear

        _seasonYear = (From SeasonYear In _linq.SeasonYears
                       Where SeasonYear.GrowingYear = GrowingYear _
                       And SeasonYear.SeasonID = SeasonID).FirstOrDefault
        If _seasonYear Is Nothing Then
            _seasonYear = New Linq.SeasonYear
            _seasonYear.GrowingYear = GrowingYear
            _seasonYear.SeasonID = SeasonID
            _linq.SeasonYears.InsertOnSubmit(_seasonYear)
            _linq.SubmitChanges()
        End If
        Return _seasonYear
    End Function
#End Region

End Class
