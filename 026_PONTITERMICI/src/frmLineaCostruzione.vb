' The construction line dialog: the element's properties in the grid (see frmProprieta).
Public Class frmLineaCostruzione
    Inherits frmProprieta

    Public Sub New()
        Text = "Linea di costruzione"
    End Sub

    Public Property Linea As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_LineaCostruzione
        Get
            Return CType(Elemento, TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_LineaCostruzione)
        End Get
        Set(value As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_LineaCostruzione)
            Elemento = value
        End Set
    End Property
End Class
