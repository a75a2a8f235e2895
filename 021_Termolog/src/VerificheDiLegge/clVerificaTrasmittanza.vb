Namespace VerificheDiLegge

    ''' <summary>
    ''' The check of the mean transmittance per type of structure (walls, floors, roofs, windows ...):
    ''' one clElementoVerificato per type, counted as clVerifica counts them.
    ''' </summary>
    <Serializable>
    Public Class clVerificaTrasmittanza
        Inherits clVerifica

    End Class

End Namespace
