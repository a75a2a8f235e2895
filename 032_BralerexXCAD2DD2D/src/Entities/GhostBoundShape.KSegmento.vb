Namespace Entities
    Partial Public Class GhostBoundShape
        ''' <summary>Length of the corner marks as a share of the shorter side.</summary>
        Private Const K_Segmento As Single = 0.2
    End Class
End Namespace
