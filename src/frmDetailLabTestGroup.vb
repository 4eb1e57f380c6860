' The form edits one lab test group and shows a read-only grid of its lab results. Load sets the
' caption from the group's edit mode and then calls displayDetail, which fills the controls from
' the group and its optional RALTEVIA object before building the grid. OK runs saveDetail, which
' validates, copies the controls back and updates the RALTEVIA object before the group. The
' Validating handlers and saveDetail call the same validators, so the error provider marks are set
' the same way from either path. Option Strict Off lets text convert to numbers implicitly, as in
' the sample month check and the result filter.
Option Strict Off
Option Explicit On
Imports SoilMate.Data
Imports C1.Win.C1FlexGrid
''' <summary>
''' Dialog for one lab test group. The caller passes the group in; OK writes the edited fields back
''' to it and to its RALTEVIA part, if it has one.
''' </summary>
Public Class frmDetailLabTestGroup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set once by the constructor and read by every other method. Load uses it without a null
    ''' check, so the caller must pass a group.
    ''' </summary>
    Private m_labTestGroup As LabTestGroup = Nothing
    ''' <summary>
    ''' Written by saveDetail when it fails and shown by cmdOK_Click in its error message.
    ''' </summary>
    Private m_lastError As String
    ''' <summary>
    ''' Supplies month names, numeric validation and the lastError text that the validators append
    ''' to their messages.
    ''' </summary>
    Private m_dataUtil As New DataUtil

    Public Sub New(ByVal LabTestGroup As LabTestGroup)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Icon = g_iconLabTestGroup

        ' Add any initialization after the InitializeComponent() call.
        m_labTestGroup = LabTestGroup

    End Sub


    ''' <summary>
    ''' On failure the form stays open with DialogResult unchanged, so the user can correct the
    ''' fields. Setting DialogResult already closes a modal dialog, so Close is needed only when the
    ''' form is shown modeless.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim ret As Boolean
        ret = saveDetail()
        If ret Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written back on cancel because the controls are copied into the group only inside
    ''' saveDetail.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub

    Private Sub frmDetailLabTestGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The mode changes only the caption. Delete mode still opens with editable fields and an
        ' OK that saves, and an unknown mode shows a message but still loads the detail.
        Select Case m_labTestGroup.EditMode
            Case EditModes.Add
                Me.Text = "Add LabTestGroup"

            Case EditModes.Edit
                Me.Text = "Edit LabTestGroup"

            Case EditModes.Delete
                Me.Text = "Delete LabTestGroup"

            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        ' display detail
        displayDetail()
    End Sub

    Private Sub displayDetail()
        ' The designer opens on the RALTEVIA tab, so General is selected before that tab may be
        ' removed below.
        Me.TabControl_Main.SelectedTab = Me.tab_General
        With m_labTestGroup
            Me.txtReportRef.Text = .ReportRef
            Me.txtSampleMonth.Text = .SampleMonth
            Me.lblSampleMonth.Text = m_dataUtil.getMonth(.SampleMonth)

            If (.LabTestGroupRALTEVIA Is Nothing) Then
                ' A group with no RALTEVIA record loses that tab, and saveDetail skips its validation
                ' and fields.
                Me.TabControl_Main.Tabs.Remove(Me.tab_RALTEVIA)
            Else
                With .LabTestGroupRALTEVIA
                    Me.txtGrowerAccount.Text = .growerAccount
                    Me.chkVRTCompound.Checked = .VRTCompound
                    Me.chkPatchOutTDFertilizers.Checked = .patchOutTDFertilizers
                    Me.chkpatchOutTDAmendments.Checked = .patchOutTDAmendments
                    Me.chkVRTTDFertilizers.Checked = .VRTTDFertilizers
                    Me.chkVRTTDAmendments.Checked = .VRTTDAmendments
                    Me.txtPastFertilizerUse.Text = .pastFertilizerUse
                    Me.txtOriginalVegetation.Text = .originalVegetation
                    Me.chkIrrigationUsed.Checked = .irrigationUsed
                    Me.chkFoliarSpray3Month.Checked = .foliarSpray3Month
                    Me.chkFertilizerAmendment3Month.Checked = .fertilizerAmendment3Month
                    Me.chkGrowthProblemsObserved.Checked = .growthProblemsObserved
                    Me.chkAddFert.Checked = .AddFert
                    Me.chkAddFertVRT.Checked = .AddFertVRT
                    Me.chkFoliar.Checked = .Foliar
                    Me.chkFoliarPatchOut.Checked = .FoliarPatchOut
                    Me.txtFertAmendThisSeason.Text = .FertAmendThisSeason
                    Me.txtFertHerbInLastMonth.Text = .FertHerbInLastMonth
                End With
            End If
        End With

        Me.displayLabResults()

    End Sub


    Private Sub displayLabResults()
        Dim LabTestHash As New Hashtable
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Me.grdLabResults
        Dim r As Integer
        Dim c As Integer
        Dim dt As DataTable
        Dim dr As DataRow
        Dim LabTestID As Long

        ' Both counts are cleared first, so an empty result from either query leaves a blank grid
        ' rather than stale data.
        grid.Rows.Count = 0
        grid.Cols.Count = 0

        Dim LabTests As New Data.LabTest(Data.LabTest.KeyCols.LabTestGroupID, m_labTestGroup.ID)
        dt = LabTests.getListRows(Nothing)

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        ' Column 0 holds analyte names and there is one column per lab test. Row 0 is the fixed
        ' header that holds each test's ReportRef.
        grid.Cols.Count = dt.Rows.Count + 1
        grid.Rows.Count = 1
        grid.Rows.Fixed = 1 ' also add a column header
        ' The client width is split over at most 7 columns, with a floor of 5. For example, a
        ' width of 700 with 3 tests gives 4 columns of 175, and with 10 tests it gives 100. The
        ' analyte column then gets defWidth minus 20, but at least 20.
        Dim defWidth As Integer = Math.Max(5, grid.ClientSize.Width \ Math.Min(7, dt.Rows.Count + 1))

        ' headings for the relationships !!
        grid(0, 0) = "Analyte"
        grid.Cols(0).WidthDisplay = Math.Max(20, defWidth - 20)

        c = 0
        For Each dr In dt.Rows
            c = c + 1
            ' Maps each LabTestID to its grid column for the result loop below. A repeated
            ' LabTestID would make Hashtable.Add throw.
            LabTestHash.Add(dr("LabTestID"), c)
            grid(0, c) = dr("ReportRef")
            With grid.Cols(c)
                .WidthDisplay = defWidth
                .TextAlignFixed = TextAlignEnum.RightCenter
            End With
        Next dr

        Dim analytes As New LabTestAnalyte(LabTestAnalyte.KeyCols.LabTestGroupID, m_labTestGroup.ID)
        dt = analytes.getListRows(Nothing)

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        ' A new grid row starts each time AnalyteID differs from the previous result row, so
        ' results for one analyte share a row only when they arrive next to each other. Starting
        ' at -1 makes the first result always open a row.
        LabTestID = -1
        For Each dr In dt.Rows
            ' new analyte
            If LabTestID <> dr("AnalyteID") Then
                ' create a new row for it
                LabTestID = dr("AnalyteID")
                r = grid.Rows.Count
                grid.Rows.Count += 1
                grid(r, 0) = dr("Analyte")
            End If

            ' A LabTestID missing from the hash returns Nothing, which converts to column 0.
            Dim col As Integer = LabTestHash.Item(dr("LabTestID"))
            Dim val As Object

            val = dr("ResultValue")
            ' An empty ResultValue falls back to ResultText. A numeric value above 90000 is then
            ' shown blank: "5.2" is displayed, but "95000" becomes empty.
            If val & "" = "" Then val = dr("ResultText")
            If IsNumeric(val) Then
                If val > 90000 Then val = ""
            End If

            grid(r, col) = val
        Next dr


    End Sub

    Private Function saveDetail() As Boolean
        Dim bError As Boolean = False
        With m_labTestGroup

            ' Or rather than OrElse makes every validator run, so each invalid field gets its own
            ' error mark rather than only the first one.
            bError = bError Or Not validateReportRef()
            bError = bError Or Not validateSampleMonth()
            If .LabTestGroupRALTEVIA IsNot Nothing Then
                bError = bError Or Not validateGrowerAccount()
            End If

            If bError Then
                m_lastError = "Validation errors"
                Return False
            End If

            ' Fields are copied only after all validation passes, so a validation failure leaves
            ' the group object unchanged.
            .ReportRef = Me.txtReportRef.Text
            .SampleMonth = Me.txtSampleMonth.Text
            If .LabTestGroupRALTEVIA IsNot Nothing Then
                With .LabTestGroupRALTEVIA
                    .growerAccount = Me.txtGrowerAccount.Text
                    .VRTCompound = Me.chkVRTCompound.Checked
                    .patchOutTDFertilizers = Me.chkPatchOutTDFertilizers.Checked
                    .patchOutTDAmendments = Me.chkpatchOutTDAmendments.Checked
                    .VRTTDFertilizers = Me.chkVRTTDFertilizers.Checked
                    .VRTTDAmendments = Me.chkVRTTDAmendments.Checked
                    .pastFertilizerUse = Me.txtPastFertilizerUse.Text
                    .originalVegetation = Me.txtOriginalVegetation.Text
                    .irrigationUsed = Me.chkIrrigationUsed.Checked
                    .foliarSpray3Month = Me.chkFoliarSpray3Month.Checked
                    .fertilizerAmendment3Month = Me.chkFertilizerAmendment3Month.Checked
                    .growthProblemsObserved = Me.chkGrowthProblemsObserved.Checked
                    .AddFert = Me.chkAddFert.Checked
                    .AddFertVRT = Me.chkAddFertVRT.Checked
                    .Foliar = Me.chkFoliar.Checked
                    .FoliarPatchOut = Me.chkFoliarPatchOut.Checked
                    .FertAmendThisSeason = Me.txtFertAmendThisSeason.Text
                    .FertHerbInLastMonth = Me.txtFertHerbInLastMonth.Text

                    ' The RALTEVIA part is saved before the group itself. A failure here returns
                    ' before the group's own update is attempted, with the in-memory fields
                    ' already overwritten.
                    If Not .updateDetail(Nothing) Then
                        m_lastError = .LastError
                        Return False
                    End If
                End With
            End If
            ' The group's own LastError is passed to m_lastError for the OK button's message box.
            If Not .updateDetail(Nothing) Then
                m_lastError = .LastError
                Return False
            End If
        End With

        Return True

    End Function


    ''' <summary>
    ''' The return value is ignored and e.Cancel is never set, so focus can leave an invalid field.
    ''' The error mark stays until the field validates.
    ''' </summary>
    Private Sub txtReportRef_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtReportRef.Validating
        validateReportRef()
    End Sub

    Private Function validateReportRef() As Boolean
        ' On success the provider's error is set to an empty string, which removes the mark left
        ' by an earlier failure.
        If Not DataUtil.validateString(Me.txtReportRef.Text, False) Then
            erpDetail.SetError(Me.txtReportRef, "A Report Reference name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(Me.txtReportRef, "")
            Return True
        End If
    End Function


    Private Sub txtSampleMonth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSampleMonth.Validating
        validateSampleMonth()
    End Sub
    Private Function validateSampleMonth() As Boolean
        Dim SampleMonth As Long

        ' validateLong checks only that the text is numeric. The range check follows: "13" passes
        ' validateLong but fails at 1–12, while "3" passes both and updates the month label.
        If Not m_dataUtil.validateLong(Me.txtSampleMonth.Text, False, True) Then
            erpDetail.SetError(Me.txtSampleMonth, "A Sample Month must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            ' Option Strict Off allows this implicit conversion from text to Long, and
            ' validateLong has already accepted the text.
            SampleMonth = txtSampleMonth.Text
            If SampleMonth < 1 Or SampleMonth > 12 Then
                erpDetail.SetError(Me.txtSampleMonth, "An invalid Sample Month was entered" & vbCrLf & m_dataUtil.lastError)
                Return False

            End If
            Me.lblSampleMonth.Text = m_dataUtil.getMonth(SampleMonth)
            erpDetail.SetError(Me.txtSampleMonth, "")
            Return True
        End If
    End Function


    Private Sub txtGrowerAccount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGrowerAccount.Validating
        validateGrowerAccount()

    End Sub
    ''' <summary>
    ''' saveDetail calls this only when the group has a RALTEVIA object, so a group without one
    ''' never fails on an empty grower account.
    ''' </summary>
    Private Function validateGrowerAccount() As Boolean
        If Not DataUtil.validateString(Me.txtGrowerAccount.Text, False) Then
            erpDetail.SetError(Me.txtGrowerAccount, "A Grower Account name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(Me.txtGrowerAccount, "")
            Return True
        End If
    End Function
End Class
