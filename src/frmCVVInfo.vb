''' <summary>
''' Explains the card verification value. frmPaymentDetail keeps one instance and shows or hides it.
''' </summary>
Public Class frmCVVInfo

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The owner reuses this window, so closing it only hides it.
    ''' </summary>
    Private Sub frmCVVInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
