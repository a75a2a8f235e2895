Namespace My

    ' The program's start: its main window.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SOSTENIBILITA.frmMain
        End Sub
    End Class

End Namespace
