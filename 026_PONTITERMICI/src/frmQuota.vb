' The dimension dialog: the element's properties in the grid (see frmProprieta).
Public Class frmQuota
    Inherits frmProprieta

    Public Sub New()
        Text = "Quota"
    End Sub

    Public Property Quota As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Quota
        Get
            Return CType(Elemento, TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Quota)
        End Get
        Set(value As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Quota)
            Elemento = value
        End Set
    End Property
End Class
