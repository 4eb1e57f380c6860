' Drives the purchase order item detail dialog: choosing the paddock, checking barcodes, showing
' GPS values and collecting evaluation parameters for the current order item held in m_POItem.
' Picking a paddock (from the tree, a new location or the paddock combo) goes through
' displayOrgSelection, which sets m_PaddockID; loadSurfaceBarcodes reads that field to fill the
' surface barcode list. On load the season year is set, GPS text is shown, the combos are prepared
' and the item is loaded, in that order. Barcodes are checked against the open order first and
' then the database each time the barcode box is left.
Imports SoilMate.Common
Imports SoilMate.Data
Imports C1.Win.C1List
Imports SoilMate.Util
Imports SoilMate.LinqDataUtil
Imports SoilMate.Linq

Partial Public Class frmPurchaseOrderDetail1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbering starts at 1, so Legume is 2 and Horticulture is 3.
    ''' </summary>
    Public Enum CROP_TYPE
        Grass = 1
        Legume
        Horticulture
    End Enum

    ''' <summary>
    ''' Values run from 1, so Cowpea is 3 and Lablab is 4.
    ''' </summary>
    Public Enum LEGUMES
        SoyBean = 1
        Peanut
        Cowpea
        Lablab
    End Enum

    ''' <summary>
    ''' CROP_RATOON is 2 and CROP_PLANT is 3, following the explicit 1.
    ''' </summary>
    Public Enum CROP_CLASS
        CROP_REPLANT = 1
        CROP_RATOON
        CROP_PLANT

    End Enum

    ''' <summary>
    ''' No start value is given, so Grain is 0 and Cotton is 1.
    ''' </summary>
    Private Enum Models
        Grain
        Cotton
    End Enum

    ''' <summary>
    ''' Pairs a stored value with display text; ToString returns the text, so a list control holding
    ''' these shows the text rather than the type name.
    ''' </summary>
    Public Class ValueAndText
        Dim _value As Object
        Dim _text As String
        Public Sub New(ByVal value As Object, ByVal text As String)
            _value = value
            _text = text
        End Sub
        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Me._text
        End Function
    End Class
    ''' <summary>
    ''' The combo is always cleared first, so with no paddock chosen it stays empty. Database
    ''' barcodes are added before those from the current order.
    ''' </summary>
    Private Sub loadSurfaceBarcodes()
        cboSurfaceBarcode.Items.Clear()
        If Me.m_PaddockID.HasValue Then

            '**********************************************
            ' load the barcodes that already exist in database
            ' then load from the current order
            '**********************************************
            Dim paddockSections = (From x In _smDB.PaddockSections _
                                     Where x.ManagementZone.PaddockID = Me.m_PaddockID Select x.PaddockSectionID).ToList

            ' Only top-level prelogged tests (no parent) are taken, restricted to the sections of
            ' the paddock's management zones and sorted by barcode.
            Dim barcodes = From x In _smDB.LabTestPreloggeds _
                            Where x.ParentLabTestPreloggedID Is Nothing _
                            And paddockSections.Contains(x.PaddockSectionID) _
                            Order By x.Barcode


            Dim barcodesLoad = (From x In barcodes _
                                Select New PreloggedIDBarcode(Of Integer, String)(x.LabTestPreloggedID, x.Barcode)).ToList

            For Each _cp In barcodesLoad
                ' The barcode is used as both value and text of each entry.
                cboSurfaceBarcode.Items.Add(New ComboBoxItem(_cp.Barcode, _cp.Barcode))
            Next
            addSurfaceBarcodesFromOrder(paddockSections)
        End If
    End Sub

    Private Sub cboPaddock_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The barcode list is reloaded only when the paddock combo holds a numeric value.
        If IsNumeric(cboPaddock.SelectedValue) Then
            loadSurfaceBarcodes()
        End If
    End Sub
#Region "Load Form"

#End Region

#Region "GPS"
    Private Sub displayGPS(Optional ByVal pPOItem As SoilMate.Data.PurchaseOrder.PurchaseOrderItem = Nothing)

        ' A null lab test is passed; the three coordinate-system fields are then shown as text.
        GPSHelper.GetGPSCoordinateSystem(CType(Nothing, Linq.LabTest), m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem)
        text_Datum.Text = m_GPSDatumItem.ToString
        text_Grid.Text = m_GPSGridItem.ToString
        text_Format.Text = m_GPSFormatItem.ToString
        '**************************************
        'Convert from the current system to decimal point 
        '**************************************

        Dim latitude As String = Nothing
        Dim longitude As String = Nothing
        Dim ZoneOnly As String = Nothing

        ' If the item is Nothing (the default) or conversion throws, the exception is swallowed
        ' and latitude and longitude stay Nothing, leaving both boxes empty.
        Try

            Call GPSHelper.getGPSValues(pPOItem.LatitudeGPS, pPOItem.LongitudeGPS,
                                       m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, latitude, longitude, ZoneOnly)

        Catch ex As Exception

        End Try

        text_LatitudeGPS.Text = latitude
        text_LongitudeGPS.Text = longitude
        ' Easting/northing needs a zone and grid, so the zone box and grid are enabled and datum
        ' disabled; any other format shows "N/A" for zone, enables datum and disables grid.
        Select Case m_GPSFormatItem.GPSFormat
            Case GPSHelper.GPSFormats.EastingNorthing
                lbl_LatitudeGPS.Text = "Northing"
                lbl_LongitudeGPS.Text = "Easting"
                text_EastingNorthingZone.Enabled = True
                text_EastingNorthingZone.Text = ZoneOnly
                text_Datum.Enabled = False
                text_Grid.Enabled = True
            Case Else
                lbl_LatitudeGPS.Text = "Latitude"
                lbl_LongitudeGPS.Text = "Longitude"
                text_EastingNorthingZone.Enabled = False
                text_EastingNorthingZone.Text = "N/A"
                text_Datum.Enabled = True
                text_Grid.Enabled = False

        End Select

    End Sub
#End Region

#Region "Save"
    Private Sub btnXSaveAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXSaveAddNew.Click
        If saveBarcode() Then
            txtBarcode.Text = ""
            txtBarcode.Focus()
            m_POItem = Nothing
            ' The sequence steps in tens from the counter, so after the third item the counter is
            ' 3 and the sequence is 30.
            m_itemCtr += 1
            m_POItem.Sequence = m_itemCtr * 10
        End If
    End Sub

    Private Sub btnXCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The open order is checked before the database, so a barcode in both gets the in-order
    ''' message. The current item's prelogged ID is passed to both checks. On either hit the box is
    ''' cleared and refocused so another barcode can be typed.
    ''' </summary>
    Private Sub checkBarcode()
        If m_PO.barcodeInCollection(Me.txtBarcode.Text, m_POItem.LabTestPreloggedID, Nothing) Then
            MsgBox("Barcode " & Me.txtBarcode.Text & " is already in the order.  To modify this barcode, double-click it from the grid on the left, or highlight then click 'Edit'?",
                   vbInformation)
            Me.txtBarcode.Text = ""
            Me.txtBarcode.Focus()
        ElseIf m_PO.barcodeInDB(Me.txtBarcode.Text, m_POItem.LabTestPreloggedID) Then
            MsgBox("Barcode " & Me.txtBarcode.Text & " exists from a different Purchase Order.  Please enter a different barcode.",
                   vbInformation, "Barcode")
            Me.txtBarcode.Text = ""
            Me.txtBarcode.Focus()
        End If
    End Sub

    Private Sub txtBarcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyDown
        ' Enter and Tab trigger the same check that runs when the box loses focus.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Tab + Keys.Shift Then
            checkBarcode()
        End If
    End Sub

#End Region

#Region "suburb"

    ''' <summary>
    ''' Walks from the section up through management zone, paddock, farm and organisation, and also
    ''' sets the season and growing year; an unknown section ID leaves every field unchanged.
    ''' </summary>
    Private Sub setOrgSelection(ByVal pPaddockSectionID As Integer)
        Dim paddockSection = (From x In _smDB.PaddockSections Where x.PaddockSectionID = pPaddockSectionID Select x).FirstOrDefault

        If paddockSection IsNot Nothing Then
            txtTradingName.Text = paddockSection.ManagementZone.Paddock.Farm.Organisation.OrganisationName
            txtFarm.Text = paddockSection.ManagementZone.Paddock.Farm.FarmName
            txtPaddock.Text = paddockSection.ManagementZone.Paddock.PaddockName
            m_PaddockID = paddockSection.ManagementZone.PaddockID
            cboSeason.SelectedValue = paddockSection.ManagementZone.SeasonYear.SeasonID
            txtSeasonYear.Text = paddockSection.ManagementZone.SeasonYear.GrowingYear
        End If

    End Sub

#End Region

    Private Sub btnXEvalParam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXEvalParam.Click

        ' A non-numeric selection means no evaluation is chosen and goes straight to the message.
        If IsNumeric(Me.cboEvaluation.SelectedValue) Then

            Dim evalParam = (From x In _smDB.Evaluations Where x.EvaluationID = cboEvaluation.SelectedValue Select x).FirstOrDefault

            Dim _evalModelID As Integer?
            ' Cotton is tested first, then grain, then sugar cane, so an evaluation linked to both
            ' cotton and grain uses cotton. If none match, the item's model is set to Nothing.
            If evalParam.EvaluationEvalModels.Any(Function(p) p.EvalModelID = EvalModelCotton) Then
                _evalModelID = EvalModelCotton
            ElseIf evalParam.EvaluationEvalModels.Any(Function(p) p.EvalModelID = EvalModelGrain) Then
                _evalModelID = EvalModelGrain
            ElseIf evalParam.EvaluationEvalModels.Any(Function(p) p.EvalModelID = EvalModelSugarCane) Then
                _evalModelID = EvalModelSugarCane
            End If
            m_POItem.EvalModel = _evalModelID
            If _evalModelID.HasValue Then
                Dim dr As DialogResult = Windows.Forms.DialogResult.None

                ' The parameter form works on this form's item; only the data block for the chosen
                ' model is copied back, and only when it returns OK or Yes.
                Dim frmDetail As New frmEvaluationParameter2(_evalModelID, cboEvaluation.SelectedValue, Nothing)
                frmDetail.POItem = Me.m_POItem
                ' The trading name is passed only when the combo holds a real value rather than
                ' DBNull.
                If cboTradingName.SelectedValue IsNot System.DBNull.Value Then
                    frmDetail.TradingNameID = cboTradingName.SelectedValue
                End If
                dr = frmDetail.ShowDialog()
                If dr = Windows.Forms.DialogResult.OK Or dr = Windows.Forms.DialogResult.Yes Then
                    '** 'Put the data entry sheets and evaluation parameters answers together
                    '**  then create the data sets in memory. 
                    '** when user clicks saved, method for savnig is called

                    Select Case _evalModelID
                        Case EvalModelCotton
                            Me.m_POItem.CottonData = frmDetail.POItem.CottonData
                        Case EvalModelGrain
                            Me.m_POItem.GrainData = frmDetail.POItem.GrainData
                        Case EvalModelSugarCane
                            Me.m_POItem.SugarcaneData = frmDetail.POItem.SugarcaneData
                    End Select

                End If
                ' The parameter form is disposed whether or not it was accepted.
                frmDetail.Dispose()
            Else
                MsgBox("No parameter available or no evaluation selected.", MsgBoxStyle.Information, "Evaluation Parameter")
            End If
        Else
            MsgBox("No parameter available or no evaluation selected.", MsgBoxStyle.Information, "Evaluation Parameter")
        End If
    End Sub

    Private Sub frmPurchaseOrderDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A month of 9 or later shows the following year, so month 10 of year N gives N+1; earlier
        ' months give N.
        txtSeasonYear.Text = If(Month(Now) >= 9, Year(Now) + 1, Year(Now))
        ' GPS text is set before the combos are prepared and the item is loaded.
        displayGPS(m_POItem)
        prepCombos()
        loadPOItem()
    End Sub

    Private Sub txtBarcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarcode.LostFocus
        checkBarcode()
    End Sub

    Private Sub c1cboPaddock_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1cboPaddock.SelectedValueChanged
        If c1cboPaddock.SelectedValue IsNot Nothing Then
            ' The value is converted to a nullable integer and shown only when it holds one.
            Dim _selectedValue As Integer? = c1cboPaddock.SelectedValue
            If _selectedValue.HasValue Then
                displayOrgSelection(_selectedValue)
            End If
        End If
    End Sub

    Private Sub btnXFindPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXFindPaddock.Click
        Dim _explorer As Data.Explorer = Nothing
        Dim _pkID As Long
        Dim dr As System.Windows.Forms.DialogResult
        Dim frmDetail As New frmTreeSelection
        ' The ID and explorer are kept only on OK; the paddock is shown only when both the result
        ' is OK and an explorer was returned.
        dr = frmDetail.ShowDialog()
        If dr = Windows.Forms.DialogResult.OK Then
            _explorer = frmDetail.SelectedExplorer
            _pkID = frmDetail.SelectedID
        End If
        frmDetail.Dispose()
        ' Lets queued window messages run after the dialog closes and before the paddock lookup.
        Application.DoEvents()
        If dr = Windows.Forms.DialogResult.OK And _explorer IsNot Nothing Then
            displayOrgSelection(_pkID)
        End If
    End Sub

    ''' <summary>
    ''' Unlike setOrgSelection this fills only organisation, farm and paddock and leaves the season
    ''' untouched; an unknown ID changes nothing, including m_PaddockID.
    ''' </summary>
    Private Sub displayOrgSelection(ByVal pPaddockID As Integer)
        Dim paddock = (From x In _smDB.Paddocks Where x.PaddockID = pPaddockID Select x).FirstOrDefault
        If paddock IsNot Nothing Then
            'paddock data
            txtTradingName.Text = paddock.Farm.Organisation.OrganisationName
            txtFarm.Text = paddock.Farm.FarmName
            txtPaddock.Text = paddock.PaddockName
            m_PaddockID = pPaddockID
        End If

    End Sub

    Private Sub btnXNewPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXNewPaddock.Click
        Dim _explorer As Data.Explorer = Nothing
        Dim _pkID As Long
        Dim dr As System.Windows.Forms.DialogResult

        ' The most specific known level is passed as the new location's parent: paddock, then
        ' farm, then organisation, or Nothing when none is set.
        Dim _parent As Data.Explorer = Nothing
        If m_paddock IsNot Nothing Then
            _parent = m_paddock
        ElseIf m_farm IsNot Nothing Then
            _parent = m_farm
        ElseIf m_organisation IsNot Nothing Then
            _parent = m_organisation
        End If


        Dim frmDetail As New frmDetailLocationAdd(_parent)
        dr = frmDetail.ShowDialog()
        If dr = Windows.Forms.DialogResult.OK Then
            _explorer = frmDetail.SelectedExplorer
            _pkID = frmDetail.SelectedID
        End If
        frmDetail.Dispose()
        Application.DoEvents()
        If dr = Windows.Forms.DialogResult.OK And _explorer IsNot Nothing Then
            displayOrgSelection(_pkID)
        End If
    End Sub

    Private Sub chkFav_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFav.CheckedChanged
        ' Only checking the box reloads the list for the current sample type; unchecking does
        ' nothing.
        If chkFav.Checked Then
            setETs(m_sampleTypeID)
        End If
    End Sub


    Private Sub c1cboPaddock_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1cboPaddock.TextChanged

    End Sub
End Class
