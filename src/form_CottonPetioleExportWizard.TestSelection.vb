' Runs the item-selection page of a cotton petiole export wizard. It keeps the check marks in the
' export tree consistent and, when the user presses Next, loads plant lab tests for the checked
' paddocks within the chosen date range. It then fills the samples grid and the in-crop N grid.
' The ID lists are reset before populateTreeIDs walks the tree, and the query reads the paddock
' list. The test list and the paddock, farm and trading names are stored in form fields for use
' outside this page.
Imports System.Linq
Imports SoilMate.Data.Export
Imports DevComponents.AdvTree
Imports eWiz
Imports ActiveReports3
Imports SoilMate.Data
Imports SoilMate.Linq


Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    ' Tree Objects to be selected


#Region " Page Events "

    Private Sub tree_Export_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles tree_Export.AfterCheck
        ' Setting Checked on other nodes inside this handler can raise AfterCheck again, so this
        ' static flag makes those nested calls return at once.
        Static bFlag As Boolean = False
        If bFlag = True Then Exit Sub
        bFlag = True
        Cursor = Cursors.WaitCursor

        ' e.Cell.Parent is the node that owns the cell whose check changed.
        If e.Cell.Parent.Checked Then
            ' Get the ID of the node thats been checked
            Dim nodeID As Integer? = e.Cell.Parent.Tag.NodeID
            Dim nodeName As String = DirectCast(e.Cell.Parent.Tag, Data.ExplorerTreeNode).NodeObject.ToString

            ' Check all parent nodes
            Dim parentNode As Node = e.Cell.Parent.Parent
            ' A node with no parent is a root, so the Else branch only clears the other checked
            ' roots.
            If parentNode IsNot Nothing Then
                Do While Not parentNode Is Nothing
                    parentNode.Checked = True

                    ' Un-Check sibling nodes not selected
                    For Each sibling As Node In parentNode.Nodes
                        Dim siblingName As String = DirectCast(sibling.Tag, Data.ExplorerTreeNode).NodeObject.ToString
                        ' At each ancestor level, only checked children with a different NodeID
                        ' but the same NodeObject text are cleared. For example, checking "Paddock
                        ' A" (ID 5) unchecks a checked "Paddock A" (ID 7) under the same farm.
                        ' Differently named siblings stay checked.
                        If sibling.Tag.NodeID <> nodeID And sibling.Checked And siblingName = nodeName Then
                            sibling.Checked = False
                        End If
                    Next

                    parentNode = parentNode.Parent
                Loop

            Else
                ' Un-Check sibling nodes not selected
                For Each sibling As Node In tree_Export.Nodes
                    ' At root level, the name is not compared, so every other checked root is
                    ' cleared and only one root stays checked.
                    If sibling.Tag.NodeID <> nodeID And sibling.Checked Then
                        sibling.Checked = False
                    End If
                Next

            End If

        Else
            ' Un-check the node, its parent nodes and their child nodes
            Dim parentNode As Node = e.Cell.Parent
            If parentNode IsNot Nothing Then
                ' Walks from the unchecked node up to the root, clearing each node and its direct
                ' children. Deeper descendants are not visited by this loop, and the flag stops
                ' nested handlers from doing it.
                Do While Not parentNode Is Nothing
                    parentNode.Checked = False

                    For Each childNode As Node In parentNode.Nodes
                        childNode.Checked = False
                    Next

                    parentNode = parentNode.Parent
                Loop
            End If


        End If

        Cursor = Cursors.Default
        bFlag = False

    End Sub
    Private Sub button_ItemsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ItemsSelectAll.Click
        Me.Cursor = Cursors.WaitCursor
        ' Layout is suspended while checkTreeNodes changes check marks across the tree, so the
        ' tree lays out once on resume.
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, True, Nothing)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub button_ItemsClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ItemsClearAll.Click
        Me.Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, False, Nothing)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default

    End Sub
 
    Private Sub page_SelectItems_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectItems.NextButtonClick
        Me.Cursor = Cursors.WaitCursor
        Try
            Try
                ' The lists are rebuilt on every Next, so returning to this page and changing the
                ' selection does not keep older IDs.
                m_organisationIDCollection = New List(Of Integer)
                m_farmIDCollection = New List(Of Integer)
                m_paddockIDCollection = New List(Of Integer)
                populateTreeIDs(tree_Export.Nodes)
                ' Setting e.Cancel keeps the wizard on this page.
                If m_paddockIDCollection.Count = 0 Then
                    MessageBox.Show("No paddock selected!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Cancel = True
                    Exit Sub
                End If

                ' Obtain all the plant tests
                m_LabTestList = New List(Of Linq.LabTest)
                Dim dataContext As New SoilMate_LinqDataContext(g_connectionString)
                ' Keeps tests whose zone's paddock was selected, whose sample type is 2 or 3, and
                ' whose date lies between the two pickers inclusive. The results are sorted
                ' ascending by sample date, so First is the earliest test.
                m_LabTestList = (From x In dataContext.LabTests _
                                 Where (m_paddockIDCollection.Contains(x.PaddockSection.ManagementZone.PaddockID) _
                                       And (x.TestType.SampleTypeID = 2 Or x.TestType.SampleTypeID = 3) _
                                       And (x.SampleDate >= dateFrom.Value And x.SampleDate <= dateTo.Value))
                                 Order By x.SampleDate Select x).ToList

                If m_LabTestList.Count = 0 Then
                    MessageBox.Show("Selected paddock has no plant tests found, please select another paddock.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Cancel = True
                    Exit Sub
                End If

                populateTestList(m_LabTestList)

                ' Get Some Global Variables as well
                m_PaddockName = m_LabTestList.First.PaddockSection.ManagementZone.Paddock.PaddockName
                m_FarmName = m_LabTestList.First.PaddockSection.ManagementZone.Paddock.Farm.FarmName
                m_TradingName = m_LabTestList.First.PaddockSection.ManagementZone.Paddock.Farm.Organisation.OrganisationName

            Catch ex As Exception
                ' Any exception, including a failed query, shows this message and cancels the
                ' step.
                MessageBox.Show("Error entering date period. - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            End Try
        Finally
            ' The outer Finally restores the cursor on the early Exit Sub paths too.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region " Populate Info "


    Private Sub populateTestList(ByVal myList As List(Of Linq.LabTest))

        Dim myRow As Integer
        Dim myPadddockID As Integer
        If myList.Count > 0 Then
            ' The row count is the fixed header rows plus one per test. For example, 1 fixed row
            ' and 4 tests give 5 rows, with data in rows 1 to 4.
            grdSamples.Rows.Count = grdSamples.Rows.Fixed + myList.Count
            myRow = grdSamples.Rows.Fixed
            ' This stays 0 if no day-degree lookup succeeds, and the in-crop N plot then queries
            ' paddock 0.
            myPadddockID = 0

            For Each myTest As Linq.LabTest In myList
                grdSamples.Rows(myRow)("labtestid") = myTest.LabTestID
                grdSamples.Rows(myRow)("barcode") = myTest.Barcode
                grdSamples.Rows(myRow)("product") = myTest.TestType.Code
                grdSamples.Rows(myRow)("sampleDate") = myTest.SampleDate
                ' Every test row starts selected.
                grdSamples.Rows(myRow)("isSelected") = 1

                ' If reaching the paddock fails, the day-degree cell stays empty and myPadddockID
                ' keeps its previous value. The last successful test therefore decides which
                ' paddock is plotted.
                Try
                    grdSamples.Rows(myRow)("dayDegree") = getDayDegree(myTest.PaddockSection.ManagementZone.PaddockID, myTest.SampleDate)
                    myPadddockID = myTest.PaddockSection.ManagementZone.PaddockID
                Catch ex As Exception
                End Try
                myRow += 1

            Next
            ' Populates In Crop N for last test as will be the most recent
            plotInCropNDayDegree(myPadddockID)
        End If
    End Sub


    Private Sub plotInCropNDayDegree(ByVal myPaddockID As Integer)
        Try

            Dim sm_dataContext As New SoilMate_LinqDataContext(g_connectionString)
            ' Day-degree rows that carry an in-crop N value but no sample date are the ones listed
            ' in the in-crop N grid.
            Dim strategy = From x In sm_dataContext.Cot_DayDegrees
                           Where x.PaddockID = myPaddockID And x.InCropN.HasValue = True And Not x.SampleDate.HasValue
                           Select x
            Dim myList As List(Of Cot_DayDegree) = strategy.ToList
            Dim myRow As Integer
            myRow = grdInCropN.Rows.Fixed
            If myList.Count > 0 Then
                ' One row is written per entry after the first row.
                grdInCropN.Rows.Count = myList.Count + 1
                For Each myDD As Cot_DayDegree In myList
                    grdInCropN.Rows(myRow)("daydegree") = myDD.DayDegree
                    grdInCropN.Rows(myRow)("incropN") = myDD.InCropN
                    myRow += 1

                Next
            End If

            sm_dataContext = Nothing
        Catch ex As Exception
            MsgBox("There was an error obtaining the Day Degree for PaddockID " & myPaddockID.ToString & " : " & ex.Message, MsgBoxStyle.Exclamation, "Cotton Petiole")
        End Try
    End Sub

    Private Function getDayDegree(ByVal myPaddockID As Integer, ByVal mySampleDate As Date) As Nullable(Of Decimal)
        Dim myDD As Nullable(Of Decimal) = Nothing
        Try

            Dim sm_dataContext As New SoilMate_LinqDataContext(g_connectionString)
            ' The sample date must match exactly. FirstOrDefault takes the first match, and no
            ' match leaves myDD as Nothing, so the grid cell stays blank.
            Dim strategy = From x In sm_dataContext.Cot_DayDegrees
                           Where x.PaddockID = myPaddockID And x.SampleDate = mySampleDate
                           Select x

            Dim dd As Cot_DayDegree = strategy.FirstOrDefault
            If dd IsNot Nothing Then
                myDD = dd.DayDegree
            End If

            sm_dataContext = Nothing
        Catch ex As Exception
            ' Errors show one message per failing test and return Nothing instead of rethrowing,
            ' so populateTestList's own Catch does not see them.
            MsgBox("There was an error obtaining the Day Degree for PaddockID " & myPaddockID.ToString & " : " & ex.Message, MsgBoxStyle.Exclamation, "Cotton Petiole")
        End Try
        Return myDD

    End Function
#End Region
End Class
