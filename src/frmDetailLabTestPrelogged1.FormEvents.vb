' Provides the event handling for a dialog that edits a prelogged lab test batch and its sample
' rows held in a FlexGrid. The constructor takes a LabTestPreloggedUtil and copies its children
' into an array sized to match, and Load then fills the laboratory combo and calls displayDetail.
' Picking a laboratory fills the product drop-down with that lab's test codes, and a purchase
' order number that already exists locks the laboratory to the one on record. Editing a sample row
' can reset its product lists or match its barcode. Saving goes through saveDetail, which must
' succeed before the form closes with OK or prints.
Imports SoilMate.Data
Imports SoilMate.LabTest
Imports System.Data.SqlClient
Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One LINQ data context is kept for the form's lifetime and serves the paddock, test type and
    ''' latest-batch lookups; CheckPO opens its own instead.
    ''' </summary>
    Dim _smDB As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
    Private m_dataUtil As New DataUtil
    Dim m_GPSCoords As Boolean = False
    ''' <summary>
    ''' Farm ID from the last farm/paddock pick; Nothing until the first pick, so the first pick
    ''' always clears the paddock column.
    ''' </summary>
    Dim m_previousFarm? As Integer = Nothing

    Public Sub New(ByVal LabTestPreloggedUtil As LabTestPreloggedUtil)
        ' This call is required by the designer.
        InitializeComponent()
        Me.Icon = g_iconLabTestGroup

        ' A missing util is rejected before any field is set, so the rest of the form can read
        ' m_labTestPreloggedUtil without null checks.
        If LabTestPreloggedUtil Is Nothing Then
            Throw New Exception("Valid LabTestPreloggedUtil object must be passed.")
        Else
            m_labTestPreloggedUtil = LabTestPreloggedUtil
            Dim i As Integer = 0
            If m_labTestPreloggedUtil.LabTestPreloggedUtilCollection.Count > 0 Then
                ' Sized to the child count so index i in the loop below always fits; with no
                ' children the array is not allocated and the grid keeps its designer row count.
                ReDim m_labTestPreloggedChild(m_labTestPreloggedUtil.LabTestPreloggedUtilCollection.Count - 1)

                ' One grid row per child plus one more; for 3 children the grid gets 4 rows.
                gridSamples.Rows.Count = m_labTestPreloggedUtil.LabTestPreloggedUtilCollection.Count + 1
            End If
            m_organisation = m_labTestPreloggedUtil.Organisation
            m_farm = m_labTestPreloggedUtil.Farm
            For Each fm As LabTestPreloggedUtil In m_labTestPreloggedUtil.LabTestPreloggedUtilCollection
                m_labTestPreloggedChild(i) = fm

                i += 1
            Next

            ' The minimum size is taken from the designer size before scaling and the saved-size
            ' restore, so the form cannot be shrunk below its layout.
            Me.MinimumSize = New Size(Me.Size.Width, Me.Size.Height)
            ' Mono measures its default font wider than the designer's and scales the form at Load, so
            ' a saved size restored here grew on every open; the scaling is done before the restore.
            ApplyAutoScaling()
            RestoreFormSettings(Me, "", False)
        End If
    End Sub

    Public Property PaddockID() As Long?
        Get
            Return m_PaddockID
        End Get
        Set(ByVal value As Long?)
            m_PaddockID = value
        End Set
    End Property

    Private Sub frmDetailLabTestPrelogged_Load _
        (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ToolTip1.SetToolTip(lblCropInfo, "Enter crop variety, specie or growth stage.")

        ' Only active labs are listed, and the batch's current LabID is preselected; selecting it
        ' raises SelectedIndexChanged, which fills the product list.
        LoadCombo(cboLaboratory, "Ref_Lab", "Active=1", m_labTestPreloggedUtil.LabTestPrelogged.LabID, "LabID", "LabName")

        displayDetail()
        Dim col As C1.Win.C1FlexGrid.Column = grdSamples.Cols(1)
        ' In C1FlexGrid a ComboList of "..." gives the cell an ellipsis button instead of a
        ' drop-down list.
        col.ComboList = "..."
    End Sub

    Private Sub frmDetailLabTestPrelogged_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SaveFormSettings(Me, "")
        m_dataUtil = Nothing
    End Sub

    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        ' The form closes with OK only after saveDetail succeeds; on failure it stays open and
        ' shows m_lastError.
        If saveDetail() Then

            Try
                ' For these enterprise IDs a web purchase order is created for the saved batch;
                ' any exception is swallowed so a failure there never stops the dialog closing
                ' with OK.
                If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 Or
                    g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 12 Or
                    g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or
                    g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Then

                    m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)
                End If
            Catch ex As Exception

            End Try

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If

    End Sub

    Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Setting DialogResult already closes a modal form, so Close is only needed when the form
        ' was shown modeless.
        If Me.Modal = False Then
            Me.Close()
        End If
    End Sub

    Private Sub text_Description_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateDescription()
    End Sub

    Private Sub button_FarmPaddockSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmPaddockSelect.Click
        Dim frm As New frmTreeSelection
        Dim result As System.Windows.Forms.DialogResult
        Dim retData As Explorer = Nothing

        Dim myID As Long
        result = frm.ShowDialog()

        ' The chosen explorer and ID are captured only on OK; a cancelled pick leaves the form
        ' unchanged.
        If result = Windows.Forms.DialogResult.OK Then
            retData = frm.SelectedExplorer
            myID = frm.SelectedID
        End If
        frm.Dispose()
        Application.DoEvents()
        If result <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        If (result = Windows.Forms.DialogResult.OK) And (Not retData Is Nothing) Then
            Select Case frm.SelectedExplorer.GetType.Name.ToLower

                Case "paddock"
                    ' For a paddock pick, its owning farm is loaded by the paddock key and passed
                    ' to populateFarmPaddock together with that paddock ID; if loading fails
                    ' nothing is populated.
                    myID = frm.SelectedExplorer.KeyID
                    Dim myFarm As New Farm
                    Dim res As Boolean = myFarm.loadDetail(EditModes.Edit, myID)
                    If res = True Then
                        retData = myFarm
                        populateFarmPaddock(retData, myID)
                    End If

                Case "farm"

                    populateFarmPaddock(retData, myID)
                Case Else
                    MsgBox("No farm was selected, please select again to list the paddocks.", MsgBoxStyle.Exclamation, "Farm")

            End Select
        End If

        ' m_previousFarm <> myID is Nothing while m_previousFarm is Nothing, which If treats as
        ' False, so the explicit Is Nothing test is what makes the first pick clear the paddocks.
        If m_previousFarm <> myID Or m_previousFarm Is Nothing Then
            For Each dr As C1.Win.C1FlexGrid.Row In grdSamples.Rows
                ' Every row except the one at index Fixed - 1 has its paddock cleared, because
                ' paddock names from another farm no longer apply.
                If dr.Index <> grdSamples.Rows.Fixed - 1 Then
                    dr("paddock") = ""
                End If

            Next
            m_previousFarm = myID
            'reset paddock selection
        End If
        ' The button is disabled after one use, so the farm/paddock can be chosen only once per
        ' form instance.
        button_FarmPaddockSelect.Enabled = False

    End Sub
    Private Sub button_FarmPaddockAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim retData As Explorer = Nothing
        Dim myID As Long
        Dim result As System.Windows.Forms.DialogResult
        Dim parentObject As Explorer = Nothing

        ' The new location's parent is the most specific object already set: paddock, then farm,
        ' then organisation; with none set the add form gets Nothing.
        If Not m_paddock Is Nothing Then
            parentObject = m_paddock

        ElseIf Not m_farm Is Nothing Then
            parentObject = m_farm
        ElseIf Not m_organisation Is Nothing Then
            parentObject = m_organisation

        End If

        Dim frm As New frmDetailLocationAdd(parentObject)

        result = frm.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            retData = frm.SelectedExplorer
            myID = frm.SelectedID
        End If
        frm.Dispose()
        Application.DoEvents()

        If (result = Windows.Forms.DialogResult.OK) And (Not retData Is Nothing) Then
            populateFarmPaddock(retData, myID)
        End If

    End Sub
    ''' <summary>
    ''' Builds a pipe-separated, name-ordered list in the ComboList format, e.g. paddocks "South"
    ''' and "North" give "North|South"; a farm with no paddocks gives "".
    ''' </summary>
    Private Function setPaddockSelection(ByVal myFarmID As Long) As String

        Dim retVal As String = ""
        With _smDB

            Dim myPadds As List(Of SoilMate.Linq.Paddock) = (From x In .Paddocks Where x.FarmID = myFarmID Order By x.PaddockName Select x).ToList
            For Each myPadd In myPadds
                If retVal = "" Then
                    retVal = myPadd.PaddockName
                Else
                    retVal = retVal & "|" & myPadd.PaddockName
                End If
            Next
        End With

        Return retVal


    End Function

    Private Sub resetEvaluationFromSampleType(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal myRow As C1.Win.C1FlexGrid.Row)


        With _smDB
            Dim mySampleTypeCode As String = ""
            mySampleTypeCode = myRow("Product")
            ' The row's Product code is matched against TestType codes; with no match neither
            ' m_sampleTypeID nor the column lists change.
            Dim mySampleType As SoilMate.Linq.TestType = (From x In .TestTypes Where x.Code = mySampleTypeCode).FirstOrDefault

            If Not mySampleType Is Nothing Then
                m_sampleTypeID = mySampleType.SampleTypeID
                'set combolist for product
                setProducts(myGrid)

            End If

        End With


    End Sub


    Private Sub btnAddMore_Click(sender As Object, e As EventArgs) Handles btnAddMore.Click
        gridSamples.Rows.Add()
        Dim dr = gridSamples.Rows.Item(gridSamples.Rows.Count - 1)
        ' New rows start with the current year as their growing year.
        dr("growingyear") = Year(Now)
    End Sub

    Private Sub gridSamples_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles gridSamples.AfterEdit

        ' Columns are chosen by fixed index, so reordering grid columns changes which edits
        ' trigger these actions.
        Select Case e.Col

            Case 8 'barcode
                showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
            Case 12

                Dim newRow As C1.Win.C1FlexGrid.Row
                newRow = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row)
                resetEvaluationFromSampleType(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), newRow)


        End Select
    End Sub


    Private Sub gridSamples_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles gridSamples.BeforeEdit

        Dim myRow As C1.Win.C1FlexGrid.Row = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row)

        If Not myRow.UserData Is Nothing Then
            ' Rows whose child already has a lab result attached cannot be edited; rows with no
            ' UserData, such as newly added ones, stay editable.
            If CType(myRow.UserData, SoilMate.LabTest.LabTestPreloggedChild).AttachedLabResult Then
                e.Cancel = True
            End If

        End If

    End Sub



    Private Sub txtPurchaseOrderNo_TextChanged(sender As Object, e As EventArgs) Handles txtPurchaseOrderNo.TextChanged
        ' Runs on every keystroke, so each change in the PO number queries the database.
        CheckPO()

    End Sub

    Private Sub btnPrintSIFSOF_Click(sender As Object, e As EventArgs) Handles btnPrintSIFSOF.Click
        If saveDetail() Then
            Dim MyLabTestPreloggedID As Integer? = Nothing
            'if batch is selected it will have an ID, otherwise select the latest from the dataset
            MyLabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
            ' An ID of 0 or Nothing after saving is treated as a new batch, and the highest
            ' LabTestPreloggedID in the table is used instead.
            If MyLabTestPreloggedID Is Nothing OrElse MyLabTestPreloggedID = 0 Then
                'use latest added record
                MyLabTestPreloggedID = (From x In _smDB.LabTestPreloggeds Order By x.LabTestPreloggedID Descending).First.LabTestPreloggedID
            End If


            LabTestPreloggedUtil.PrintSIFSOF(MyLabTestPreloggedID, True)
            Me.Close()
            ' After printing, the batch is reloaded by ID and reopened in a new instance of this
            ' form behind other windows; if the reload fails no form is reopened.
            m_labTestPreloggedUtil = New LabTestPreloggedUtil
            If Not m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Edit, MyLabTestPreloggedID, Nothing, True, False) Then
                Exit Sub
            End If

            Dim frm As New frmDetailLabTestPrelogged1(m_labTestPreloggedUtil)

            frm.Show()
            frm.SendToBack()
        End If


    End Sub

    Private Sub cboLaboratory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLaboratory.SelectedIndexChanged
        'populate list product selection

        Dim list As String = ""
        ' SelectedValue is read late-bound and only numeric values are used, so a combo still
        ' binding or showing no selection leaves the product list as it was.
        If sender.selectedvalue IsNot Nothing AndAlso IsNumeric(sender.selectedvalue.ToString) Then
            Dim MyLabID As Long = sender.selectedValue

            With _smDB
                ' The lab's test type codes are joined in code order with "|", e.g. codes "B" and
                ' "A" give "A|B"; a lab with no test types gives "", leaving the product cell a
                ' plain text editor.
                Dim list_ As List(Of String) = (From x In .TestTypes Where x.LabID = MyLabID Order By x.Code Select x.Code).ToList
                For Each s In list_
                    If list = "" Then
                        list = s
                    Else
                        list = list & "|" & s
                    End If
                Next
                Dim myCol As C1.Win.C1FlexGrid.Column = grdSamples.Cols("product")
                myCol.ComboList = list
            End With

        End If


    End Sub

    Private Sub btnDeleteSelected_Click(sender As Object, e As EventArgs) Handles btnDeleteSelected.Click

        If MsgBox("Proceed to delete selected rows?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete Sample(s)") = MsgBoxResult.Yes Then
            For Each dr As C1.Win.C1FlexGrid.Row In gridSamples.Rows
                ' Fixed header rows are skipped; only rows ticked in isDeleted are removed from
                ' the database, one barcode at a time.
                If dr.Index >= gridSamples.Rows.Fixed Then
                    If CBool(dr("isDeleted")) = True Then

                        Dim myResult As String = removeSample(CStr(dr("barcode")))
                        If myResult <> "" Then
                            MsgBox("Could not remove sample " & dr("barcode") & " : " & myResult, MsgBoxStyle.Critical)
                        Else
                            ' A row is marked selected only once its database delete succeeded, so
                            ' failed rows stay in the grid with their message shown.
                            dr.Selected = True
                        End If
                    End If
                End If


            Next
            ' The second pass removes every row selected at this point from the grid.
            For Each dr As C1.Win.C1FlexGrid.Row In gridSamples.Rows.Selected
                gridSamples.Rows.Remove(dr)

            Next
        End If


    End Sub

    Private Function removeSample(ByVal mySampleBarcode As String) As String
        Dim mySQL As String
        Dim trans As SqlTransaction
        Dim conStr As String = Nothing

        ' Each barcode gets its own transaction. A failure is rolled back and returns the
        ' message instead of throwing.
        trans = DataUtil.OpenTransaction(conStr)
        Dim con As SqlConnection = If(trans Is Nothing, Nothing, trans.Connection)
        Dim retVal As String = ""

        mySQL = ""
        ' Deletes every LabTestPrelogged row carrying the barcode; a Nothing barcode is sent as
        ' "".
        mySQL = "DELETE From LabTestPrelogged Where Barcode=@Barcode"

        Try
            ' The command is built inside the Try, so if OpenTransaction returned Nothing the
            ' resulting exception is returned as the message rather than thrown.
            Using cmd As New SqlCommand(mySQL, trans.Connection, trans)
                cmd.Parameters.AddWithValue("@Barcode", If(mySampleBarcode, ""))
                cmd.ExecuteNonQuery()
            End Using

            trans.Commit()
        Catch ex As Exception
            retVal = ex.Message
            Try
                trans.Rollback()
            Catch
            End Try
        Finally
            ' The transaction and its connection are disposed whether the delete committed or
            ' rolled back.
            If Not trans Is Nothing Then trans.Dispose()
            If Not con Is Nothing Then
                con.Dispose()
            End If
        End Try


        Return retVal
    End Function
    Private Sub setProducts(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        'this sub sets combolist

        For Each fg_col As C1.Win.C1FlexGrid.Column In grid_AssociatedProfile.Cols
            ' Column names are compared in lower case, so "Product" and "product" both match.
            Select Case fg_col.Name.ToLower
                Case "Product".ToLower
                    fg_col.ComboList = listAssociatedProducts("")
                Case "Evaluation".ToLower
                    ' Grids whose name contains "surface" get their evaluation list with the flag
                    ' set to True; all others get False.
                    If grid_AssociatedProfile.Name.ToLower.Contains("surface") Then
                        fg_col.ComboList = listEvaluations("", True)
                    Else
                        fg_col.ComboList = listEvaluations("", False)
                    End If
            End Select
        Next
    End Sub


    Private Sub CheckPO()
        Try
            'check database for po
            If DataUtil.isBlank(txtPurchaseOrderNo.Text) Then

                cboLaboratory.Enabled = True
            Else
                ' A separate data context is opened and disposed for each check instead of using
                ' the form's _smDB.
                Using _smDB1 As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

                Dim po As SoilMate.Linq.LabTestPrelogged = (From x In _smDB1.LabTestPreloggeds Where x.PurchaseOrderNo = txtPurchaseOrderNo.Text).FirstOrDefault


                If po Is Nothing Then
                    cboLaboratory.Enabled = True
                Else
                    ' An existing batch with this PO fixes the laboratory to that batch's lab and
                    ' locks the combo; changing SelectedValue also refreshes the product list
                    ' through SelectedIndexChanged.
                    cboLaboratory.SelectedValue = po.LabID
                    cboLaboratory.Enabled = False
                End If
                End Using

            End If

        Catch ex As Exception
            ' Lookup errors are shown to the user and the combo's enabled state is left as it was.
            MsgBox("Failed to validate the PO Number : " & ex.Message, MsgBoxStyle.Critical, "PO Number")
        End Try
    End Sub


End Class
