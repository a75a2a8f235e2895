Namespace TERMOLOG.IG
    ''' <summary>The archive the pipe panel opens (the plant window's frmView.E_VIEW: 1 the pipes).</summary>
    Public Class clUserLivello
        Public Enum LIVELLI
            COSTRUTTORE = 1
        End Enum
    End Class
End Namespace
