' Checks the purchase order number and laboratory on the form before the order is saved, and shows
' each failure beside the offending control through the error provider. saveDetail runs
' validatePurchaseOrder first. Only when every check passes does it copy the number and laboratory
' into m_PO and call SaveOrder. Failures leave a message in m_lastError. Pressing Enter or Tab in
' the number box calls CheckPO, and displaySummary rebuilds a per-product count label from m_PO's
' items.
Imports SoilMate.Data
Imports System.Data.SqlClient

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region "Validate"

    Private Function validatePurchaseOrder() As Boolean

        ' An accepted number is rewritten with invalid characters stripped, so the length check
        ' below measures the cleaned text.
        If DataUtil.validateString(Me.txtPurchaseOrderNo.Text, False) = False Then
            Me.txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number must be entered." & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            Me.txtPurchaseOrderNo.Text = DataUtil.stripInvalidCharacters(Me.txtPurchaseOrderNo.Text)

        End If

        If Me.txtPurchaseOrderNo.Text.Length > 20 Then
            Me.txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number must be 20 or less characters only." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        ' Check that the PO number is Unique
        Dim labTest = New SoilMate.Data.LabTestPrelogged(SoilMate.Data.LabTestPrelogged.ListModes.Prelogged)
        ' The laboratory must be chosen first because isPONumberValid needs the selected
        ' laboratory value.
        If cboLaboratory.SelectedValue Is DBNull.Value Then
            m_lastError = "Laboratory must be selected."
            error_Detail.SetError(Me.cboLaboratory, "Please select a laboratory." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If
        ' When isPONumberValid returns False for this number and laboratory, the number box is
        ' selected and marked.
        If labTest.isPONumberValid(Me.txtPurchaseOrderNo.Text, Me.cboLaboratory.SelectedValue) = False Then
            Me.txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(Me.txtPurchaseOrderNo, "An order with this PO exists for another lab, please check." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        ' Both markers are cleared only when every check passes, so an early return leaves any
        ' marker set by an earlier run in place.
        error_Detail.SetError(Me.cboLaboratory, "")
        error_Detail.SetError(Me.txtPurchaseOrderNo, "")

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Validates the order number and laboratory, then saves the order's items under them.
    ''' Returns False with m_lastError set when validation or the save fails.
    ''' </summary>
    Private Function saveDetail() As Boolean
        ' A generic message replaces m_lastError here; the specific reason is shown on the error
        ' provider.
        If validatePurchaseOrder() = False Then
            m_lastError = "Validation errors"
            Return False
        End If

        ' Exceptions from assigning the fields or from SaveOrder are reported through m_lastError
        ' instead of propagating.
        Try
            m_PO.PONo = Me.txtPurchaseOrderNo.Text
            m_PO.LabID = Me.cboLaboratory.SelectedValue
            m_PO.SaveOrder()
        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try

        Return True
    End Function


    Private Sub closeOrder()
        If MsgBox("Proceed to close the Order form?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Order") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnCloseForm_Click(sender As System.Object, e As System.EventArgs)
        Me.closeOrder()
    End Sub


    Private Sub tab_Main_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub txtPurchaseOrderNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPurchaseOrderNo.KeyDown
        ' Enter and Tab both run the check.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            Me.CheckPO()
        End If
    End Sub

    Private Sub displaySummary()
        ' Display poItems list in summary format - Group by Product code
        Dim poItems = (From b In m_PO.POItemCollection
        Group By b.ProductCode Into g = Group
        Select ProductCode, ProductCount = g.Count()).ToList()

        ' The label is cleared first so that repeated calls do not append to the old summary.
        Me.lblSummary.Text = ""
        For Each x In poItems
            Me.lblSummary.Text &= x.ProductCount & " x " & x.ProductCode & vbCrLf
        Next

    End Sub


End Class
