' The measuring segment dialog: the element's properties in the grid (see frmProprieta).
Public Class frmMisura
    Inherits frmProprieta

    Public Sub New()
        Text = "Segmento di misura"
    End Sub

    Public Property Segmento As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura
        Get
            Return CType(Elemento, TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura)
        End Get
        Set(value As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura)
            Elemento = value
        End Set
    End Property
End Class
