' Drives a wizard that exports chosen lab tests to Excel reports. On load, templates are read from
' an XML file into m_dsTemplates, and the grid is filled from a SQL query with each row's template
' combo bound to the first template table. The select-items page's Next handler checks that
' something is ticked and that each ticked row has a template, then fills the review list. On
' Finish the user picks a folder, and each ticked row is loaded as a LabTest and handed with its
' template file to DorviRen_ReportExporter, which is asked to create one .xls named from that row.
Imports Microsoft.Office.Interop
Imports C1.C1Excel


Public Class form_DorvirenExportWizard

    'Constants
    Private TEMPLATES_FILE As String = "DorviRen_Templates.xml"


    'Member Vars 
    Private m_dsTemplates As DataSet

    Private m_combo As New System.Windows.Forms.ComboBox()

    ''' <summary>
    ''' populateViews runs only when the XML gave at least one table. A failed read leaves an empty
    ''' DataSet, so the grid stays unfilled rather than binding combos to a missing table.
    ''' </summary>
    Private Sub form_DorviRenExportWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        loadTemplateCombo()
        If m_dsTemplates.Tables.Count > 0 Then
            populateViews()
        End If
    End Sub
    Private Sub loadTemplateCombo()
        'Load the DorviRen templates from file.
        Try
            ' Creating the DataSet before ReadXml means m_dsTemplates is never Nothing after this
            ' call, even if the read throws. The Tables.Count check in Load relies on that.
            m_dsTemplates = New DataSet
            m_dsTemplates.ReadXml(ApplicationPath() & TEMPLATES_FILE)
        Catch ex As Exception
            ' The error is reported and then swallowed, so Load carries on with whatever tables
            ' were read.
            MsgBox("Please check if the DorviRen templates file is installed ('DorviRen_Templates.xml').", MsgBoxStyle.Critical, "DorviRen Export")
        End Try


    End Sub

    Private Sub populateViews()
        'Populate the Pending Results Grid
        Dim l_strSQL As String = ""
        Dim l_ds As DataSet

        ' All joins are left joins, so tests with no paddock chain still appear, with isNull
        ' giving blank names. The Where on tt.LabID keeps one lab's test types and so also drops
        ' tests with no TestType row.
        l_strSQL = "Select lt.LabTestID, lt.barcode,tt.Code," & _
        "isNull(Org.OrganisationName,'') OrgName, " & _
        "isNull(F.FarmName,'') FarmName,isNull(P.PaddockName,'') PaddockName" & _
        " from LabTest lt" & _
        " Left Join TestType tt on tt.TestTypeID=lt.TestTypeID" & _
        " left join PaddockSection PS on PS.PaddockSectionID=lt.PaddockSectionID" & _
        " left join ManagementZone MZ on MZ.ManagementZoneID=PS.ManagementZoneID" & _
        " left join Paddock P on P.PaddockID=MZ.PaddockID" & _
        " left join Farm F on F.FarmID=P.FarmID" & _
        " left join Organisation Org on Org.OrganisationID = F.OrganisationID" & _
        " Where tt.LabID = 9" & _
        " Order By lt.barcode "
        l_ds = SqlHelper.ExecuteDataset(g_connectionString, CommandType.Text, l_strSQL)
        Me.dgvLabTests.DataSource = l_ds
        Me.dgvLabTests.DataMember = l_ds.Tables(0).TableName

        'Populate the gridview
        For Each l_gvRow As DataGridViewRow In Me.dgvLabTests.Rows
            'Populate the templates in combo cell

            Dim l_CboCell As DataGridViewComboBoxCell = DirectCast(l_gvRow.Cells("colTemplate"), DataGridViewComboBoxCell)
            ' Every combo cell shares the same template table. With ValueMember set to FileName,
            ' the user sees Description while the cell stores a file name.
            l_CboCell.DataSource = m_dsTemplates.Tables(0)
            l_CboCell.DisplayMember = "Description"
            l_CboCell.ValueMember = "FileName"

        Next
    End Sub

    ''' <summary>
    ''' Ticks every row's checkbox. Clear All below mirrors this with False. The wait cursor is
    ''' shown only around the loop.
    ''' </summary>
    Private Sub button_ItemsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ItemsSelectAll.Click
        Me.Cursor = Cursors.WaitCursor
        For Each l_gvRow As DataGridViewRow In Me.dgvLabTests.Rows
            Dim l_Cell As DataGridViewCheckBoxCell = DirectCast(l_gvRow.Cells("colChecked"), DataGridViewCheckBoxCell)
            l_Cell.Value = True
        Next
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub button_ItemsClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ItemsClearAll.Click
        Me.Cursor = Cursors.WaitCursor
        For Each l_gvRow As DataGridViewRow In Me.dgvLabTests.Rows
            Dim l_Cell As DataGridViewCheckBoxCell = DirectCast(l_gvRow.Cells("colChecked"), DataGridViewCheckBoxCell)
            l_Cell.Value = False
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Function isSelectionMade() As Boolean
        'Check if at least 1 record is selected.
        Dim l_blnIsSelectionMade As Boolean = False

        For Each l_gvRow As DataGridViewRow In Me.dgvLabTests.Rows
            ' The late-bound comparison treats an unset (Nothing) cell as False, so untouched rows
            ' count as unticked.
            If l_gvRow.Cells.Item("colChecked").Value = True Then
                l_blnIsSelectionMade = True
                Exit For
            End If
        Next

        Return l_blnIsSelectionMade
    End Function
    ''' <summary>
    ''' Returns True when nothing is ticked, so it only has meaning together with isSelectionMade.
    ''' </summary>
    Private Function templatesValid() As Boolean
        'Check that every selected record has a template assigned.
        Dim l_blnTemplatesValid As Boolean = True

        For Each l_gvRow As DataGridViewRow In Me.dgvLabTests.Rows
            If l_gvRow.Cells.Item("colChecked").Value = True Then
                Dim l_Cell As DataGridViewComboBoxCell = DirectCast(l_gvRow.Cells("colTemplate"), DataGridViewComboBoxCell)
                ' Only a Nothing value counts as missing. The loop stops at the first ticked row
                ' without a template.
                If l_Cell.Value Is Nothing Then
                    l_blnTemplatesValid = False
                    Exit For
                End If
            End If
        Next

        Return l_blnTemplatesValid
    End Function

    ''' <summary>
    ''' Both checks always run and each can set e.Cancel, so two messages may show one after the
    ''' other. The review list is rebuilt either way.
    ''' </summary>
    Private Sub page_SelectItems_NextButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectItems.NextButtonClick

        Me.Cursor = Cursors.WaitCursor

        Try
            If isSelectionMade() = False Then
                MsgBox("Please select at least one (1) sample.", MsgBoxStyle.Critical, "DorviRen Export")
                e.Cancel = True
            End If

            If templatesValid() = False Then
                MsgBox("Please ensure that templates are assigned to the selected samples.", MsgBoxStyle.Critical, "DorviRen Export")
                e.Cancel = True
            End If
            'Populate the review list
            populateReviewGrid()
        Catch ex As Exception
            MsgBox("An error occured checking the selected samples - " & ex.Message, MsgBoxStyle.Critical, "DorviRen Export")
            e.Cancel = True
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub populateReviewGrid()
        'populate review list
        list_ReviewTests.Items.Clear()

        For Each l_gvRow As DataGridViewRow In Me.dgvLabTests.Rows
            If l_gvRow.Cells.Item("colChecked").Value = True Then
                ' Each review entry is the barcode, the template as displayed (its Description via
                ' FormattedValue) and the variety, in that order, to match the list's columns.
                Dim items() As String = {l_gvRow.Cells("colBarcode").Value, l_gvRow.Cells("colTemplate").FormattedValue, _
                                         l_gvRow.Cells("colVariety").Value}
                Dim lvl As New ListViewItem(items)
                list_ReviewTests.Items.Add(lvl)
            End If
        Next
    End Sub

    Private Sub wizard_Main_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        'Show the select path dialog
        Dim l_folderDlg As New FolderBrowserDialog
        Dim l_savePath As String = ""

        ' Cancelling the folder dialog sets e.Cancel and returns before the Try, so no rows are
        ' exported and the Finally block's DialogResult logic is skipped.
        With l_folderDlg
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = "C:\SoilMate"
            .Description = "Select location where DorviRen Excel reports will be saved."

            'Check if a folder was selected.
            If .ShowDialog = DialogResult.OK Then
                l_savePath = .SelectedPath
            Else
                'Simply exit the method.
                e.Cancel = True
                Exit Sub
            End If
        End With
        Me.Cursor = Cursors.WaitCursor
        Try
            'Create the Report
            For Each l_gvRow As DataGridViewRow In Me.dgvLabTests.Rows
                If l_gvRow.Cells("colChecked").Value = True Then
                    'Obtain the info we'll be passing to the exporter class
                    'create a new labtest object
                    Dim l_LT As New SoilMate.Data.LabTest(Data.LabTest.ResultSources.SoilMate)
                    ' Loads the full test in Edit mode by the row's LabTestID before it is passed
                    ' to the exporter.
                    l_LT.loadDetail(SoilMate.Data.EditModes.Edit, l_gvRow.cells("colLabTestID").value)

                    Dim l_cbo As DataGridViewComboBoxCell = DirectCast(l_gvRow.Cells("colTemplate"), DataGridViewComboBoxCell)
                    ' The combo cell's Value is the template's FileName, not the Description shown
                    ' to the user.
                    ' Mono's combo cell keeps the Description shown as its value, where .NET keeps the FileName.
                    Dim l_exporter As New DorviRen_ReportExporter(l_LT, If(m_dsTemplates.Tables(0).Select("Description = '" & l_cbo.Value & "'").Select(Function(r) r("FileName")).FirstOrDefault(), l_cbo.Value))

                    ' The file name is built from the barcode and the template's displayed
                    ' Description with spaces removed. For example, barcode 12345 and template
                    ' "Soil Full" give "DorviRen_12345_SoilFull.xls" in the chosen folder.
                    Dim l_FileName As String = l_savePath & "\" & "DorviRen_" & l_gvRow.cells("colbarcode").value & "_" & _
                                               Replace(l_gvRow.Cells("colTemplate").EditedFormattedValue.ToString(), " ", "") & ".xls"
                    ' A failed createReport only shows a message and the loop moves on to the next
                    ' ticked row. Each success sets DialogResult to OK.
                    If l_exporter.createReport(l_FileName, l_gvRow.cells("colVariety").value) = False Then
                        MsgBox("Failed to create " & l_FileName & ", please try again.", MsgBoxStyle.Critical, "DorviRen Export")
                    Else
                        'Success, allow wizard to close
                        Me.DialogResult = DialogResult.OK
                    End If
                End If
            Next
            MsgBox("Export to DorviRen Excel report completed.", MsgBoxStyle.Information, "DorviRen Export")
        Catch ex As Exception
            ' Any exception ends the loop, so rows after the failing one are not exported.
            System.Windows.Forms.MessageBox.Show("An error occured exporting DorviRen Excel report - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            'Do not allow the wizard to close.
            e.Cancel = True
        Finally
            ' The final DialogResult rests only on e.Cancel: OK when no exception was caught, None
            ' otherwise. This replaces whatever was set inside the loop.
            If e.Cancel Then
                Me.DialogResult = DialogResult.None
            Else
                Me.DialogResult = DialogResult.OK
            End If
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
