' Handles the control events of the purchase order detail form. Combo selections turn dependent
' inputs on or off, text entries work out derived figures, and the district combo looks up a yield
' potential through a LINQ data context. Saving runs btnXSaveBarcode_Click, then saveBarcode, then
' savePOItem, which copies the form fields into the shared m_POItem, resolves its paddock section
' through m_PO and then calls saveItemModel. An exception anywhere in that chain is shown in a
' message box and the form stays open, while a successful save closes the form with an OK result.
Imports SoilMate.Linq
Imports WADataBll
Imports SoilMate.Linq.SoilMate_LinqDataContext
Imports SoilMate.Viewing

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

#Region "Member Variables"


#End Region

#Region "Events"

    Private Sub Combo_Irrigation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Irrigation.SelectedIndexChanged
        ' SelectedItem(0) reads the first field of the selected item; only the value 1 turns the
        ' irrigation inputs on, and any other value turns them off.
        If Combo_Irrigation.SelectedItem(0) = 1 Then
            enableIrrigation(True)
        Else
            enableIrrigation(False)
        End If
    End Sub

    Private Sub combo_millbyproduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_millbyproduct.SelectedIndexChanged
        ' check for nothing or empty
        If combo_millbyproduct.SelectedItem(0) <> 0 Then
            Me.Combo_MillByProductRate.Enabled = True
            Me.lblAppRate.ForeColor = Color.Black
        Else
            ' The rate is reset to 0 before the combo is disabled, so a rate chosen earlier does
            ' not stay selected while no by-product is picked.
            Me.Combo_MillByProductRate.SelectedValue = 0
            Me.Combo_MillByProductRate.Enabled = False
            Me.lblAppRate.ForeColor = Color.LightGray
        End If
    End Sub

    Private Sub Text_NConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNumeric(Text_NConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            ' The two strings are multiplied after implicit numeric conversion, so a concentration
            ' of 2.5 and a volume of 40 display 100; when either box is not numeric, the old
            ' estimate is left as it was.
            text_NEstimate.Text = (Text_NConcentration.Text * text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub Text_SConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNumeric(Text_SConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_SEstimate.Text = (Text_SConcentration.Text * text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub Text_KConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNumeric(Text_KConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_KEstimate.Text = (Text_KConcentration.Text * text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub text_ABY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ABY As Double = 0
        Dim LimitBY As Double = 0
        Dim ADYP As Double = 0

        If text_ABY.Text <> "" And IsNumeric(text_ABY.Text) Then
            ABY = CDbl(text_ABY.Text)
            ' ADYP is 120% of ABY, so an ABY of 50 gives an ADYP of 60.
            ADYP = ABY * 1.2
            ' The limit rises by 1.4 per unit up to an ADYP of 100 (limit 140) and by 1 per unit
            ' after that, so both branches meet at 140; an ADYP of 120 gives 160.
            If ADYP <= 100 Then
                LimitBY = ADYP * 1.4
            Else
                LimitBY = 140 + (ADYP - 100)
            End If
            Text_ADYP.Text = ADYP
        End If
    End Sub


    Private Sub combo_District_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_District.SelectedIndexChanged
        'find the selected district
        Dim districtID As Integer
        Dim db As New SoilMate_LinqDataContext(g_connectionString)
        districtID = 0    'clear
        ' The district ID comes from the first field of the selected combo item.
        districtID = CInt(combo_District.SelectedItem(0))
        Dim vDistrict = (From x In db.Ref_SugarDistricts Where x.SugarDistrictID = districtID Select x).FirstOrDefault

        ' When no district matches the ID, DYP is blanked instead of keeping the previous
        ' district's value.
        If vDistrict IsNot Nothing Then
            text_DYP.Text = vDistrict.YieldPotential
        Else
            text_DYP.Text = ""
        End If

    End Sub

    Private Sub button_SelectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub button_DeselectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Overloads Function JoinString(ByVal lstInt As List(Of Integer)) As String
        Dim lstStr As List(Of String)

        ' Converts each integer to text and joins them with commas, so [3, 7, 12] gives "3,7,12"
        ' and an empty list gives an empty string.
        lstStr = lstInt.ConvertAll(Of String)(Function(i As Integer) i.ToString())
        JoinString = String.Join(",", lstStr.ToArray())
        Return JoinString
    End Function
    '---------------------------------------------------
    ' Get the evaluation of the Production Zone.
    '---------------------------------------------------
    Private Function getEvaluation(ByVal EvaluationID As Integer?) As String
        Dim strEvalution As String = ""
        Dim dt As DataTable

        If EvaluationID.HasValue Then
            dt = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID.Value)
            If dt IsNot Nothing Then
                ' Builds the text as the third column followed by the first column in brackets; it
                ' stays empty when no ID is given or no table is returned.
                strEvalution = dt.Rows(0).Item(2).ToString & " [" & dt.Rows(0).Item(0).ToString & "]"
            End If
        End If

        Return strEvalution
    End Function

    '--------------------------------------------------------
    ' close the order
    '--------------------------------------------------------
    Private Sub closeOrder()
        ' confirm and close the screen
        If MsgBox("Proceed to close this screen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            ' The screen closes only when the user answers Yes.
            Me.Close()
        End If
    End Sub


    Private Sub btnCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        closeOrder()
    End Sub


    Private Sub alertLabel(ByVal pLabel As Windows.Forms.Label, ByVal pMissing As Boolean)
        If pMissing Then
            pLabel.ForeColor = Color.Red
        Else
            pLabel.ForeColor = Color.Black
        End If
    End Sub

    '---------------------------------------------------
    ' save the bar code
    '---------------------------------------------------
    Private Function saveBarcode() As Boolean
        Dim result As Boolean = False

        ' Any exception from savePOItem, including one thrown by saveItemModel or by a non-numeric
        ' season year, is reported here, and the method returns False so the caller leaves the
        ' form open.
        Try
            savePOItem()
            result = True

        Catch ex As Exception
            MsgBox("Could not add save barcode : " & ex.Message, MsgBoxStyle.Critical, "Order")
            result = False
        End Try

        Return result
    End Function

    Private Sub btnXSaveBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXSaveBarcode.Click
        If saveBarcode() Then
            ' An OK result tells the code that opened this dialog that the item was saved.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub savePOItem()
        With m_POItem
            ' Non-numeric bulk density, latitude or longitude is stored as Nothing rather than
            ' raising an error.
            If IsNumeric(Me.txtBulkDensity.Text) Then
                .BulkDensity = CDec(Me.txtBulkDensity.Text)
            Else
                .BulkDensity = Nothing
            End If

            .CropInfo = Me.txtCropInfo.Text

            Try
                ' A blank description defaults to the barcode on both the item and the text box,
                ' so the screen matches what is saved; any exception here is ignored so that the
                ' remaining fields are still copied.
                If Me.txtDescription.Text = "" Then ''just make the bar code
                    .Description = .BarCode
                    Me.txtDescription.Text = .BarCode
                Else
                    .Description = Me.txtDescription.Text
                End If
            Catch ex As Exception

            End Try

            If IsNumeric(text_LatitudeGPS.Text) Then
                .LatitudeGPS = CDbl(text_LatitudeGPS.Text)
            Else
                .LatitudeGPS = Nothing
            End If

            If IsNumeric(text_LongitudeGPS.Text) Then
                .LongitudeGPS = CDbl(text_LongitudeGPS.Text)
            Else
                .LongitudeGPS = Nothing
            End If

            .SeasonID = Me.cboSeason.SelectedValue

            ' get the paddock section from the linq object
            m_PaddockID = (From x In _smDB.PaddockSections _
                  Where x.PaddockSectionID = m_POItem.PaddockSectionID _
                  Select x.ManagementZone.PaddockID).FirstOrDefault

            ' The paddock is looked up from the item's current PaddockSectionID before this line
            ' replaces it with the section for that paddock in the chosen season and year, so this
            ' order must be kept.
            .PaddockSectionID = m_PO.getPaddockSection(m_PaddockID, _
                                                       m_PO.getSeasonYearID(.SeasonID, CInt(txtSeasonYear.Text)), _
                                                       m_POItem.Paddock)

            ' Persists the item only after every field above has been set.
            Me.saveItemModel()
        End With
    End Sub

    Private Function entriesValidated(ByVal EvalModelID As Integer) As Boolean
        ' Returns True for any model ID.
        Return True

    End Function

#End Region

End Class
