' Saves day-degree and in-crop N values from the wizard grids, then runs the Excel export. When
' Finish is clicked on the in-crop N page, each selected sample row in grdSamples is resolved to a
' lab test, and its day degree is upserted into Cot_DayDegrees, keyed by paddock and sample date.
' After that, the in-crop N rows for the first paddock found are rebuilt from grdInCropN, and the
' export starts only if every selected row had a numeric day degree. Small helpers check or clear
' list items and gather checked tree-node IDs.
Imports System.IO

Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upserts the row matching this paddock and sample date, each call in its own data context and
    ''' SubmitChanges. An existing row only gets its DayDegree overwritten, with ModifiedDate left
    ''' as it was. A new row leaves InCropN unset. Any failure is shown in a message box and returns
    ''' False instead of throwing.
    ''' </summary>
    Private Function saveDayDegree(ByVal myPaddockID As Integer, ByVal mySampleDate As Date, ByVal myDayDegree As Decimal?) As Boolean
        Dim success As Boolean = False
        Try
            Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

            ' Test if the row exists
            Dim aRecord As Linq.Cot_DayDegree = (From x In db.Cot_DayDegrees
                                                 Where x.PaddockID = myPaddockID And x.SampleDate = mySampleDate
                                                 Select x).FirstOrDefault

            ' FirstOrDefault gives Nothing when no row matches, which selects the insert branch.
            If aRecord IsNot Nothing Then
                aRecord.DayDegree = myDayDegree
            Else
                Dim aNewRecord As New Linq.Cot_DayDegree
                With aNewRecord
                    .DayDegree = myDayDegree
                    .ModifiedDate = Now()
                    .PaddockID = myPaddockID
                    .SampleDate = mySampleDate
                End With
                db.Cot_DayDegrees.InsertOnSubmit(aNewRecord)
            End If

            db.SubmitChanges()
            db = Nothing
            success = True
        Catch ex As Exception
            MsgBox("There was an error saving the Day Degree for PaddockID " & myPaddockID.ToString & " : " & ex.Message, MsgBoxStyle.Exclamation, "Cotton Petiole")
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Replaces the paddock's in-crop N set with the rows in grdInCropN. The delete and all inserts
    ''' go through one SubmitChanges, so either all of them are applied or, on failure, none are.
    ''' </summary>
    Private Function saveDayDegree(ByVal myPaddockID As Integer) As Boolean
        Dim success As Boolean = False
        Dim db As SoilMate.Linq.SoilMate_LinqDataContext

        Try
            db = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

            ' Remove all the DayDegree (i.e. InCropN not null)records for the paddock
            Dim DayDegreeRecords As List(Of SoilMate.Linq.Cot_DayDegree)
            ' Only rows with an InCropN value are removed, so the per-sample day-degree rows
            ' written by the other overload survive.
            DayDegreeRecords = (From x In db.Cot_DayDegrees
                                Where x.PaddockID = myPaddockID And x.InCropN.HasValue
                                Select x).ToList
            db.Cot_DayDegrees.DeleteAllOnSubmit(DayDegreeRecords)

            ' The loop is driven by index i, which starts below the fixed header rows; nRow itself
            ' is never read.
            Dim i As Integer = grdInCropN.Rows.Fixed
            Dim nRow As Object
            For Each nRow In grdInCropN.Rows
                ' A row whose incropn cell is Nothing ends the scan, so later rows are not read.
                If grdInCropN.Rows(i).Item("incropn") IsNot Nothing Then

                    ' A row needs both an in-crop N and a day degree to be saved. A row with one
                    ' of them blank is skipped, but the scan goes on.
                    If grdInCropN.Rows(i).Item("incropn").ToString <> "" And
                       Convert.ToString(grdInCropN.Rows(i).Item("daydegree")) <> "" Then
                        ' Create a new DayDegree record for the picked InCropN value

                        Dim aNewRecord As New Linq.Cot_DayDegree
                        With aNewRecord
                            .PaddockID = myPaddockID
                            ' CDec throws on non-numeric text, which lands in the Catch below, so
                            ' nothing from this call is submitted.
                            .InCropN = CDec(grdInCropN.Rows(i).Item("incropn"))
                            .DayDegree = CDec(grdInCropN.Rows(i).Item("daydegree"))
                            .ModifiedDate = Now()
                        End With
                        db.Cot_DayDegrees.InsertOnSubmit(aNewRecord)
                    End If
                    i += 1
                    ' The last grid row, the new-row template of AllowAddNew, is never read. With 1
                    ' fixed row and 5 rows in all, rows 1 to 3 are read.
                    If Not (i < grdInCropN.Rows.Count - 1) Then
                        Exit For
                    End If
                Else
                    ' No more paddocks
                    Exit For
                End If
            Next

            ' Pending deletes and inserts are applied here together.
            db.SubmitChanges()
            db = Nothing
            success = True
        Catch ex As Exception
            MsgBox("There was an error saving the Day Degree for PaddockID " & myPaddockID.ToString & " : " & ex.Message, MsgBoxStyle.Exclamation, "Cotton Petiole")
        End Try
        Return success
    End Function

    Private Sub button_GrowingSeasonSelectAll_Click(sender As Object, e As System.EventArgs) Handles button_GrowingSeasonSelectAll.Click
        setListCheck(list_SelectGrowingSeasons, True)
    End Sub

    Private Sub button_GrowingSeasonClearAll_Click(sender As Object, e As System.EventArgs) Handles button_GrowingSeasonClearAll.Click
        setListCheck(list_SelectGrowingSeasons, False)
    End Sub

    ''' <summary>
    ''' Finish handler for the in-crop N page. Setting e.Cancel keeps the wizard on this page.
    ''' </summary>
    Private Sub wpage_SetInCropN_FinishButtonClick(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles wpage_SetInCropN.FinishButtonClick
        ' Saves Day Degree and clicking Finish
        Dim nRowCounter As Integer = 0
        ' Set when a selected row lacks a numeric day degree, which stops the export.
        Dim bErrorDD As Boolean = False
        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        ' Save the DayDegree values. With InCropN = Nothing
        Dim nPaddockID As Integer = 0
        For Each nRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows
            ' nRowCounter skips the fixed header rows of grdSamples.
            If nRowCounter >= grdSamples.Rows.Fixed Then
                If CBool(nRow.Item("isSelected")) Then
                    If Not IsNumeric(nRow.Item("dayDegree")) Then
                        ' Error
                        bErrorDD = True
                        ' Rows before this one have already been saved, because each saveDayDegree
                        ' call submits on its own.
                        Exit For
                    Else
                        ' Save DayDegree for LabTestID - to be saved against the Paddock and 
                        Try
                            Dim myLabTestID As Integer = CInt(nRow.Item("labtestid"))
                            Dim aTest As Linq.LabTest = (From x In db.LabTests
                                                         Where x.LabTestID = myLabTestID
                                                         Select x).FirstOrDefault
                            If aTest IsNot Nothing Then
                                ' Each selected sample is saved against its paddock and sample
                                ' date through the three-argument overload.
                                saveDayDegree(aTest.PaddockSection.ManagementZone.PaddockID, aTest.SampleDate, CDec(nRow.Item("dayDegree")))
                            End If
                            ' Store the Paddock
                            If nPaddockID = 0 Then nPaddockID = aTest.PaddockSection.ManagementZone.PaddockID
                        Catch ex As Exception
                            ' A failure for one lab test is reported, and the loop carries on with
                            ' the next row.
                            MsgBox("Failed to save DayDegree for LabTestID " & nRow.Item("labtestid") & " : " & ex.Message, MsgBoxStyle.Critical, "Cotton Petiole")
                        End Try
                    End If
                End If
            End If
            nRowCounter += 1
        Next

        ' Then, the InCropN must be saved against the PaddockID
        If nPaddockID <> 0 Then saveDayDegree(nPaddockID)

        ' The in-crop N rebuild above runs only for the first paddock met. Selected samples from
        ' other paddocks get their day degrees but no in-crop N rewrite.
        db = Nothing
        If bErrorDD Then
            MessageBox.Show("Missing Day Degree data on selected test(s), please check.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If

        ' Generate everything
        Cursor = Cursors.WaitCursor
        ' This point is reached only when every selected row had a numeric day degree.
        Try
            ' Ensure we have Excel!
            If m_nExcelVersion = -1 Then
                MsgBox("MS Excel was not found on this machine, could not generate the charts.", MsgBoxStyle.Exclamation, "Excel")
                ' This leaves without cancelling or setting DialogResult; the Finally block still
                ' restores the cursor.
                Exit Sub
            End If

            ' Generate the Excel charts and Validation file
            If doExport() Then
                ' A successful export closes the form with OK; a failed one shows an error and
                ' leaves DialogResult unchanged.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MessageBox.Show("Excel export file could not be generated.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Unhandled error selecting Analytes - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Like the handler above, but when m_nExcelVersion is -1 it exports through doExportNoMSExcel
    ''' instead of stopping.
    ''' </summary>
    Private Sub wpage_GenerateChart_FinishButtonClick(sender As System.Object, e As System.ComponentModel.CancelEventArgs)
        Cursor = Cursors.WaitCursor
        Try
            If m_nExcelVersion = -1 Then
                If doExportNoMSExcel() Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            Else
                If doExport() Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Unhandled error selecting Analytes - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Walks the tree recursively, adding each checked organisation, farm or paddock node's NodeID
    ''' to its matching collection. Children are visited only under checked nodes, so a checked
    ''' child under an unchecked parent is never collected.
    ''' </summary>
    Private Sub populateTreeIDs(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)
        For Each aNode As DevComponents.AdvTree.Node In NodeCollection
            If aNode.Checked Then
                ' Assumes each Tag holds an ExplorerTreeNode; a Tag of another type makes CType
                ' throw.
                Dim explorerNode As Data.ExplorerTreeNode = CType(aNode.Tag, Data.ExplorerTreeNode)
                If TypeOf explorerNode.NodeObject Is Data.Organisation Then
                    m_organisationIDCollection.Add(explorerNode.NodeID)
                ElseIf TypeOf explorerNode.NodeObject Is Data.Farm Then
                    m_farmIDCollection.Add(explorerNode.NodeID)
                ElseIf TypeOf explorerNode.NodeObject Is Data.Paddock Then
                    m_paddockIDCollection.Add(explorerNode.NodeID)
                End If
                populateTreeNode(aNode)
                populateTreeIDs(aNode.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets every item's Checked flag, used by the growing-season select-all and clear-all buttons.
    ''' </summary>
    Private Sub setListCheck(ByVal List As ListView, ByVal Checked As Boolean)
        For Each aListItem As ListViewItem In List.Items
            aListItem.Checked = Checked
        Next
    End Sub
End Class
