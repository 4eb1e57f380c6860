' Builds a review screen for re-importing lab results that already exist in the database, then
' reloads the chosen ones and regenerates the recommendations that depend on them. On load, each
' incoming lab test is matched to one stored lab test by barcode and report reference. Its
' analytes are compared with the stored ones, and only tests that changed and have current
' recommendations are listed in a checkable tree, with each node's Tag holding its ImportRow.
' Reload imports the checked rows inside one SQL transaction. After the commit, each affected
' recommendation is copied onto the reloaded lab test and regenerated, and the old one is marked
' as superseded.
Option Explicit On

Imports SoilMate.LabTest.LabTestImportSoilMateUtil
Imports SoilMate.Data.DataUtil
Imports SoilMate.Recommendation

Namespace LabTest
Public Class frmReloadLabTestSoilMate

    ''' <summary>
    ''' Number of evaluations a recommendation must have to be copied by SaveReloadedRecommendation;
    ''' any other count is skipped because there is no reload path for sub scenarios.
    ''' </summary>
    Private Const c_scenarioCount As Integer = 1

    Private m_labTestPreloggedUtil As New LabTestPreloggedUtil
    ''' <summary>
    ''' Parsed lab result supplied by the caller; its LabTest list is the only input that
    ''' displayImportResults walks.
    ''' </summary>
    Private m_labResultSoilMate As LabResultSoilMate

    ''' <summary>
    ''' TestType lookup keyed on TestTypeID so getTestTypeDescription can use Rows.Find; it is
    ''' filled in the Load event.
    ''' </summary>
    Private m_dtTestType As DataTable
    ''' <summary>
    ''' Barcodes and report references already claimed during the current display pass, used as hash
    ''' sets with Nothing values so that a second result with the same barcode or report reference
    ''' is not matched again.
    ''' </summary>
    Private m_barcodeCollection As Hashtable
    Private m_reportRefCollection As Hashtable

    Private m_lastError As String
    Private m_dataUtil As New SoilMate.Data.DataUtil


#Region "Form Events"

    ''' <summary>
    ''' Keeps the lab result for the Load event; the tree is not built until the form loads.
    ''' </summary>
    Public Sub New(ByVal LabResultSoilMate As LabResultSoilMate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = g_iconLabTestGroup
        m_labResultSoilMate = LabResultSoilMate

        'restore the forms position & size
        RestoreFormSettings(Me, "", False)
    End Sub

    Private Sub frmReloadLabTestSoilMate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The primary key must be set before displayImportResults runs, because
        ' getTestTypeDescription calls Rows.Find, which needs a primary key on the table.
        m_dtTestType = m_dataUtil.getData("TestType", "")
        m_dtTestType.PrimaryKey = New DataColumn() {m_dtTestType.Columns("TestTypeID")}
        displayImportResults()
    End Sub

    Private Sub frmReloadLabTestSoilMate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'save the forms position & size
        SaveFormSettings(Me, "")
    End Sub

    ''' <summary>
    ''' A successful reload sets DialogResult to OK, which closes the dialog; a failed reload leaves
    ''' it open, since ReloadDetail has already shown its own error.
    ''' </summary>
    Private Sub button_Reload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Reload.Click

        Dim countLabTest As Integer
        Dim countRecommendations As Integer

        ' The two counts are passed ByRef and filled by ReloadDetail; they are only shown when it
        ' returns True.
        If ReloadDetail(countLabTest, countRecommendations) Then
            MessageBox.Show("Reload completed successfully - " & countLabTest & " Lab Test/s reloaded, " & countRecommendations & " Recommendation/s updated", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
        End If
    End Sub

    Private Sub button_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Close.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub button_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectAll.Click
        SetImport(True)
    End Sub

    Private Sub button_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ClearAll.Click
        SetImport(False)
    End Sub


#End Region

    ''' <summary>
    ''' Builds the tree in two passes: first it filters the incoming lab tests down to reloadable
    ''' ImportRows, then it adds one checked node per row, with child nodes for each analyte
    ''' difference and each affected recommendation.
    ''' </summary>
    Private Sub displayImportResults()

        Dim importutil As New LabTestImportSoilMateUtil

        Dim importRowCollection As New ArrayList


        ' Reset on each build so the duplicate checks in checkLabTestExists only cover this pass.
        m_barcodeCollection = New Hashtable()
        m_reportRefCollection = New Hashtable()

        For Each labTestResult As LabResultSoilMateLabTest In m_labResultSoilMate.LabTest

            ' create the new import row class
            Dim newImportRow As New ImportRow
            newImportRow.LabTest = labTestResult

            ' check if the Lab Test is already in the database
            Dim sampleBarCode As String = labTestResult.SampleBarCode
            Dim labReportNo As String = labTestResult.LabReportNo
            Dim labtestID As Integer
            ' A result is only considered if it maps to exactly one stored lab test; unknown or
            ' ambiguous results are silently left out of the tree.
            If checkLabTestExists(sampleBarCode, labReportNo, labtestID) Then
                newImportRow.LabTestID = labtestID
                ' load the analytes
                Dim failReason As String = Nothing
                ' A non-null failReason means the analytes could not be loaded, and the row is
                ' dropped without a message.
                newImportRow.LabTestAnalyteCollection = importutil.LoadAnalytes(labTestResult, failReason)
                If failReason Is Nothing Then
                    'match the new analytes with the old
                    If matchAnalytes(newImportRow) Then
                    ElseIf GetLabTestRecommendations(newImportRow) Then
                        importRowCollection.Add(newImportRow)
                    Else
                    End If
                End If
            Else
                ' this result is not exists in Soilmate currently.
            End If
        Next

        For Each reloadRow As LabTestImportSoilMateUtil.ImportRow In importRowCollection

            Dim sampleBarCode As String = reloadRow.LabTest.SampleBarCode
            Dim labReportNo As String = reloadRow.LabTest.LabReportNo
            Dim heading As String = sampleBarCode & " (" & labReportNo & ")" & " - " & getTestTypeDescription(reloadRow.LabTest.TestTypeID)

            Dim node As New DevComponents.AdvTree.Node
            node.Text = sampleBarCode
            node.Cells.Add(New DevComponents.AdvTree.Cell("(" & labReportNo & ")"))
            node.Cells.Add(New DevComponents.AdvTree.Cell(getTestTypeDescription(reloadRow.LabTest.TestTypeID)))

            ' The node is added to the tree before its checkbox is set up, and every row starts
            ' checked, so Reload with no clicks imports everything listed.
            tree_Reload.Nodes.Add(node)
            node.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
            node.CheckBoxThreeState = False
            node.Checked = True

            ' ReloadDetail and SetImport both read the ImportRow back from Tag, so every top-level
            ' node must carry one.
            node.Tag = reloadRow

            For Each analyte As LabTestImportSoilMateUtil.LabTestAnalyte In reloadRow.LabTestAnalyteCollection
                Dim analytenode As New DevComponents.AdvTree.Node
                ' AnalyteType was set by matchAnalytes: Match for analytes on both sides, Deleted
                ' for stored analytes absent from the new result. Any analyte left as New was not
                ' in the database.
                Select Case analyte.AnalyteType
                    Case LabTestImportSoilMateUtil.AnalyteTypes.New
                        analytenode.Text = "New Analyte"
                        analytenode.Cells.Add(New DevComponents.AdvTree.Cell(analyte.AnalyteText))
                        analytenode.Cells.Add(New DevComponents.AdvTree.Cell(CStr(analyte.ResultValue)))
                        analytenode.Cells.Add(New DevComponents.AdvTree.Cell(analyte.ResultText))
                        node.Nodes.Add(analytenode)
                    Case LabTestImportSoilMateUtil.AnalyteTypes.Match
                        ' Unchanged matched analytes get no child node, so the tree shows only
                        ' differences.
                        If analyte.AnaltyeMatch Then
                        Else
                            analytenode.Text = "Changed Analyte"
                            analytenode.Cells.Add(New DevComponents.AdvTree.Cell(analyte.AnalyteText))
                            analytenode.Cells.Add(New DevComponents.AdvTree.Cell(CStr(analyte.ResultValue)))
                            analytenode.Cells.Add(New DevComponents.AdvTree.Cell(analyte.ResultText))
                            analytenode.Cells.Add(New DevComponents.AdvTree.Cell("from"))
                            ' A DBNull old value adds no cell, which shifts the old text one
                            ' column left rather than leaving a blank cell.
                            If analyte.OldValue Is DBNull.Value Then
                            Else
                                analytenode.Cells.Add(New DevComponents.AdvTree.Cell(CStr(analyte.OldValue)))
                            End If
                            analytenode.Cells.Add(New DevComponents.AdvTree.Cell(analyte.OldText))
                            node.Nodes.Add(analytenode)
                        End If
                    Case LabTestImportSoilMateUtil.AnalyteTypes.Deleted
                        analytenode.Text = "Missing Analyte"
                        analytenode.Cells.Add(New DevComponents.AdvTree.Cell(analyte.AnalyteText))
                        If analyte.OldValue Is DBNull.Value Then
                        Else
                            analytenode.Cells.Add(New DevComponents.AdvTree.Cell(CStr(analyte.OldValue)))
                        End If
                        analytenode.Cells.Add(New DevComponents.AdvTree.Cell(analyte.OldText))
                        node.Nodes.Add(analytenode)
                    Case Else
                        ' unknown analyte type
                End Select
            Next

            ' One child per current recommendation found by GetLabTestRecommendations, shown by
            ' name; these are the recommendations that will be regenerated.
            For Each recommendationID As Integer In reloadRow.RecommendationIDCollection
                Dim rnode As New DevComponents.AdvTree.Node
                rnode.Text = "Recommendation"
                rnode.Cells.Add(New DevComponents.AdvTree.Cell(m_dataUtil.getRefText("Recommendation", recommendationID, "RecommendationName")))
                node.Nodes.Add(rnode)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns "Code - Name" for the test type; for example, Code "A1" and Name "Soil" give "A1 -
    ''' Soil". An ID not in the table gives "Unknown".
    ''' </summary>
    Private Function getTestTypeDescription(ByVal TestTypeId As Long) As String
        Dim row As DataRow = m_dtTestType.Rows.Find(TestTypeId)
        If row Is Nothing Then
            Return "Unknown"
        End If
        Return Convert.ToString(row("Code")) & " - " & Convert.ToString(row("Name"))
    End Function

    ''' <summary>
    ''' Returns True and sets LabTestID only when the barcode finds a stored lab test and no other
    ''' lab test shares the report reference. LabTestID is 0 on every False return.
    ''' </summary>
    Private Function checkLabTestExists(ByVal Barcode As String, ByVal ReportRef As String, ByRef LabTestID As Integer) As Boolean

        'check the uniqueness of the barcode & reportref

        LabTestID = 0

        'have we already checked this barcode &/ reportref?
        If m_barcodeCollection.ContainsKey(Barcode) Or m_reportRefCollection.ContainsKey(ReportRef) Then
            ' A barcode or report reference already seen in this pass is rejected. This means that
            ' of two results sharing either value, only the first can be reloaded.
            Return False
        End If

        Dim dtLabTest As DataTable = m_dataUtil.getData("LabTest", "Barcode = " & formatSQLString(Barcode))
        If dtLabTest Is Nothing OrElse dtLabTest.Rows.Count = 0 Then
            Return False
        End If

        ' If several stored rows share the barcode, only the first returned row is used.
        Dim labTestId_barCode As Integer = CInt(dtLabTest.Rows(0)("LabTestID"))


        'for use later
        m_barcodeCollection.Add(Barcode, Nothing)
        ' Both keys are recorded before the report reference check, so a pair that then fails is
        ' still claimed. The ContainsKey test above ensures neither Add meets an existing key.
        m_reportRefCollection.Add(ReportRef, Nothing)

        ' Looks for any other lab test using the same report reference. If one exists the match is
        ' ambiguous, and a failed query returning Nothing is treated the same way.
        dtLabTest = m_dataUtil.getData("LabTest", "ReportRef = " & formatSQLString(ReportRef) & " AND LabTestID <> " & labTestId_barCode)

        If dtLabTest Is Nothing OrElse dtLabTest.Rows.Count > 0 Then
            Return False
        End If

        LabTestID = labTestId_barCode
        Return True

    End Function

    ''' <summary>
    ''' Annotates each analyte in ImportRow with its stored counterpart and returns True only if
    ''' every stored analyte is present and unchanged and no new analytes exist. Rows appended here
    ''' as Deleted feed the "Missing Analyte" nodes.
    ''' </summary>
    Private Function matchAnalytes(ByVal ImportRow As LabTestImportSoilMateUtil.ImportRow) As Boolean
        'check the existing analytes against the new list

        Dim isMatch As Boolean = True

        Dim labTestId As Integer = ImportRow.LabTestID

        Dim dt As DataTable = m_dataUtil.getData("LabTestAnalyte", "LabTestID = " & labTestId)

        'if there are no old results nen they all have been changed
        If dt Is Nothing Then
            ' A null table returns True, which makes displayImportResults treat the lab test as
            ' unchanged and leave it out.
            Return True
        End If

        For Each dr As DataRow In dt.Rows
            'check if the old analyteID exists in the new list of analytes
            Dim analyteID As Long = CLng(dr("AnalyteID"))
            Dim exists As Boolean = False

            For Each labtestAnlyte As LabTestImportSoilMateUtil.LabTestAnalyte In ImportRow.LabTestAnalyteCollection
                If analyteID = labtestAnlyte.AnalyteID Then
                    exists = True
                    ' Appending an empty string before CStr turns a DBNull ResultText into an
                    ' empty string instead of failing the conversion.
                    labtestAnlyte.OldText = CStr(dr("ResultText") & "")
                    labtestAnlyte.OldValue = dr("ResultValue")
                    labtestAnlyte.AnalyteType = LabTestImportSoilMateUtil.AnalyteTypes.Match
                    'check if this analyte is the same or changed
                    If labtestAnlyte.OldText = labtestAnlyte.ResultText And (labtestAnlyte.OldValue & "" = labtestAnlyte.ResultValue & "") Then
                        labtestAnlyte.AnaltyeMatch = True
                    Else
                        labtestAnlyte.AnaltyeMatch = False
                        isMatch = False
                    End If

                    Exit For
                End If
            Next
            If Not exists Then
                ' A stored analyte missing from the new result is kept as a Deleted entry carrying
                ' only its old values, so the tree can show what the reload will remove.
                Dim newAnalyte As New LabTestImportSoilMateUtil.LabTestAnalyte
                newAnalyte.AnalyteID = analyteID
                newAnalyte.OldText = CStr(dr("ResultText") & "")
                newAnalyte.OldValue = dr("ResultValue")
                newAnalyte.AnalyteType = LabTestImportSoilMateUtil.AnalyteTypes.Deleted
                newAnalyte.AnaltyeMatch = False
                ImportRow.LabTestAnalyteCollection.Add(newAnalyte)
                isMatch = False
            End If
        Next

        ' Incoming analytes never matched to a stored row keep the New type, and any one of them
        ' makes the test differ.
        For Each labtestAnlyte As LabTestImportSoilMateUtil.LabTestAnalyte In ImportRow.LabTestAnalyteCollection
            If labtestAnlyte.AnalyteType = LabTestImportSoilMateUtil.AnalyteTypes.New Then
                isMatch = False
                Exit For
            End If
        Next

        Return isMatch

    End Function

    ''' <summary>
    ''' Collects the IDs of current recommendations tied to the lab test, either through its
    ''' evaluations or through its SoilMate prelogged link. It returns False if either query fails,
    ''' which keeps the row out of the tree.
    ''' </summary>
    Private Function GetLabTestRecommendations(ByVal ImportRow As LabTestImportSoilMateUtil.ImportRow) As Boolean

        Dim dtRecommendations As DataTable

        Dim recommendationCollection As New ArrayList
        Dim recommendationAdded As New Hashtable

        'load directly linked recommendations
        Dim sql As String
        sql = "SELECT DISTINCT Recommendation.RecommendationID FROM RecommendationEvaluation"
        sql &= " INNER JOIN Recommendation on RecommendationEvaluation.RecommendationID = Recommendation.RecommendationID"
        sql &= " WHERE LabTestID = " & ImportRow.LabTestID
        ' Only recommendations not yet superseded are picked up. SaveReloadedRecommendation sets
        ' UpdatedRecommendationID on the old record, so a recommendation that has already been
        ' regenerated is not regenerated again on a later reload.
        sql &= " AND UpdatedRecommendationID IS NULL"

        dtRecommendations = m_dataUtil.getData(sql)
        If dtRecommendations Is Nothing Then
            Return False
        End If

        For Each dr As DataRow In dtRecommendations.Rows
            Dim recommendationID As Integer = CInt(dr("RecommendationID"))
            ' The hashtable merges the two sources, so an ID found by both queries is listed once,
            ' in the order first seen.
            If recommendationAdded.ContainsKey(recommendationID) Then
            Else
                recommendationCollection.Add(recommendationID)
                recommendationAdded.Add(recommendationID, Nothing)
            End If
        Next

        'load soilmate recommendations
        sql = "SELECT Recommendation.RecommendationID FROM Recommendation"
        sql &= " INNER JOIN RecommendationSoilMate ON RecommendationSoilMate.RecommendationID = Recommendation.RecommendationID"
        sql &= " INNER JOIN LabTestPrelogged ON RecommendationSoilMate.LabTestPreloggedID = LabTestPrelogged.LabTestPreloggedID"
        sql &= " WHERE LabTestID = " & ImportRow.LabTestID
        sql &= " AND UpdatedRecommendationID IS NULL"

        dtRecommendations = m_dataUtil.getData(sql)
        If dtRecommendations Is Nothing Then
            Return False
        Else
            For Each dr As DataRow In dtRecommendations.Rows
                Dim recommendationID As Integer = CInt(dr("RecommendationID"))
                If recommendationAdded.ContainsKey(recommendationID) Then
                Else
                    recommendationCollection.Add(recommendationID)
                    recommendationAdded.Add(recommendationID, Nothing)
                End If
            Next
        End If

        ' Replaces any earlier list on the row; CreateReloadedRecommendation reads this collection
        ' after the import.
        ImportRow.RecommendationIDCollection = recommendationCollection

        Return True


    End Function


    ''' <summary>
    ''' Sets every top-level checkbox except rows whose Ignore flag is set, which keep their current
    ''' state.
    ''' </summary>
    Private Sub SetImport(ByVal Value As Boolean)
        For Each node As DevComponents.AdvTree.Node In tree_Reload.Nodes
            Dim nodeImportRow As LabTestImportSoilMateUtil.ImportRow = CType(node.Tag, LabTestImportSoilMateUtil.ImportRow)
            If nodeImportRow.Ignore Then
            Else
                node.Checked = Value
            End If
        Next
    End Sub


    ''' <summary>
    ''' Imports the checked rows in one transaction and then regenerates their recommendations. The
    ''' outputs are the number of rows imported and the number of recommendations created. On False,
    ''' any error has already been shown to the user.
    ''' </summary>
    Private Function ReloadDetail(ByRef CountLabTest As Integer, ByRef CountRecommendations As Integer) As Boolean

        Dim importCollection As New ArrayList

        For Each node As DevComponents.AdvTree.Node In tree_Reload.Nodes
            If node.Checked Then
                ' Tag is the ImportRow set in displayImportResults, so the import receives the
                ' same objects that matchAnalytes and GetLabTestRecommendations annotated.
                importCollection.Add(node.Tag)
            End If
        Next

        If importCollection.Count = 0 Then
            MessageBox.Show("No Lab results selected for Import", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        'create the transaction
        Me.Cursor = Cursors.WaitCursor
        Dim lastError As String = Nothing
        ' OpenTransaction returns Nothing on failure and reports the reason through lastError.
        Dim Trans As SqlClient.SqlTransaction = OpenTransaction(lastError)
        If Trans Is Nothing Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error creating transaction - " & lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Try

            Dim sample As New LabTestImportSoilMateUtil

            Dim failreason As String = Nothing
            ' The whole import succeeds or is rolled back as one unit: a False result or an
            ' exception undoes every row.
            If sample.doImport(True, Trans, importCollection, failreason) Then
                Trans.Commit()
            Else
                MessageBox.Show("Error in import process.  Error: " & failreason, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Trans.Rollback()
                Return False
            End If

        Catch ex As Exception
            Trans.Rollback()
            MessageBox.Show("Unexpected import error.  Error: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        Finally
            ' Finally runs on the success path and after the Returns in the failure paths, so the
            ' transaction is always closed and the cursor restored.
            CloseTransaction(Trans)
            Me.Cursor = Cursors.Default
        End Try


        'generate recommendations
        Dim recommendationCollection As ArrayList = CreateReloadedRecommendation(importCollection)

        If check_OpenRecOnReload.Checked Then
            'open the reloaded recommendation
            For Each localtRecommendation As localRecommendation In recommendationCollection
                Dim dataRec As New SoilMate.Data.Recommendation
                ' Opens the first recommendation ID of each newly generated recommendation for
                ' editing.
                Dim frmRec As frmDetailRecommendation = dataRec.formDetail(SoilMate.Data.EditModes.Edit, localtRecommendation.recommendationID(1))
                If frmRec Is Nothing Then
                Else
                    ShowForm(frmRec)
                End If
            Next
        End If

        ' The count is the number of checked rows, not the number of recommendations.
        CountLabTest = importCollection.Count

        If recommendationCollection Is Nothing Then
            CountRecommendations = 0
            Return False
        End If

        CountRecommendations = recommendationCollection.Count
        Return True

    End Function

    ''' <summary>
    ''' Regenerates every distinct recommendation referenced by the imported rows and returns the
    ''' new local recommendations. Failures are reported per ID, and those IDs are left out of the
    ''' result.
    ''' </summary>
    Private Function CreateReloadedRecommendation(ByVal ImportRowCollection As ArrayList) As ArrayList

        Dim recommendationIDArray As New Hashtable

        Dim recommendationArray As New ArrayList

        progress_Recommedations.Minimum = 0
        progress_Recommedations.Maximum = 100
        progress_Recommedations.Value = 0

        'get the distinct list of Recommendations
        For Each importrow As LabTestImportSoilMateUtil.ImportRow In ImportRowCollection
            ' A recommendation shared by several lab tests is processed once; the hashtable keeps
            ' insertion order through the parallel ArrayList.
            For Each recommendationID As Integer In importrow.RecommendationIDCollection
                If recommendationIDArray.ContainsKey(recommendationID) Then
                Else
                    recommendationIDArray.Add(recommendationID, Nothing)
                    recommendationArray.Add(recommendationID)
                End If
            Next
        Next

        Dim recommendationCollection As New ArrayList
        Dim progressCount As Integer = 0

        'for each Recommendations create a local recommendation
        For Each recommendationID As Integer In recommendationArray

            progressCount += 1
            ' Percent of recommendations started; for example, the 3rd of 4 sets 75. The count is
            ' at least 1 inside the loop, so the division is always defined.
            progress_Recommedations.Value = CInt((progressCount / recommendationArray.Count) * 100)

            progress_Recommedations.Update()

            'load the old Recommendations
            Dim recRecommendation As New SoilMate.Data.Recommendation
            ' Loads the stored recommendation in edit mode; a load failure shows its LastError and
            ' moves to the next ID.
            If recRecommendation.loadDetail(SoilMate.Data.EditModes.Edit, recommendationID) = False Then
                MessageBox.Show("Error loading Recommendation ID " & recommendationID & " - " & recRecommendation.LastError)
            Else
                ' Built as the RALTEVIA type to read the stored recommendation; the copy made by
                ' SaveReloadedRecommendation is built as the SoilMate type.
                Dim loadedRecommendation As New localRecommendation(RecommendationTypes.RALTEVIA)
                If loadedRecommendation.loadRecommendation(recRecommendation) Then
                    Dim newLocalRecommendation As localRecommendation = SaveReloadedRecommendation(loadedRecommendation)
                    If newLocalRecommendation Is Nothing Then
                    Else
                        recommendationCollection.Add(newLocalRecommendation)
                    End If
                Else
                    MessageBox.Show("Error loading details for Recommendation ID " & recommendationID & " - " & recRecommendation.LastError)
                End If
            End If
        Next
        ' Reset so the bar is empty after the last recommendation.
        progress_Recommedations.Value = 0
        Return recommendationCollection

    End Function

#Region "Save Reloaded Recommendation"

    'create a copy of this recommendation agaisnt the new Lab test details
    Private Function SaveReloadedRecommendation(ByVal LocalRecommendation_original As localRecommendation) As localRecommendation

        'check that this recommendation does not contains sub scenarios.  (We have no update import process for these lab tests
        If LocalRecommendation_original.localRecommendationEvaluationCollection.Count <> c_scenarioCount Then
            'the original recommendation had more than 1 scenario
            Return Nothing
        End If
        ' Only recommendations with a SoilMate section can be copied, because most of the copied
        ' inputs live there.
        If LocalRecommendation_original.localRecommendationSoilMate Is Nothing Then
            Return Nothing
        End If

        Dim LocalRecommendationEvaluation_original As localRecommendationEvaluation = LocalRecommendation_original.localRecommendationEvaluationCollection.Item(0)

        'create the new recommendation
        Dim localRecommendation_new As New localRecommendation(RecommendationTypes.SoilMate)

        Dim localRecommendationEvaluation_new As New localRecommendationEvaluation
        localRecommendation_new.localRecommendationEvaluationCollection.Add(localRecommendationEvaluation_new)

        ' The new evaluation points at the same lab test, which now holds the reloaded analytes.
        localRecommendationEvaluation_new.LabTestID = LocalRecommendationEvaluation_original.LabTestID

        ' This check comes right after LabTestID is assigned; a null analyte collection is
        ' reported as duplicate analytes and stops the copy.
        If localRecommendationEvaluation_new.LabTestAnalyteCollection Is Nothing Then
            MessageBox.Show("Duplicate Analytes exist for Lab Test, unable to create Recommendation", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If

        localRecommendationEvaluation_new.EvaluationID = LocalRecommendationEvaluation_original.EvaluationID

        Dim localrecommendationEvaluationScenario_new As localRecommendationEvaluationScenario = localRecommendationEvaluation_new.Scenario(1)
        Dim localrecommendationEvaluationScenario_old As localRecommendationEvaluationScenario = LocalRecommendationEvaluation_original.Scenario(1)
        localrecommendationEvaluationScenario_new.targetYield = localrecommendationEvaluationScenario_old.targetYield
        ' Target yield comes from the old scenario, but the crop fields come from the reloaded lab
        ' test, so crop changes in the new results reach the recommendation.
        localrecommendationEvaluationScenario_new.cropID = localRecommendationEvaluation_new.LabTest.CropID
        localrecommendationEvaluationScenario_new.cropOther = localRecommendationEvaluation_new.LabTest.CropOther
        localrecommendationEvaluationScenario_new.cropVariety = localRecommendationEvaluation_new.LabTest.CropVariety

        Dim localRecommendationSoilMate_new As localRecommendationSoilMate = localRecommendation_new.localRecommendationSoilMate
        Dim localRecommendationSoilMate_original As localRecommendationSoilMate = LocalRecommendation_original.localRecommendationSoilMate

        ' Every SoilMate input is copied one by one from the original, so the regenerated
        ' recommendation differs only through the reloaded lab data. A new field added to
        ' localRecommendationSoilMate needs a line here or it will be lost on reload.
        localRecommendationSoilMate_new.LabTestPreloggedID = localRecommendationSoilMate_original.LabTestPreloggedID
        localRecommendationSoilMate_new.LocationID = localRecommendationSoilMate_original.LocationID
        localRecommendationSoilMate_new.LocationSoilID = localRecommendationSoilMate_original.LocationSoilID
        localRecommendationSoilMate_new.SampleDate = localRecommendationSoilMate_original.SampleDate
        localRecommendationSoilMate_new.PlantingDate = localRecommendationSoilMate_original.PlantingDate
        localRecommendationSoilMate_new.HarvestDate = localRecommendationSoilMate_original.HarvestDate
        localRecommendationSoilMate_new.SampleDepthFrom = localRecommendationSoilMate_original.SampleDepthFrom
        localRecommendationSoilMate_new.SampleDepthTo = localRecommendationSoilMate_original.SampleDepthTo
        localRecommendationSoilMate_new.BulkDensity = localRecommendationSoilMate_original.BulkDensity
        localRecommendationSoilMate_new.TargetYield = localRecommendationSoilMate_original.TargetYield
        localRecommendationSoilMate_new.TargetProtein = localRecommendationSoilMate_original.TargetProtein
        localRecommendationSoilMate_new.PUm1PastPaddockCropID = localRecommendationSoilMate_original.PUm1PastPaddockCropID
        localRecommendationSoilMate_new.PUm2PastPaddockCropID = localRecommendationSoilMate_original.PUm2PastPaddockCropID
        localRecommendationSoilMate_new.PUm3PastPaddockCropID = localRecommendationSoilMate_original.PUm3PastPaddockCropID
        localRecommendationSoilMate_new.PUm1ManureTypeID = localRecommendationSoilMate_original.PUm1ManureTypeID
        localRecommendationSoilMate_new.PUm1ManureApplicationID = localRecommendationSoilMate_original.PUm1ManureApplicationID
        localRecommendationSoilMate_new.PUm1ManureRate = localRecommendationSoilMate_original.PUm1ManureRate
        localRecommendationSoilMate_new.PUm2ManureTypeID = localRecommendationSoilMate_original.PUm2ManureTypeID
        localRecommendationSoilMate_new.PUm2ManureApplicationID = localRecommendationSoilMate_original.PUm2ManureApplicationID
        localRecommendationSoilMate_new.PUm2ManureRate = localRecommendationSoilMate_original.PUm2ManureRate
        localRecommendationSoilMate_new.PUm3ManureTypeID = localRecommendationSoilMate_original.PUm3ManureTypeID
        localRecommendationSoilMate_new.PUm3ManureApplicationID = localRecommendationSoilMate_original.PUm3ManureApplicationID
        localRecommendationSoilMate_new.PUm3ManureRate = localRecommendationSoilMate_original.PUm3ManureRate
        localRecommendationSoilMate_new.PUm4ManureTypeID = localRecommendationSoilMate_original.PUm4ManureTypeID
        localRecommendationSoilMate_new.PUm4ManureApplicationID = localRecommendationSoilMate_original.PUm4ManureApplicationID
        localRecommendationSoilMate_new.PUm4ManureRate = localRecommendationSoilMate_original.PUm4ManureRate
        localRecommendationSoilMate_new.NonTestedOrganicC = localRecommendationSoilMate_original.NonTestedOrganicC
        localRecommendationSoilMate_new.OverrideNTransferEfficiency = localRecommendationSoilMate_original.OverrideNTransferEfficiency
        localRecommendationSoilMate_new.CottonCropTypeID = localRecommendationSoilMate_original.CottonCropTypeID
        localRecommendationSoilMate_new.CottonCompactionFactorID = localRecommendationSoilMate_original.CottonCompactionFactorID
        localRecommendationSoilMate_new.CottonNAppliedPreplant = localRecommendationSoilMate_original.CottonNAppliedPreplant
        localRecommendationSoilMate_new.Comments = localRecommendationSoilMate_original.Comments
        localRecommendationSoilMate_new.SoilTextureID = localRecommendationSoilMate_original.SoilTextureID
        localRecommendationSoilMate_new.OverwriteSoilTexture = localRecommendationSoilMate_original.OverwriteSoilTexture

        'copy associated Rec
        For Each localRecommendationSoilMateAssociated_original As localRecommendationSoilMateAssociated In localRecommendationSoilMate_original.localRecommendationSoilMateAssociatedCollection

            ' The associated row is added to the collection before its fields are set; the same
            ' object is then filled in.
            Dim localRecommendationSoilMateAssociated_new As New localRecommendationSoilMateAssociated
            localRecommendationSoilMate_new.localRecommendationSoilMateAssociatedCollection.Add(localRecommendationSoilMateAssociated_new)

            localRecommendationSoilMateAssociated_new.LabTestPreloggedID = localRecommendationSoilMateAssociated_original.LabTestPreloggedID
            localRecommendationSoilMateAssociated_new.SampleDepthFrom = localRecommendationSoilMateAssociated_original.SampleDepthFrom
            localRecommendationSoilMateAssociated_new.SampleDepthTo = localRecommendationSoilMateAssociated_original.SampleDepthTo
            localRecommendationSoilMateAssociated_new.BulkDensity = localRecommendationSoilMateAssociated_original.BulkDensity

        Next

        'now copy the blend
        For Each localRecommendationBlend_original As localRecommendationBlend In LocalRecommendation_original.localRecommendationBlendCollection

            Dim localRecommendationBlend_new As New localRecommendationBlend
            localRecommendation_new.localRecommendationBlendCollection.Add(localRecommendationBlend_new)

            localRecommendationBlend_new.ApplicationCommentID = localRecommendationBlend_original.ApplicationCommentID
            localRecommendationBlend_new.TimingCommentID = localRecommendationBlend_original.TimingCommentID
            localRecommendationBlend_new.FPDApplicationTypeID = localRecommendationBlend_original.FPDApplicationTypeID
            localRecommendationBlend_new.BlendSelection = localRecommendationBlend_original.BlendSelection

            ' Both blend IDs are cleared first, and only the one that matches BlendSelection is
            ' copied. For example, an FPDBlend selection leaves OtherBlendID as DBNull.
            localRecommendationBlend_new.FPDBlendID = DBNull.Value
            localRecommendationBlend_new.OtherBlendID = DBNull.Value

            Select Case localRecommendationBlend_original.BlendSelection
                Case BlendSelections.FPDBlend
                    localRecommendationBlend_new.FPDBlendID = localRecommendationBlend_original.FPDBlendID
                Case BlendSelections.OtherBlend
                    localRecommendationBlend_new.OtherBlendID = localRecommendationBlend_original.OtherBlendID
            End Select
        Next

        progress_Generation.Minimum = 0
        progress_Generation.Maximum = 100
        progress_Generation.Value = 0

        Dim generateRecommendation As New Generate(localRecommendation_new)
        ' The handler is attached only for this call and removed afterwards, so progress from this
        ' run goes only to progress_Generation.
        AddHandler generateRecommendation.Progress, AddressOf Generate_Progress
        ' The name and comments are taken from the original recommendation, so the new one carries
        ' the same label.
        Dim ret As Boolean = generateRecommendation.GenerateAndSave(True, LocalRecommendation_original.Recommendation.RecommendationName, LocalRecommendation_original.Recommendation.RecommendationComments, 1, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing)
        RemoveHandler generateRecommendation.Progress, AddressOf Generate_Progress

        progress_Generation.Value = 0
        progress_Generation.Update()

        If ret = False Then
            Return Nothing
        End If

        'update the old Recommendations record to indicate that it has been updated
        Dim bCurrent As Boolean = LocalRecommendation_original.Recommendation.loadDetail(SoilMate.Data.EditModes.Edit, LocalRecommendation_original.Recommendation.ID)
        ' A status ID of 2 is treated as current here; the original is then set to 1, and current
        ' status is passed on to the new recommendation below.
        Dim isCurrent As Boolean = (LocalRecommendation_original.Recommendation.RecommendationStatusID = 2)

        LocalRecommendation_original.Recommendation.UpdatedRecommendationID = localRecommendation_new.recommendationID(1)
        LocalRecommendation_original.Recommendation.RecommendationStatusID = 1
        ' A failed update is reported but does not stop the method. The new recommendation is
        ' still returned and may be marked current, while the original stays unlinked.
        If LocalRecommendation_original.Recommendation.updateDetail(Nothing) Then
        Else
            MsgBox("Error updating Old Recommedation Link" & vbCrLf & "Error: " & LocalRecommendation_original.Recommendation.LastError)
        End If

        'mark the New Recommedation as current if the Old Recommendation is current
        If isCurrent Then
            SoilMate.Data.Recommendation.RecommendationToCurrent(CInt(localRecommendation_new.recommendationID(1)), False)
        End If

        Return localRecommendation_new

    End Function


    'record progress
    Private Sub Generate_Progress(ByVal Percent As Double, ByVal Phase As Integer)
        Dim progress As Double = Percent / 2
        If Phase = 2 Then
            progress = progress + 50
        End If
        progress_Generation.Value = CInt(progress)
        progress_Generation.Update()
    End Sub
#End Region

End Class
End Namespace
