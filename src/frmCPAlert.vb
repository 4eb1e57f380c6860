''' <summary>
''' Progress alert that shows a wait cursor while it is open and takes a percentage and optional
''' status message from any thread, passing off-thread calls to the UI thread before the bar and
''' label change.
''' </summary>
Public Class frmCPAlert
    Private m_Message As String

    Private Sub frmCPAlert_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmCPAlert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
    End Sub
    Public Sub UpdateTableProgressOnly(ByVal myPercentage As Decimal, Optional ByVal statMsg As String = "")
        ' The message goes into a field because the delegate carries only the percentage.
        m_Message = statMsg
        If Me.InvokeRequired Then
            Dim d As New UpdateTableProgressOnlyDelegate(AddressOf UpdateTableProgressOnly_ThreadSafe)
            Me.Invoke(d, New Object() {myPercentage})
        Else
            UpdateTableProgressOnly_ThreadSafe(myPercentage)
        End If

    End Sub
    Private Sub UpdateTableProgressOnly_ThreadSafe(ByVal myPercentage As Decimal)
        ' The progress bar throws if the rounded value falls outside its range.
        Me.progress_Update.Value = Convert.ToInt32(myPercentage)
        Me.progress_Update.Text = myPercentage.ToString("0.0") & "%"

        If m_Message <> "" Then
            Me.label_Status.Text = m_Message
        Else
            ' With no message, a value of 37.24 shows as "Downloading 37.2%...".
            Me.label_Status.Text = "Downloading " & myPercentage.ToString("0.0") & "%..."

        End If

        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Delegate Sub UpdateTableProgressOnlyDelegate(ByVal myPercentage As System.Decimal)
End Class
