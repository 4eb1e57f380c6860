''' <summary>
''' Shows the rich text its owner puts in rtbText. frmPaymentDetail keeps one instance per policy
''' and shows or hides it.
''' </summary>
Public Class frmRichEdit

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The owner reuses this window, so closing it only hides it.
    ''' </summary>
    Private Sub frmRichEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
