Namespace TERMOLOG.IG
' the two event types IG.Designer.vb names whose declarations sit in IG.49.vb and IG.70.vb, still out of the
' compile (see App.vbproj): this file goes when those two join
Partial Public Class IG
    Public Delegate Sub AggiornatoDatabaseEventHandler()
    Public Delegate Sub ChiediUtenteEventHandler(ByVal sender As Object, ByVal e As EventArgs)
End Class
End Namespace
