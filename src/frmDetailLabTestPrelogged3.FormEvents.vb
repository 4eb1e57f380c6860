' Lets the user view and edit a prelogged lab test and its samples. The constructor copies the
' child items of the passed LabTestPreloggedUtil into an array, sizes grdSamples to match, and
' restores the saved window layout. Load fills the laboratory combo and then calls displayDetail.
' OK saves through saveDetail and then attempts a SoilMateWeb PO. The gridSamples edit events keep
' each row's dependent combo lists in step and block edits on samples that already have lab
' results.
Imports C1.Win.C1FlexGrid

Imports SoilMate.LabTest
Imports SoilMate.Classes
Imports System.Data.Linq

Partial Public Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A context of its own built from g_connectionString; in this code only
    ''' resetEvaluationFromSampleType queries it, to look up TestTypes by product code.
    ''' </summary>
    Private _smDB As Linq.SoilMate_LinqDataContext = New Linq.SoilMate_LinqDataContext(g_connectionString)

    ''' <summary>
    ''' Released to Nothing when the form closes.
    ''' </summary>
    Private m_dataUtil As SoilMate.Data.DataUtil = New Data.DataUtil

    Private m_GPSCoords As Boolean = False

    ''' <summary>
    ''' A Nothing argument throws before any field is assigned, so the form never exists without a
    ''' util.
    ''' </summary>
    Public Sub New(ByVal LabTestPreloggedUtil As LabTestPreloggedUtil)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Icon = g_iconLabTestGroup

        ' Add any initialization after the InitializeComponent() call.

        If LabTestPreloggedUtil Is Nothing Then Throw New Exception("Valid LabTestPreloggedUtil object must be passed")
        m_labTestPreloggedUtil = LabTestPreloggedUtil

        Dim i As Integer = 0
        ' The extra row leaves room for one row ahead of the data, so 3 children give 4 grid rows.
        ' With an empty collection the array is not dimensioned and the grid keeps its designer
        ' row count, while the loop below runs zero times.
        If m_labTestPreloggedUtil.LabTestPreloggedUtilCollection.Count > 0 Then
            ReDim m_labTestPreloggedChild(0 To m_labTestPreloggedUtil.LabTestPreloggedUtilCollection.Count - 1)
            grdSamples.Rows.Count = m_labTestPreloggedUtil.LabTestPreloggedUtilCollection.Count + 1
        End If

        ' i advances once per item, so array index i holds the i-th child in collection order.
        For Each item As LabTestPreloggedUtil In m_labTestPreloggedUtil.LabTestPreloggedUtilCollection
            m_labTestPreloggedChild(i) = item
            i = i + 1
        Next

        'set initial minimum size of form to original designer size
        Me.MinimumSize = New Size(Me.Size.Width, Me.Size.Height)
        ' Mono measures its default font wider than the designer's and scales the form at Load, so
        ' a saved size restored here grew on every open; the scaling is done before the restore.
        ApplyAutoScaling()
        ' Uses the same empty key that SaveFormSettings writes on Closing, so the layout saved on
        ' close is the one read back here.
        RestoreFormSettings(Me, "", False)

    End Sub

    Public Property PaddockID() As Long?
        Get
            Return m_PaddockID
        End Get
        Set(ByVal value As Long?)
            m_PaddockID = value
        End Set
    End Property

    ''' <summary>
    ''' The combo is filled with active labs and preselects the current LabID before displayDetail
    ''' runs, so the detail display finds it already populated.
    ''' </summary>
    Private Sub frmDetailLabTestPrelogged_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.SetToolTip(Me.lblCropInfo, "Enter crop variety, specie or growth stage.")

        LoadCombo(cboLaboratory, "Ref_Lab", "Active=1", m_labTestPreloggedUtil.LabTestPrelogged.LabID, "LabID", "LabName")

        displayDetail()
    End Sub

    Private Sub frmDetailLabTestPrelogged_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveFormSettings(Me, "")
        m_dataUtil = Nothing
    End Sub

    ''' <summary>
    ''' Deletion runs in two passes. The first calls removeSample for each row flagged isDeleted and
    ''' selects the row only when removeSample returns an empty string. The second pass takes the
    ''' selected rows out of the grid. A flagged row that fails stays in the grid and its message is
    ''' shown.
    ''' </summary>
    Private Sub btnDeleteSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSelected.Click

        Dim results As MsgBoxResult
        results = MsgBox("Proceed to delete selected rows?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Delete Sample(s)")

        Dim s As String

        If results = MsgBoxResult.Yes Then

            'mark for deletion and commit.
            For Each r As C1.Win.C1FlexGrid.Row In gridSamples.Rows
                ' Fixed rows hold captions rather than sample values, so they are skipped before
                ' CBool reads isDeleted.
                If r.Index >= gridSamples.Rows.Fixed Then
                    If CBool(r.Item("isDeleted")) = True Then
                        s = removeSample(CStr(r.Item("barcode")))
                        If s <> "" Then
                            MsgBox("Could not remove sample " & r.Item("barcode") & " : " & s, MsgBoxStyle.Critical)
                        Else
                            r.Selected = True
                        End If
                    End If
                End If
            Next

            ' Rows are removed in this separate loop rather than inside the first, so the
            ' collection is not changed while it is being enumerated.
            For Each r As C1.Win.C1FlexGrid.Row In gridSamples.Rows.Selected

                gridSamples.Rows.Remove(r)

            Next
        End If

    End Sub

    ''' <summary>
    ''' The PO step runs only after saveDetail returns True and only for primary enterprise IDs 11
    ''' to 14. Any exception it raises is swallowed, so the dialog still returns OK.
    ''' </summary>
    Private Sub button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        If saveDetail() = True Then

            Try
                If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 Or _
                    g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 12 Or _
                    g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or _
                    g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Then

                    'create the SoilMateWeb PO
                    m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)

                End If
            Catch ex As Exception

            End Try

            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' A modeless form must be closed explicitly; a modal one closes once DialogResult is
            ' set.
            If Modal = False Then Me.Close()
        Else
            MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
        End If

    End Sub

    Private Sub button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Modal = False Then Me.Close()
    End Sub

    Private Sub text_Description_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        validateDescription()

    End Sub

    ''' <summary>
    ''' A row is locked only when its UserData is a LabTestPreloggedChild with AttachedLabResult
    ''' True. Rows with no UserData stay editable.
    ''' </summary>
    Private Sub gridSamples_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles gridSamples.BeforeEdit

        'if row is fro a child with lab results, dont let it change
        Dim _row As Row = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row)

        If _row.UserData IsNot Nothing Then
            If CType(_row.UserData, LabTest.LabTestPreloggedChild).AttachedLabResult = True Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub btnPrintSIFSOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSIFSOF.Click


    End Sub

    Private Sub gridSamples_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles gridSamples.AfterEdit
        Dim r As Row = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows.Item(e.Row)

        ' The edits cascade. Trading name (col 2) rebuilds the farm list in col 3, farm (col 3)
        ' rebuilds the paddock list in col 4, col 10 triggers barcode matching, and col 14
        ' re-derives lists from the product. StyleNew gives the cell its own style, so other rows
        ' keep their lists.
        Select Case e.Col
            Case 2
                gridSamples.GetCellRange(e.Row, 3).StyleNew.ComboList = getFarmsList(r.Item("tradingname"))

            Case 3
                gridSamples.GetCellRange(e.Row, 4).StyleNew.ComboList = getPaddocksList(CStr(r.Item("farm")), CStr(r.Item("tradingname")))

            Case 10
                showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))

            Case 14
                '   check against SampleTypeID

                r = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows.Item(e.Row)
                resetEvaluationFromSampleType(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), r)

        End Select

    End Sub

    Private Sub resetEvaluationFromSampleType(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal myRow As C1.Win.C1FlexGrid.Row)

        Dim productCode As String = ""

        ' CType to String does not accept an empty (DBNull) cell value, so the Product cell must
        ' hold a value before this runs.
        productCode = CType(myRow.Item("Product"), String)

        'check for a match
        Dim sampleType As Linq.TestType
        sampleType = (From ct In _smDB.TestTypes Where ct.Code = productCode Select ct).FirstOrDefault()

        ' With no TestType whose Code matches, m_sampleTypeID and the column lists are left
        ' unchanged.
        If sampleType Is Nothing Then
            Exit Sub
        Else
            m_sampleTypeID = sampleType.SampleTypeID
            setProducts(myGrid)

        End If

    End Sub

    Private Sub setProducts(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)

        ' Names are compared in lower case, so the match ignores case. Columns other than Product
        ' and Evaluation keep their lists. The surface flag passed to listEvaluations is True only
        ' when the grid's own name contains "surface".
        For Each myCol As Column In grid_AssociatedProfile.Cols
            Select Case myCol.Name.ToLower
                Case "Product".ToLower
                    myCol.ComboList = listAssociatedProducts("")
                Case "Evaluation".ToLower
                    If grid_AssociatedProfile.Name.ToLower.Contains("surface") Then
                        myCol.ComboList = listEvaluations("", True)
                    Else
                        myCol.ComboList = listEvaluations("", False)
                    End If

            End Select
            'else leave as is
        Next

    End Sub


End Class
