Option Strict On
Option Explicit On
Public Class frmImportLabTest

    Private m_importFilename As String = ""
    Private m_labResult As LabResult = Nothing
    ''' <summary>
    ''' Stays Invalid unless Load recognises the origin of the lab result.
    ''' </summary>
    Private m_importOrigin As LabTest.ImportOrigins = LabTest.ImportOrigins.Invalid
    ''' <summary>
    ''' Set before every False return from ImportAutomatic, and read by the automatic import click
    ''' handler to explain the failure.
    ''' </summary>
    Private m_lastError As String
    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal ImportFilename As String, ByVal LabResult As LabResult)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup
        m_labResult = LabResult
        m_importFilename = ImportFilename

    End Sub

    Private Sub frmImportLabTest_Load(
                    ByVal sender As System.Object,
                    ByVal e As System.EventArgs) _
                Handles MyBase.Load

        txtImportFile.Text = m_importFilename
        ' Without a lab result both buttons are disabled, so neither import path ever runs with
        ' m_labResult set to Nothing.
        If m_labResult Is Nothing Then
            txtGroupCount.Text = ""
            cmdImportAutomatic.Enabled = False
            cmdImportManual.Enabled = False
            Exit Sub
        End If

        txtGroupCount.Text = CStr(m_labResult.LabTestGroup.Length)

        ' Determine the import source
        Select Case m_labResult.Orgin.ToLower
            Case "raltevia"
                m_importOrigin = LabTest.ImportOrigins.RALTEVIA
            Case Else
                m_importOrigin = LabTest.ImportOrigins.Invalid
                cmdImportAutomatic.Enabled = False
                cmdImportManual.Enabled = False
                MsgBox("Invalid import origin '" & m_labResult.Orgin & "'")
        End Select

    End Sub 'frmImportLabTest_Load

    Private Sub cmdImportAutomatic_Click(
                    ByVal sender As System.Object,
                    ByVal e As System.EventArgs) _
                Handles cmdImportAutomatic.Click

        Cursor.Current = Cursors.WaitCursor

        ' The dialog stays open on failure so the statistics boxes can still be read.
        If Me.ImportAutomatic = False Then
            MsgBox("Automatic Import failed: " & m_lastError, MsgBoxStyle.Exclamation)
        Else
            Me.Close()
        End If

        Cursor.Current = Cursors.Default

    End Sub 'cmdImportAutomatic_Click

    Private Sub cmdImportManual_Click(
                    ByVal sender As System.Object,
                    ByVal e As System.EventArgs) _
                Handles cmdImportManual.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmImportLabTestManual As New SoilMate.frmImportLabTestManual(m_labResult, m_importOrigin)
        frmImportLabTestManual.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmImportLabTestManual.Dispose()

        ' This dialog closes however the manual import ended.
        Me.Close()

        Cursor.Current = Cursors.Default

    End Sub 'cmdImportManual_Click

    Private Function ImportAutomatic() As Boolean

        ' Import the lab results.

        Dim l_labTestImportUtil As New LabTest.LabTestImportUtil(
                        Me.m_importOrigin)
        Dim labTestCount As Integer = 0
        Dim skippedCount As Integer = 0
        Dim errorCount As Integer = 0

        Try
            ' Init progress bar
            pbrImport.Value = 0
            ' Maximum is the group count and Value is set after the increment, so with 3 groups
            ' the bar shows 1, 2, 3 and ends full. With no groups the loop never runs and the bar
            ' stays at 0.
            pbrImport.Maximum = Me.m_labResult.LabTestGroup.Length

            ' Process the groups
            For Each currGroup As LabResultLabTestGroup In Me.m_labResult.LabTestGroup
                labTestCount += 1

                ' Update progress bar
                With pbrImport
                    .Value = labTestCount
                    .Update()
                End With

                ' Test if this group, and its labtests, have already been imported. If so, skip
                If l_labTestImportUtil.isImported(currGroup) Then
                    ' A whole group that was already imported counts as one skipped item, whatever
                    ' number of lab tests it holds.
                    MsgBox("LabTests for group '" & l_labTestImportUtil.getLabTestGroupRef(currGroup) & "' have already been imported - LabTests skipped")
                    skippedCount += 1
                    Continue For
                End If

                ' Get organisation and farm. Exit if input data is bad
                '  - NOTE: Passing in a blank (control) organistion
                Dim l_org As Data.Organisation = Nothing
                Dim l_farm As Data.Farm = Nothing
                l_labTestImportUtil.getOrganisationFarm(
                                currGroup,
                                l_org, l_farm)
                ' A missing organisation or farm stops the whole import at this group, and later
                ' groups are not processed.
                If l_org Is Nothing Or l_farm Is Nothing Then
                    m_lastError = l_labTestImportUtil.lastError
                    Return False
                End If

                ' Get SeasonYear based on date of sampling. Exit if input data is bad
                Dim l_seasonYear As Data.SeasonYear =
                                l_labTestImportUtil.getSeasonYear(
                                                currGroup,
                                                l_farm)
                If l_seasonYear Is Nothing Then
                    m_lastError = l_labTestImportUtil.lastError
                    Return False
                End If

                ' Get or create GroupLabTest. Exit if input data is bad
                Dim l_labTestGroup As Data.LabTestGroup =
                                l_labTestImportUtil.getLabTestGroup(currGroup)
                If l_labTestGroup Is Nothing Then
                    m_lastError = l_labTestImportUtil.lastError
                    Return False
                End If

                ' Process the lab tests
                For Each LabTest As LabResultLabTestGroupLabTest In currGroup.LabTest

                    ' Test if the tester ID passed from the test centre is valid
                    If l_labTestImportUtil.getTestTypeID(LabTest) = -1 Then
                        ' A lab test with an unknown test type is added to the same skipped count
                        ' as skipped groups, and the rest of the group carries on.
                        MsgBox("Invalid test type for LabTest '" & LabTest.LabNo & "' - LabTest skipped")
                        skippedCount += 1
                        Continue For
                    End If

                    ' Get Paddock. Exit if input data is bad
                    Dim l_paddock As Data.Paddock =
                                l_labTestImportUtil.getPaddock(
                                                LabTest,
                                                l_farm)
                    If l_paddock Is Nothing Then
                        m_lastError = l_labTestImportUtil.lastError
                        Return False
                    End If

                    ' Get or create ManagementZone. Exit if input data is bad
                    Dim l_managementZone As Data.ManagementZone =
                                l_labTestImportUtil.getManagementZone(
                                                LabTest,
                                                l_paddock,
                                                l_seasonYear)
                    If l_managementZone Is Nothing Then
                        m_lastError = l_labTestImportUtil.lastError
                        Return False
                    End If

                    ' Get paddockSection. - If Coordinates not passed by test centre then :-
                    '      - Create them based on paddock area.
                    Dim l_paddockSection As Data.PaddockSection =
                                l_labTestImportUtil.getPaddockSection(
                                                LabTest,
                                                l_managementZone)
                    If l_paddockSection Is Nothing Then
                        m_lastError = l_labTestImportUtil.lastError
                        Return False
                    End If

                    ' Get the section number
                    Dim sectionNo As Integer = Array.IndexOf(
                                    currGroup.LabTest, LabTest) + 1

                    m_lastError = "Lab Test GPS coordinates not passed - QUASAREN to resolve"
                    Return False

                Next 'labtests in group
            Next 'group

            ' Check if import had any errors
            If skippedCount > 0 Or errorCount > 0 Then
                Dim importMsg As String = "Automatic Import had"
                If skippedCount > 0 Then
                    importMsg &= " - " & skippedCount & " item/s skipped"
                End If
                If errorCount > 0 Then
                    importMsg &= " - " & errorCount & " item/s with errors"
                End If

                MsgBox(importMsg, MsgBoxStyle.Information)
            Else
                MsgBox("Automatic Import completed successfully.", MsgBoxStyle.Information)
            End If
            ' True is returned even when items were skipped, and the caller closes the dialog only
            ' on True.
            Return True

        Catch eX As Exception
            ' The click handler shows this text after its own failure prefix.
            m_lastError = "Import Error: " & eX.Message
            Return False

        Finally
            ' Update statistics boxes
            txtImportCount.Text = CStr(labTestCount - skippedCount - errorCount)
            txtSkippedCount.Text = CStr(skippedCount)
            txtErrorCount.Text = CStr(errorCount)

        End Try

    End Function 'ImportAutomatic

End Class
