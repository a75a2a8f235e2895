''' <summary>
''' The switch of the quick help (menu Aiuto rapido: attiva/disattiva) and the call whose third argument asks for the link to the topic's own guide.
''' </summary>
Partial Public Class frmHelpFast

    Private Shared Disattivato As Boolean

    Public Shared Sub Attiva()
        Disattivato = False
    End Sub

    Public Shared Sub Disattiva()
        Disattivato = True
        If istanza IsNot Nothing AndAlso Not istanza.IsDisposed Then istanza.Hide()
    End Sub

    Public Shared Sub GetHelp(ByVal html As String, ByVal argomento As E_HELP, ByVal conGuida As Boolean)
        GetHelp(html, argomento, If(conGuida, argomento.ToString & ".pdf", ""))
    End Sub

End Class
