''' <summary>
''' Small "please wait" window that MyApplication.loadWait shows and unloadWait hides while a
''' long task runs.
''' </summary>
Public Class frmWait

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
    End Sub

End Class
