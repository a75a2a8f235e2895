Namespace TERMOLOG.IG
    ''' <summary>The archive the manifold panel opens (the plant window's frmView.E_VIEW: 2 the manifolds).</summary>
    Public Class clImpBase
        Public Enum E_TIPO_IMPIANTO
            nessuno = 2
        End Enum
    End Class
End Namespace
