' Fills the evaluation wizard's target yield and protein fields with lab-test defaults for the
' chosen model, after the user confirms an overwrite warning. The defaults come from
' m_labTestPreloggedUtil for m_location and m_evaluation. Grain takes protein and yield, cotton
' only yield. The variance checkbox decides whether a variance reset routine runs or the low and
' high fields are set directly. Bulk density defaults are requested last unless the user cancels.
Imports SoilMate.Data
Imports SoilMate.Assistant
Imports SoilMate.DAL


Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Provide default values, based on Lab Test method.
    ''' Warn user before doing so.
    ''' </summary>
    Private Sub populateDefaults(ByVal Model As Models)
        Dim percentProtein As Decimal
        Dim targetYield As Decimal
        Dim warningMsg As String = ""

        ' Only a True result here sets a warning; otherwise no prompt is shown and the yield and
        ' protein fields below are left as entered.
        Dim hasDefaults As Boolean = m_labTestPreloggedUtil.getDefaultTargetYieldProtein(m_location, m_evaluation, percentProtein, targetYield)
        If hasDefaults Then
            Select Case Model
                Case Models.Grain
                    warningMsg = "WARNING!" & vbCrLf & "Proceeding will overwrite data entered for bulk densities, yields, proteins." & vbCrLf & "OK to proceed?"
                Case Models.Cotton
                    warningMsg = "WARNING!" & vbCrLf & "Proceeding will overwrite data entered for bulk densities and yields." & vbCrLf & "OK to proceed?"
                Case Else
                    warningMsg = "WARNING!" & vbCrLf & "Proceeding will overwrite data that might have been entered for bulk densities, yields, and proteins." & vbCrLf & "OK to proceed?"
            End Select
        End If
        ' warningMsg is only non-empty when defaults exist, so Cancel leaves every field untouched
        ' and also skips the bulk density step.
        If warningMsg <> "" Then
            If MsgBox(warningMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Defaults") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        If hasDefaults Then
        Select Case Model
            Case Models.Grain
                text_GrainTargetProtein.Text = percentProtein
                text_GrainTargetYield.Text = targetYield
                If chkVariance.Checked Then
                    ' Grain only resets the variance when a variance value is present, whereas
                    ' cotton resets it with no such check.
                    If text_YieldVariance.Text <> "" Then
                        resetTargetVariance()
                    End If

                Else
                    ' Without variance the range collapses to one point, e.g. a default yield of
                    ' 3.5 sets both low and high to 3.5.
                    text_GrainTargetYieldLow.Text = targetYield
                    text_GrainTargetYieldHigh.Text = targetYield
                End If
            Case Models.Cotton
                text_CottonTargetYield.Text = targetYield
                If chkVarianceCotton.Checked Then
                    resetTargetVarianceCotton()
                Else
                    text_CottonTargetYieldLow.Text = targetYield
                    text_CottonTargetYieldHigh.Text = targetYield
                End If
        End Select
        End If

        ' This still runs when no yield or protein defaults were found, because no prompt was
        ' shown.
        getDefaultBulkDensity()

    End Sub


End Class
