Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.form_MainRibbon
        End Sub

        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = My.Forms.frmSplash
        End Sub

    End Class

End Namespace
