Namespace My

    ''' <summary>
    ''' The program starts at the login window; after a good login LoginForm opens PrincipalForm
    ''' itself and closes when it ends.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FS.LoginForm
        End Sub

    End Class

End Namespace
