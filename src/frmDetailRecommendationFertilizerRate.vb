' Dialog that asks for a single rate. OK only closes the dialog with a result of OK when the text
' passes the same check used on Validating, and it stores the converted value in the public Rate
' field for the caller.
Imports SoilMate.Data.DataUtil

Public Class frmDetailRecommendationFertilizerRate
    Private m_dataUtil As New SoilMate.Data.DataUtil
    Public Rate As Double

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Not validateRate() Then
            Return
        End If

        ' convDouble is given 0 as its fallback value.
        Rate = convDouble(Me.txtRate.Text, 0)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating
        ' The result is ignored and e.Cancel is never set, so focus can still leave the box; the
        ' error provider only flags the bad value.
        validateRate()
    End Sub
    Private Function validateRate() As Boolean
        If Not m_dataUtil.validateDouble(Me.txtRate.Text, False, True) Then
            Me.txtRate.Select(0, Me.txtRate.Text.Length)
            erpDetail.SetError(Me.txtRate, "Invalid Rate - " & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(Me.txtRate, "")
            Return True
        End If
    End Function
End Class
