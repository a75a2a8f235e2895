Partial Public Class ctrPompaDiCalore

    ''' <summary>
    ''' The category of the generator being edited (written from the fuel archive's click): 2 is the
    ''' compression heat pump (E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE), else absorption.
    ''' </summary>
    Private ReadOnly Property TipoGeneratore As Integer
        Get
            Return CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).categoria
        End Get
    End Property

End Class
