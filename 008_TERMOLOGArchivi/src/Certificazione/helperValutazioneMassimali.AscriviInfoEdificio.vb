' The rule the other massimali share: a structure facing a room inside the zone or a heated adjoining building is left to the building, not split by unit.
Namespace Certificazione
    Partial Public Module helperValutazioneMassimali
        Private Function AscriviInfoEdificio(tipo As clProprietaProgetto.E_TIPO_STRUTTURA, verso As ClGlobal.E_VERSO) As Boolean
            Return verso = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA OrElse verso = ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
        End Function
    End Module
End Namespace
