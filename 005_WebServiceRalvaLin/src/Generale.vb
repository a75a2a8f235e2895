Imports System.Net
Imports System.Web.Services.Protocols

''' <summary>Impostazioni comuni dei client web: il proxy scelto in frmProxy (My.Settings), nessuno se l'indirizzo è vuoto.</summary>
Public Module Generale

    Public Function Proxy() As WebProxy
        If My.Settings.ProxyIndirizzo = "" Then Return Nothing
        Dim p As New WebProxy(My.Settings.ProxyIndirizzo, If(My.Settings.ProxyPorta = "", 80, CInt(My.Settings.ProxyPorta)))
        If My.Settings.ProxyUtente <> "" Then p.Credentials = New NetworkCredential(My.Settings.ProxyUtente, My.Settings.ProxyPassword)
        Return p
    End Function

    Public Sub AggiungiProxy(ByVal ws As HttpWebClientProtocol)
        If Proxy() IsNot Nothing Then ws.Proxy = Proxy()
    End Sub

End Module
