' Declares crop and legume enumerations and a value-and-text pair, and wires the form's buttons
' and PO box to its save, print, close and PO-check routines. Clicking column 1 of the sample grid
' loads the row's farm, picks the prelogged child whose barcode matches the row, copies the row's
' cells into a sample detail dialog and saves that row on OK. Printing saves the detail first,
' prints by record ID, then replaces m_labTestPreloggedUtil with a freshly loaded copy of that
' record.
Imports SoilMate.Linq

Partial Class frmDetailLabTestPrelogged3
  Inherits System.Windows.Forms.Form

  Public Enum Models
    Grain = 0
    Cotton = 1
  End Enum

  Public Enum CROP_TYPE
    ''' <summary>
    ''' Members after the explicit 1 count on, so Legume is 2 and Horticulture 3; LEGUMES and
    ''' CROP_CLASS follow the same pattern.
    ''' </summary>
    Grass = 1
    Legume
    Horticulture
  End Enum

  Public Enum LEGUMES
    SoyBean = 1
    Peanut
    Cowpea
    Lablab
  End Enum

  Public Enum CROP_CLASS
    CROP_REPLANT = 1
    CROP_RATOON
    CROP_PLANT
  End Enum

  ''' <summary>
  ''' Pairs any value with display text; ToString returns only the text, so a list control that
  ''' shows items through ToString displays Text while Value carries the key.
  ''' </summary>
  Public Class ValueAndText
    Public Sub New(ByVal value As Object, ByVal text As String)
      _value = value
      _text = text
    End Sub

    Private _value As Object
    Public Property Value() As Object
      Get
        Return _value
      End Get
      Set(ByVal value As Object)
        _value = value
      End Set
    End Property

    Private _text As String
    Public Property Text() As String
      Get
        Return _text
      End Get
      Set(ByVal value As String)
        _text = value
      End Set
    End Property

    Public Overrides Function ToString() As String
      Return _text
    End Function
  End Class

  Private Sub grdSamples_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSamples.CellButtonClick
    If e.Col = 1 Then
      ' The farm object is created once and reused, and loadDetail reloads it in edit mode for the
      ' farm named in the clicked row.
      If m_farm Is Nothing Then m_farm = New Data.Farm
      Call m_farm.loadDetail(Data.EditModes.Edit, getFarmID(CStr(grdSamples.Rows(e.Row).Item("farm"))))

      Dim detailSampleDlg As frmDetailSample

      ' If no child's barcode matches, m_labTestPreloggedUtil keeps the record it already held,
      ' and that record is what the dialog edits.
      For Each x In m_labTestPreloggedChild
        If x.LabTestPrelogged.Barcode = grdSamples.Rows(e.Row).Item("barcode") Then
          m_labTestPreloggedUtil = x
          Exit For
        End If
      Next
      Dim status As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.None

      m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID = getProductID(CStr(grdSamples.Rows(e.Row).Item("product")))

      detailSampleDlg = New frmDetailSample(m_labTestPreloggedUtil, False, False, m_farm, cboLaboratory.SelectedValue)
      With detailSampleDlg
        .Barcode = grdSamples.Rows(e.Row).Item("barcode")
        .PaddockName = grdSamples.Rows(e.Row).Item("paddock")
        .TestTypeID = getProductID(CStr(grdSamples.Rows(e.Row).Item("product")))
        .EvaluationID = getEvalIDFromRow(CStr(grdSamples.Rows(e.Row).Item("evaluation")))
        .SampleDepthFrom = CInt(grdSamples.Rows(e.Row).Item("depthFrom"))
        .SampleDepthTo = CInt(grdSamples.Rows(e.Row).Item("depthTo"))
        ' A boxed Double unboxes into Double?, and a cell holding Nothing gives Nothing.
        .LatitudeGPS = DirectCast(grdSamples.Rows(e.Row).Item("latitude"), Double?)
        .LongitudeGPS = DirectCast(grdSamples.Rows(e.Row).Item("longitude"), Double?)
        .SamplingDate = CDate(grdSamples.Rows(e.Row).Item("sampleDate"))
        .GrowingSeason = grdSamples.Rows(e.Row).Item("growingSeason")
        .GrowingYear = grdSamples.Rows(e.Row).Item("growingYear")
        .text_Organisation.Text = grdSamples.Rows(e.Row).Item("tradingName")
        .text_Farm.Text = grdSamples.Rows(e.Row).Item("farm")
      End With

      status = detailSampleDlg.ShowDialog
      If status = Windows.Forms.DialogResult.OK Then
        Call SaveSample(detailSampleDlg, False, e.Row)
      End If
      ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
      detailSampleDlg.Dispose()

    End If
  End Sub

  Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click

    If Not saveDetail() Then
      Return
    Else

      Dim ID As Integer? = New Integer?
      ID = m_labTestPreloggedUtil.LabTestPrelogged.ID

      ' With no ID or an ID of 0, the highest LabTestPreloggedID in the table is used as the
      ' record to print.
      If Not ID.HasValue OrElse ID = 0 Then
        ID = (From x In _smDB.LabTestPreloggeds Order By x.LabTestPreloggedID Descending Select x.LabTestPreloggedID).First
      End If
      LabTest.LabTestPreloggedUtil.PrintSIFSOF(ID, True)

      m_labTestPreloggedUtil = New LabTest.LabTestPreloggedUtil
      ' If the reload fails, the handler exits.
      If Not m_labTestPreloggedUtil.LoadLabTestPrelogged(Data.EditModes.Edit, ID, Nothing, True, False) Then
        Exit Sub
      End If

    End If
  End Sub

  Private Sub ebgButtonSaveChanges1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ebgButtonSaveChanges1.Click
    ' Save Changes passes True and Save Draft passes False to the same saveOrder routine.
    Call saveOrder(True)
  End Sub

  Private Sub ebgButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ebgButtonClose.Click
    Call closeOrder()
  End Sub

  Private Sub txtPurchaseOrderNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderNo.TextChanged
    Call CheckPO()
  End Sub

  Private Sub ebgButtonSaveDraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ebgButtonSaveDraft.Click
    Call saveOrder(False)
  End Sub

End Class
