' Keeps the target-yield, grain-quality and cotton inputs of the form consistent as the user
' types, mostly through chains of TextChanged handlers that write into other boxes and so fire
' further handlers. A percentage variance and a target yield are turned into low and high bounds
' by the four-argument resetTargetVariance, shared by the grain, cotton and txtYVWA box sets.
' Grain yield bounds are mirrored into the txtTargetYield boxes, and grain oil values derive the
' matching protein values. Other handlers load the cotton combos from saved settings, show example
' towns for a climate region, fill a price for the chosen crop and remove rows from the GPS grid.
Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

    Private Sub showRegionClimateExamples()

        With Me
            'only reset if it's a valid region value
            If .combo_RegionClimate.SelectedValue Is Nothing OrElse .combo_RegionClimate.SelectedValue.GetType().Name.ToLower() = "datarowview" Then Exit Sub

            If Not .combo_RegionClimate.SelectedValue Is DBNull.Value Then
                ' SelectedValue is an Object, so this relies on late-bound conversion to an
                ' Integer.
                Dim climateID As Nullable(Of Integer) = .combo_RegionClimate.SelectedValue
                Dim strTown As String = ""
                If climateID.HasValue Then
                    With climateID
                        If .Value = 1 Then
                            strTown = "Breeza"
                        ElseIf .Value = 2 Then
                            strTown = "Boggabri, Lockyer, Pittsworth"
                        ElseIf .Value = 3 Then
                            strTown = "Hillston, Macquarie"
                        ElseIf .Value = 4 Then
                            strTown = "Dalby, Kingaroy, Namoi, Theodore"
                        ElseIf .Value = 5 Then
                            strTown = "Colly,Gwydir, MacIntyre, Mungindi"
                        ElseIf .Value = 6 Then
                            strTown = "Dirran, Walgett, St George"
                        ElseIf .Value = 7 Then
                            strTown = "Bourke, Emerald"
                        Else
                        End If
                    End With
                    .lblRegions.Text = strTown
                End If
            Else
                ' A DBNull selection clears the label instead of leaving the previous region's
                ' towns.
                .lblRegions.Text = ""
            End If
        End With

    End Sub


    Private Sub loadCottonCombos()
        With Me
            Try
                ' Each combo pre-selects the value last saved under this form's name and its own
                ' key; an empty default is used when nothing has been saved.
                LoadCombo(.combo_RegionClimate, "Ref_Climate", GetSetting(ApplicationTitle, Me.Name, "Cotton_RegionClimate", ""), "ClimateID")
            Catch ex As Exception
                ' If loading with the saved value throws, the combo is loaded again with Nothing
                ' in place of that value. Each combo has its own Try, so one failure does not stop
                ' the others from loading.
                LoadCombo(.combo_RegionClimate, "Ref_Climate", Nothing, "ClimateID")
            End Try
            Try
                LoadCombo(.combo_ProductionType, "Ref_Cotton_ProductionType", GetSetting(ApplicationTitle, Me.Name, "Cotton_ProductionType", ""))
            Catch ex As Exception
                LoadCombo(.combo_ProductionType, "Ref_Cotton_ProductionType", Nothing)
            End Try
            Try
                ' The previous-crop list is loaded through LoadComboPlus with the saved
                ' production-type setting and the Cotton_ProductionTypeID column name as extra
                ' arguments.
                LoadComboPlus(.combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", GetSetting(ApplicationTitle, Me.Name, "Cotton_PreviousCropFactor", ""), "Cotton_ProductionTypeID", GetSetting(ApplicationTitle, Me.Name, "Cotton_ProductionType", ""), "Cotton_PreviousCrop_FactorID", "Description")
            Catch ex As Exception
                ' On failure the production-type argument is the fixed value 1 instead of the
                ' saved setting.
                LoadComboPlus(.combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", Nothing, "Cotton_ProductionTypeID", 1, "Cotton_PreviousCrop_FactorID", "Description")
            End Try
            Try
                LoadCombo(.combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", GetSetting(ApplicationTitle, Me.Name, "Cotton_SoilStructureFactor", ""))
            Catch ex As Exception
                LoadCombo(.combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", Nothing)
            End Try
            Try
                LoadCombo(.combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", GetSetting(ApplicationTitle, Me.Name, "Cotton_SoilTypeFactor", ""))
            Catch ex As Exception
                LoadCombo(.combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", Nothing)
            End Try
        End With

    End Sub

    Private Sub text_YieldVariance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_YieldVariance.TextChanged
        resetTargetVariance(Me.text_GrainTargetYieldLow, Me.text_GrainTargetYield, Me.text_GrainTargetYieldHigh, Me.text_YieldVariance)
    End Sub
    ''' <summary>
    ''' Does the same calculation as the four-argument overload, but on the grain boxes only, and
    ''' clears a bad variance without the target-yield warning.
    ''' </summary>
    Private Sub resetTargetVariance()
        If IsNumeric(Me.text_YieldVariance.Text) Then
            Dim dblVariance As Double = 0.0
            dblVariance = Math.Round(CDbl(Me.text_YieldVariance.Text) / 100, 2)
            If IsNumeric(Me.text_GrainTargetYield.Text) Then
                Me.text_GrainTargetYieldLow.Text = CDbl(Me.text_GrainTargetYield.Text) - (CDbl(Me.text_GrainTargetYield.Text) * dblVariance)
                Me.text_GrainTargetYieldHigh.Text = CDbl(Me.text_GrainTargetYield.Text) + (CDbl(Me.text_GrainTargetYield.Text) * dblVariance)
            End If
        Else
            If Not Me.text_YieldVariance.Text = "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
            End If
            Me.text_YieldVariance.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' The percentage in pVarPct is turned into a fraction and rounded to two places, and the
    ''' bounds are set to yield ∓ yield × fraction. For example, yield 2.4 and variance 15 give
    ''' 0.15, so low is 2.04 and high is 2.76; a variance of 12.34 is rounded to 0.12. The results
    ''' are Doubles converted to text.
    ''' </summary>
    Private Sub resetTargetVariance(ByVal pLowYield As TextBox, ByVal pYield As TextBox, ByVal pHighYield As TextBox, ByVal pVarPct As TextBox)
        If IsNumeric(pVarPct.Text) Then
            Dim dblVariance As Double = 0.0
            dblVariance = Math.Round(CDbl(pVarPct.Text) / 100, 2)
            If IsNumeric(pYield.Text) Then
                pLowYield.Text = CDbl(pYield.Text) - (CDbl(pYield.Text) * dblVariance)
                pHighYield.Text = CDbl(pYield.Text) + (CDbl(pYield.Text) * dblVariance)
            Else
                ' An empty yield is accepted silently and leaves the low and high boxes unchanged.
                ' A non-numeric yield warns and selects the text but does not clear it.
                If Not pYield.Text = "" Then
                    MsgBox("Please enter a valid target yield.", MsgBoxStyle.Exclamation, "Yield Variance")
                    pYield.SelectAll()
                End If
            End If
        Else
            If Not pVarPct.Text = "" Then
                MsgBox("Please enter a valid yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
            End If
            ' Clearing the variance box raises its TextChanged again with an empty string, which
            ' takes the silent branch, so the message shows only once.
            pVarPct.Text = ""
        End If
    End Sub

    Private Sub text_GrainTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetYield.TextChanged
        ' Writing the grain low and high boxes also fires their own handlers, which copy those
        ' values into txtTargetYieldLow and txtTargetYieldHigh.
        resetTargetVariance(Me.text_GrainTargetYieldLow, Me.text_GrainTargetYield, Me.text_GrainTargetYieldHigh, Me.text_YieldVariance)
        ' Setting txtTargetYield fires its own handler, which rebuilds txtTargetYieldLow and
        ' txtTargetYieldHigh from txtYVWA when chkYVWA is checked. The next lines then copy the
        ' grain low and high values over the low and high boxes.
        txtTargetYield.Text = text_GrainTargetYield.Text
        txtTargetYieldLow.Text = text_GrainTargetYieldLow.Text
        txtTargetYieldHigh.Text = text_GrainTargetYieldHigh.Text
    End Sub

    Private Sub text_GrainTargetProtein_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetProtein.TextChanged
        ' The text is read late-bound through sender. Non-numeric text leaves the low and high
        ' protein boxes unchanged, but the nitrogen defaults are still refreshed below.
        If IsNumeric(sender.text) Or sender.text = "" Then
            text_GrainTargetProteinLow.Text = sender.text
            text_GrainTargetProteinHigh.Text = sender.text
        End If
        displayNitrogenEfficienciesDefault(chk_InCropN.Checked)
    End Sub

    Private Sub text_VarianceCotton_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_VarianceCotton.TextChanged
        resetTargetVariance(Me.text_CottonTargetYieldLow, Me.text_CottonTargetYield, Me.text_CottonTargetYieldHigh, Me.text_VarianceCotton)
    End Sub

    Private Sub text_cottonNAppliedPreplant_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_cottonNAppliedPreplant.TextChanged
        If Not Me.text_cottonNAppliedPreplant.Text = "" Then
            If IsNumeric(Me.text_cottonNAppliedPreplant.Text) Then
                ' Postplant is the rest of 100 after preplant, so 60 gives 40. An empty preplant
                ' leaves postplant untouched.
                Me.text_cottonNAppliedPostplant.Text = 100 - CDec(Me.text_cottonNAppliedPreplant.Text)
            Else
                MsgBox("N Applied Preplant must be numeric.", MsgBoxStyle.Critical, "Cotton")
                ' Clearing re-fires this handler with an empty string, which skips both branches.
                Me.text_cottonNAppliedPreplant.Text = ""
            End If
        End If
    End Sub

    Private Sub text_CottonTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_CottonTargetYield.TextChanged
        resetTargetVariance(Me.text_CottonTargetYieldLow, Me.text_CottonTargetYield, Me.text_CottonTargetYieldHigh, Me.text_VarianceCotton)
    End Sub

    Private Sub cboCropType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCropType.SelectedIndexChanged
        ' The price is cleared first so that a crop without a matching price row never keeps the
        ' previous crop's price.
        Me.txtExpectedGrainPrice.Text = ""
        If cboCropType.SelectedValue Is Nothing Then Exit Sub
        ' Only an Int32 value other than 0 triggers the lookup. FirstOrDefault takes the first
        ' matching price row, or Nothing when there is none.
        If cboCropType.SelectedValue.GetType().Name.ToLower() = "int32" Then
            If cboCropType.SelectedValue <> 0 Then
                Dim rscropPrice = _waDB.Ref_WA_Crop_Prices.Where(Function(x) x.RALTEVIABacreCropID = CInt(cboCropType.SelectedValue)).FirstOrDefault
                If Not rscropPrice Is Nothing Then
                    Me.txtExpectedGrainPrice.Text = rscropPrice.Price
                End If
            End If
        End If

    End Sub

    Private Sub chkYVWA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYVWA.CheckedChanged
        ' This only enables or disables the box; unchecking leaves its text, and
        ' txtYVWA_TextChanged still recalculates whenever that text changes.
        If Me.chkYVWA.Checked Then
            Me.txtYVWA.Enabled = True
        Else
            Me.txtYVWA.Enabled = False
        End If
    End Sub

    Private Sub txtYVWA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYVWA.TextChanged
        resetTargetVariance(txtTargetYieldLow, txtTargetYield, txtTargetYieldHigh, txtYVWA)
    End Sub

    Private Sub txtTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTargetYield.TextChanged
        If IsNumeric(Me.txtTargetYield.Text) Then
            ' The bounds are rebuilt from txtYVWA only when the box is checked and holds a number;
            ' otherwise the existing low and high values stay as they are.
            If Me.chkYVWA.Checked And IsNumeric(Me.txtYVWA.Text) Then
                resetTargetVariance(txtTargetYieldLow, txtTargetYield, txtTargetYieldHigh, txtYVWA)
            End If
        Else
            If Not Me.txtTargetYield.Text = "" Then
                MsgBox("Please enter a valid target yield.", MsgBoxStyle.Critical, "Yield Variance")
                Me.txtTargetYield.SelectAll()
            End If
        End If
    End Sub

    Private Sub txtTargetYieldLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTargetYieldLow.TextChanged
        ' These two handlers only warn and select the text; they neither clear the entry nor check
        ' it against the target.
        If Not IsNumeric(Me.txtTargetYieldLow.Text) And Not Me.txtTargetYieldLow.Text = "" Then
            MsgBox("Please enter a valid low target yield.", MsgBoxStyle.Critical, "Yield Variance")
            Me.txtTargetYieldLow.SelectAll()
        End If
    End Sub

    Private Sub txtTargetYieldHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTargetYieldHigh.TextChanged
        If Not IsNumeric(Me.txtTargetYieldHigh.Text) And Not Me.txtTargetYieldHigh.Text = "" Then
            MsgBox("Please enter a valid high target yield.", MsgBoxStyle.Critical, "Yield Variance")
            Me.txtTargetYieldHigh.SelectAll()
        End If
    End Sub

    Private Sub text_GrainTargetYieldLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetYieldLow.TextChanged
        ' Together with the next handler, this keeps the txtTargetYield bounds in step with the
        ' grain bounds whenever the grain bounds are recalculated or edited.
        Me.txtTargetYieldLow.Text = Me.text_GrainTargetYieldLow.Text
    End Sub

    Private Sub text_GrainTargetYieldHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetYieldHigh.TextChanged
        Me.txtTargetYieldHigh.Text = Me.text_GrainTargetYieldHigh.Text
    End Sub

    Private Sub text_GrainTargetOilLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetOilLow.TextChanged
        If IsNumeric(Me.text_GrainTargetOilLow.Text) Then
            ' The low protein is 63 minus the low oil, so oil 40 gives protein 23.
            Me.text_GrainTargetProteinLow.Text = 63 - CDbl(Me.text_GrainTargetOilLow.Text)
        Else
            Me.text_GrainTargetProteinLow.Text = ""
        End If
    End Sub

    Private Sub text_GrainTargetOil_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetOil.TextChanged
        If IsNumeric(Me.text_GrainTargetOil.Text) Then
            ' Setting the oil low and high boxes fires their handlers, which derive the low and
            ' high protein. Setting the protein on the next line then fires its handler, which
            ' overwrites both protein bounds with the same 63 − oil value; oil 42 ends with
            ' protein, low and high all at 21.
            Me.text_GrainTargetOilLow.Text = Me.text_GrainTargetOil.Text
            Me.text_GrainTargetOilHigh.Text = Me.text_GrainTargetOil.Text
            Me.text_GrainTargetProtein.Text = 63 - CDbl(Me.text_GrainTargetOil.Text)
        Else
            ' A non-numeric oil clears the protein, which in turn clears the protein bounds, but
            ' the oil bounds keep their old values.
            Me.text_GrainTargetProtein.Text = ""
        End If
    End Sub

    Private Sub text_GrainTargetOilHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetOilHigh.TextChanged
        If IsNumeric(Me.text_GrainTargetOilHigh.Text) Then
            Me.text_GrainTargetProteinHigh.Text = 63 - CDbl(Me.text_GrainTargetOilHigh.Text)
        Else
            Me.text_GrainTargetProteinHigh.Text = ""
        End If
    End Sub

    Private Sub grid_GPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grid_GPS.Click
        Dim intRow As Integer = grid_GPS.MouseRow
        Dim intCol As Integer = grid_GPS.MouseCol
        ' Row 0 and a mouse position outside the cells (a negative row) are ignored, so only data
        ' rows can be acted on.
        If intRow > 0 Then
            Dim row As C1.Win.C1FlexGrid.Row = grid_GPS.Rows(intRow)
            Dim crng As C1.Win.C1FlexGrid.CellRange = grid_GPS.GetCellRange(intRow, intCol)

            Select Case intCol
                ' Column 1 works as a delete button. Unlike the hover code, no latitude check is
                ' made here, so any data row can be removed after confirmation.
                Case 1
                    'x cancel coordinate
                    Dim response As MsgBoxResult = MsgBox("Delete this GPS coordinate?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "GPS Coordinate")
                    If response = MsgBoxResult.Yes Then
                        If Not row Is Nothing Then
                            grid_GPS.Rows.Remove(row)
                        End If
                    End If

            End Select
        End If

    End Sub

    Private Sub grid_GPS_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grid_GPS.MouseMove
        Dim intRow As Integer = grid_GPS.MouseRow
        Dim intCol As Integer = grid_GPS.MouseCol
        Dim booValid As Boolean = False
        If intRow > 0 Then
            Dim row As C1.Win.C1FlexGrid.Row = grid_GPS.Rows(intRow)
            ' The row's latitude column is read by name. A latitude of 0 counts as an empty point
            ' and gets no hand cursor.
            If row("latitude") <> 0 Then
                booValid = True
            End If
            If booValid Then
                Dim crng As C1.Win.C1FlexGrid.CellRange = grid_GPS.GetCellRange(intRow, intCol)
                Select Case intCol
                    Case 1
                        ' The hand cursor appears only over column 1, the delete column, of rows
                        ' with a nonzero latitude.
                        grid_GPS.Cursor = Cursors.Hand
                    Case Else
                        grid_GPS.Cursor = Cursors.Default
                End Select
            Else
                grid_GPS.Cursor = Cursors.Default
            End If
        End If

    End Sub

End Class
