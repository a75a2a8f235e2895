' Stand-in for LOGICAL_Strumenti.Utility.Processi: opens a folder or a web page with the system's own program.
Namespace Utility.Processi
    Public Module Processi
        Public Sub ApriCartella(ByVal cartella As String)
            Process.Start(cartella)
        End Sub

        Public Sub ApriPaginaWeb_RicercaImmagini(ByVal testo As String)
            Process.Start("https://duckduckgo.com/?ia=images&iax=images&q=" & Uri.EscapeDataString(testo))
        End Sub
    End Module
End Namespace
