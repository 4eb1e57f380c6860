' Runs the purchase order form. On load it fills the laboratory list, registers the named grid
' styles used for sample-row icons, and then either loads an existing order by its number or
' titles a new one. Loading builds a Data.PurchaseOrder from the number, copies its number and lab
' onto the form, refreshes the item rows and summary, and switches the form into edit mode. m_PO,
' m_LabID, m_editMode and m_itemCtr are form-level state shared with the rest of the class.
' CheckPO lets a typed order number pull in a stored order, and validateBarcodes rejects items
' whose barcode is already prelogged.
Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    Private Sub frmPurchaseOrder_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'set edit mode
        If m_PurchaseOrderNo <> "" Then m_editMode = True
        resetForm()
        ' Fills the lab list from Ref_Lab rows where Active=1, keyed on LabID and showing LabName,
        ' with nothing preselected; a failed fill shows a message box but the load carries on.
        LoadCombo(cboLaboratory, "Ref_Lab", "Active=1", Nothing, "LabID", "LabName")
        ' On Windows a DrawMode.Normal list sizes its rows by its font and passes over the designer's
        ' ItemHeight (13); Mono keeps 13 and draws no text in a row lower than its font's line. The
        ' rows take the font's height and a 2-pixel margin here.
        cboLaboratory.ItemHeight = cboLaboratory.Font.Height + 2

        ' --------------------------------------------------------------------------
        ' create cell styles images
        ' --------------------------------------------------------------------------
        _cs = grid_Samples.Styles.Add("Gray")
        ' Each style is added by name to the grid's style collection and set up through the shared
        ' _cs field; other code picks a cell's icon or colour by these names. Images are centred
        ' in the cell.
        _cs.BackgroundImage = My.Resources.na_icon
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = grid_Samples.Styles.Add("Red")
        _cs.BackColor = Drawing.Color.Red

        _cs = grid_Samples.Styles.Add("options")
        _cs.BackgroundImage = My.Resources.gear_wheel
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = grid_Samples.Styles.Add("attached")
        _cs.BackgroundImage = My.Resources.result_attach
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = grid_Samples.Styles.Add("matched")
        _cs.BackgroundImage = My.Resources.Test_tubes
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = grid_Samples.Styles.Add("unmatched")
        _cs.BackgroundImage = My.Resources.information
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        ' NoImageBG has no background image, so applying it removes an icon from a cell.
        _cs = grid_Samples.Styles.Add("NoImageBG")
        _cs.BackgroundImage = Nothing

        Try
            ' Any exception while loading the order or selecting its lab is shown in a message
            ' box, and the rest of the setup below still runs.
            If m_PurchaseOrderNo <> "" Then
                'load order only if PONo specified from the callers
                loadOrder(m_PurchaseOrderNo)
                Me.Text = "PO " & m_PurchaseOrderNo
                'if loading an existing order only enabled change for lab
                cboLaboratory.Enabled = False
                ' Selecting the order's lab lets the disabled combo still show which lab the order
                ' belongs to.
                cboLaboratory.SelectedValue = m_PO.LabID


            Else
                Me.Text = "New PO"
                ' An order opened for a paddock starts its first row on that paddock.
                If m_PaddockID.HasValue Then displayOrgSelection(m_PaddockID, grid_Samples.Rows.Fixed)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        ' m_tip holds an HTML table listing the fields a sample row needs before its detail is
        ' saved; it is built on every load, whether new or existing.
        m_tip = "<Table>" & _
                "<tr><td><b><font color='maroon'>Some Required Data Missing</font></b></td></tr>"
        m_tip &= "<tr><td><b>Please ensure the following are supplied. Otherwise, changes to the order detail will not be saved.</b></td></tr>"
        m_tip &= "<tr><td><ul><li>Barcode</li><li>Sample Date</li><li>Paddock</li><li>Product</li>" & _
            "<li><i>Parent barcode*</i></li></ul></td></tr>"
        m_tip &= "<tr><td><font size='xx-small'><i>*Required for deep soil samples.</i></font></td></tr>"
        m_tip &= "</table>"

        ' The custom visual style is needed for the white background, maroon border and text, and
        ' small Verdana font set here to take effect.
        c1LblMsg.VisualStyle = C1.Win.C1Input.VisualStyle.Custom
        c1LblMsg.BackColor = Drawing.Color.White
        c1LblMsg.BorderColor = Drawing.Color.Maroon
        c1LblMsg.BorderStyle = BorderStyle.FixedSingle
        c1LblMsg.ForeColor = Drawing.Color.Maroon
        c1LblMsg.Font = New Drawing.Font("Verdana", 7)

        ' With ComboList cleared, the Barcode and Sample Date columns are plain editable cells
        ' with no drop-down list.
        grid_Samples.Cols(GridColIndex.Barcode).ComboList = Nothing
        grid_Samples.Cols(GridColIndex.SampleDate).ComboList = Nothing

        enableAddEdit()
    End Sub

    Private Sub enableAddEdit()

    End Sub

    Private Sub frmPurchaseOrder_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The form's settings are saved first, then the data utility reference is dropped.
        SaveFormSettings(Me, "")
        m_dataUtil = Nothing
    End Sub

    Private Sub button_Cancel_Click(sender As Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' On a modal form, setting DialogResult closes it, so Close is called only when the form
        ' is modeless.
        If Me.Modal = False Then Me.Close()
    End Sub

#Region "Order : Pre-logging"
    Private Sub cboLaboratory_SelectedIndexChanged(sender As Object, e As System.EventArgs)
        ' sender is late-bound, so SelectedValue is read at run time; a non-numeric value leaves
        ' m_LabID unchanged.
        If IsNumeric(sender.selectedvalue.ToString) Then
            m_LabID = sender.selectedValue
        End If
    End Sub

    Private Sub btnPrintSIFSOF_Click(sender As Object, e As System.EventArgs)
        ' Nothing is printed unless saveDetail reports success.
        If saveDetail() Then
            Dim id As Int32? = Nothing
            ' The ID is read after the save so the report and the detail form refer to the saved
            ' record.
            id = m_labTestPreloggedUtil.LabTestPrelogged.ID
            ' generate the report

            SoilMate.LabTest.LabTestPreloggedUtil.PrintSIFSOF(id, True)
            Me.Close()

            'show frmDetailLabTestPrelogged
            m_labTestPreloggedUtil = New SoilMate.LabTest.LabTestPreloggedUtil
            ' A fresh util reloads that record in edit mode by its ID; if loading fails the
            ' handler returns without showing the detail form.
            If m_labTestPreloggedUtil.LoadLabTestPrelogged(SoilMate.Data.EditModes.Edit, id, Nothing, True, False) = False Then
                Exit Sub
            Else
                Dim detailForm As New frmDetailLabTestPrelogged2(m_labTestPreloggedUtil)
                detailForm.Show()
                detailForm.SendToBack()
            End If

        End If

    End Sub
#End Region



    Private Sub CheckPO()
        ' A blank order number only re-enables the lab choice; no lookup is made.
        If Data.DataUtil.isBlank(txtPurchaseOrderNo.Text) Then
            cboLaboratory.Enabled = True
            Exit Sub
        End If

        Try

            ' Takes the first prelogged record with this order number that has a lab set; records
            ' without a LabID do not count as an existing order.
            Dim LabTestPrelogged = (From x As SoilMate.Linq.LabTestPrelogged In _smDB.LabTestPreloggeds _
                                   Where x.PurchaseOrderNo = txtPurchaseOrderNo.Text AndAlso x.LabID.HasValue).FirstOrDefault
            ' m_editMode = 0 compares the Boolean with zero, so the prompt appears only when the
            ' form is not already in edit mode.
            If Not LabTestPrelogged Is Nothing And m_editMode = 0 Then
                cboLaboratory.Enabled = True
                If MsgBox("Order # " & txtPurchaseOrderNo.Text & " exists in the system.  To load the order, " & _
                             "click OK.  Otherwise click CANCEL to enter a different order number. " & vbCrLf & _
                             "Would you like to load the existing order?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Order number") = MsgBoxResult.Ok Then
                    'Load order  
                    loadOrder(txtPurchaseOrderNo.Text)
                    ' The lab comes from the matched record and is then locked, as for an order
                    ' passed in by the caller.
                    cboLaboratory.SelectedValue = LabTestPrelogged.LabID
                    cboLaboratory.Enabled = False

                Else
                    ' Declining clears the number and returns focus to the box so a different
                    ' number can be typed.
                    txtPurchaseOrderNo.Text = ""

                    txtPurchaseOrderNo.Focus()
                End If
            End If
            ' On every non-blank path, including after a decline, the text goes through
            ' m_PO.fixOrderNo, so m_PO must already hold an object here.
            txtPurchaseOrderNo.Text = m_PO.fixOrderNo(txtPurchaseOrderNo.Text)
        Catch ex As Exception
            MsgBox("Error loading Purchase order : " & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Purchase Order")
        End Try
    End Sub

    Private Sub loadOrder(ByVal pPONo As String)

        ' The constructor reports failure through ErrorMessage; on error the message is shown and
        ' the form is left as it was, apart from m_PO now holding the failed order.
        m_PO = New Data.PurchaseOrder(pPONo)
        If m_PO.ErrorMessage <> "" Then
            MsgBox("An error occurred trying to load PO '" & pPONo & "' : " & m_PO.ErrorMessage, _
                MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Purchase Order")
            Return
        End If
        ' m_itemCtr starts at the number of loaded items.
        m_itemCtr = m_PO.POItemCollection.Count

        displayPO()
        displaySummary()

        ' Edit mode is set only after the order is displayed, and the number box is locked so the
        ' loaded order's number cannot be changed.
        m_editMode = True

        txtPurchaseOrderNo.Enabled = False
        If m_PO.POItemCollection.Count > 0 Then
            ' The current item starts as the one whose barcode sits in grid row 1; the count check
            ' means at least one item exists before the row is read.
            m_POItem = m_PO.findItem(grid_Samples.Rows(1).Item("barcode"))
        End If

    End Sub


    Private Sub displayPO()

        txtPurchaseOrderNo.Text = m_PO.PONo
        cboLaboratory.SelectedValue = m_PO.LabID
        ' m_LabID is copied directly instead of relying on the combo's change handler to set it.
        m_LabID = m_PO.LabID

        refreshItems()

    End Sub


    ''' <summary>
    ''' Looks up the TestType row by TestTypeID and returns its second column as text; a missing ID,
    ''' a null table or no rows all give an empty string.
    ''' </summary>
    Private Function getProductCode(ByVal ProductID As System.Nullable(Of Int32)) As String
        Dim out As String = ""
        If ProductID.HasValue Then
            Dim dt As DataTable = m_dataUtil.getData("TestType", "TestTypeID", ProductID.Value)
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then out = dt.Rows(0).Item(1).ToString
            End If
        End If
        Return out
    End Function

    ''' <summary>
    ''' Each LoadCombo overload passes its arguments to a matching populateCombo overload and, if
    ''' that returns False, shows lastError with the combo and table names; none of them throws or
    ''' stops the caller.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", SoilMate.Data.SortSequences.Ascending, SelectedID, False, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub LoadCombo(Combo As ComboBox, Table As String, SelectedID As Object, ColID As String, ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub LoadCombo(Combo As ComboBox, Table As String, SelectedID As Object, whereColumn As String, whereID As Long, ColID As String, ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Places a read-only text box with the combo's size, position and tab order in the combo's
    ''' parent and hides the combo, so the value is shown but cannot be changed.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox
        Dim out As New TextBox
        out.Size = combo.Size
        out.Location = combo.Location
        out.ReadOnly = True
        out.Text = value
        out.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(out)
        combo.Visible = False
        Return out
    End Function


#Region "Private property"

    ''' <summary>
    ''' Checks each order item's barcode against the prelogged records, skipping blank barcodes.
    ''' Each clash adds a line to one message; n is empty before the first clash so no leading line
    ''' break appears, e.g. two clashes give two lines joined by one CrLf.
    ''' </summary>
    Private Function validateBarcodes(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim out As Boolean
        Dim s As String = Nothing
        Dim n As String = Nothing
        For Each item As Data.PurchaseOrder.PurchaseOrderItem In m_PO.POItemCollection
            With item
                Dim barcode As String = .BarCode
                If Data.DataUtil.isBlank(barcode) Then

                Else
                    Dim LabTestPrelogged = (From x As SoilMate.Linq.LabTestPrelogged In _smDB.LabTestPreloggeds _
                                             Where x.Barcode = barcode).FirstOrDefault
                    If Not LabTestPrelogged Is Nothing Then
                        s &= n & "Barcode '" & barcode & "' already exists."
                        n = vbCrLf
                    End If
                End If
            End With
        Next
        ' s stays Nothing only when no clash was found; otherwise the message goes on the grid's
        ' error provider and False is returned, and a clean pass clears it and returns True.
        If Not s Is Nothing Then
            error_Detail.SetError(grid_Samples, s)
            out = False
        Else
            error_Detail.SetError(grid_Samples, "")
            out = True
        End If
        Return out
    End Function

#End Region



End Class
