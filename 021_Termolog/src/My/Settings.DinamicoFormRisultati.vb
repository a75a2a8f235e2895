Namespace My

    ' The window state of the hourly results window (frmMotoreOrario_Risultati binds it).
    Partial Friend NotInheritable Class MySettings

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property dinamico_form_risultati() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("dinamico_form_risultati"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("dinamico_form_risultati") = value
            End Set
        End Property
    End Class
End Namespace
