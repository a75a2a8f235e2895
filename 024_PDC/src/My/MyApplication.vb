Namespace My
    ' The program's start: the splash, then the main window.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PDC.frmMAIN
        End Sub

        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.PDC.frmSplash
        End Sub
    End Class
End Namespace
