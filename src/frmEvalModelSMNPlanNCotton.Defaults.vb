' Supplies default target yields and bulk densities for the cotton nitrogen plan form and answers
' whether the sample is surface-only. The Defaults button loads the prelogged lab test's
' evaluation, looks up defaults for the current location, asks before overwriting, then fills the
' yield boxes and bulk densities. Editing the target yield resets the cotton variance.
Partial Public Class frmEvalModelSMNPlanNCotton
    Inherits System.Windows.Forms.Form

    Private Sub text_TargetYield_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_TargetYield.TextChanged

        Call Me.resetTargetVarianceCotton()

    End Sub

    ''' <summary>
    ''' True only when there are no associated profile samples and the sample depth ends at 10 or
    ''' less; either condition alone makes it False.
    ''' </summary>
    Private Function surfaceSampleOnly() As Boolean

        If (m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 0) Then
            Return False
        ElseIf m_localRecommendationSoilMate.SampleDepthTo > 10 Then
            Return False
        End If

        Return True

    End Function

#Region "Buttons"


    Private Sub button_Defaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Defaults.Click

        Dim txt As String
        Dim lowDefaultYield As Decimal
        Dim highDefaultYield As Decimal

        Dim defaultBD1 As Decimal
        Dim defaultBD2 As Decimal
        Dim defaultBD3 As Decimal
        Dim defaultBD4 As Decimal

        txt = ""

        ' The evaluation from this load is what the default yield lookup needs; if no defaults
        ' exist, the user is told and nothing is changed.
        Dim libLTP As New LabTest.LabTestPreloggedUtil
        libLTP.LoadLabTestPrelogged(Data.EditModes.Edit, m_localRecommendation.localRecommendationSoilMate.LabTestPreloggedID, Nothing, True, False)
        Dim eval As New Data.Evaluation
        eval = libLTP.Evaluation

        If libLTP.getDefaultTargetYieldProtein(m_location, eval, lowDefaultYield, highDefaultYield) Then

            '   We should give both: "WARNING!
            '   Proceeding will overwrite data entered for bulk densities and yields.
            '   OK to proceed?

            txt = "WARNING!" & ControlChars.NewLine &
            "Proceeding will overwrite data entered for bulk densities and yields." & ControlChars.NewLine &
            "OK to proceed?"
        Else

            MsgBox("Defaults not found for specified Evaluation and Location.", MsgBoxStyle.Information, "Defaults")
            Exit Sub
        End If


        If txt <> "" Then


            If (MsgBox(txt, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Defaults")) = MsgBoxResult.Cancel Then Exit Sub
        End If

        ' Only the high default is used. Setting this text fires the TextChanged handler, so the
        ' variance reset runs before the low and high boxes are filled below.
        text_TargetYield.Text = CStr(highDefaultYield)

        ' A checked box with non-numeric text leaves low and high unchanged, while an unchecked
        ' box or empty text sets both to the default.
        If chkVarianceCotton.Checked And text_VarianceCotton.Text <> "" Then
            If IsNumeric(text_VarianceCotton.Text) Then
                ' For example, a default of 1000 with variance 10 gives 1000 - 100 = 900 here and
                ' 1100 below.
                text_TargetYieldLow.Text = (highDefaultYield - ((highDefaultYield * CDbl(text_VarianceCotton.Text)) / 100))
                text_TargetYieldHigh.Text = (highDefaultYield + ((highDefaultYield * CDbl(text_VarianceCotton.Text)) / 100))
            End If
        Else
            text_TargetYieldLow.Text = highDefaultYield
            text_TargetYieldHigh.Text = highDefaultYield
        End If


        ' The first density goes to the surface text box; the second to fourth go to grid rows 1
        ' to 3, each only if that row exists.
        If libLTP.getDefaultBulkDensity(m_location.ID, defaultBD1, defaultBD2, defaultBD3, defaultBD4) Then
            text_BulkDensity.Text = CStr(defaultBD1)
            If grid_AssociatedProfile.Rows.Count > 1 Then
                grid_AssociatedProfile(1, "BulkDensity") = defaultBD2
            End If
            If grid_AssociatedProfile.Rows.Count > 2 Then
                grid_AssociatedProfile(2, "BulkDensity") = defaultBD3
            End If
            If grid_AssociatedProfile.Rows.Count > 3 Then
                grid_AssociatedProfile(3, "BulkDensity") = defaultBD4
            End If
        End If

    End Sub

#End Region

End Class
