''' <summary>
''' Kinds of element that a window association row (Finestre_Associazioni.TipoStruttura) points at, as the
''' comparison passes them to clCollezioneFinestre.AggiornaAssociazione. Written from ctrTabConfronta's
''' callers: a positive id is an opaque structure (Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura, 1), a negative one
''' a precalculated structure (ElementoTipo.Precalcolata, 5); ceilings are opaque structures too.
''' </summary>
Public Class clInput_Grezzo_AlphaNumeric
    Public Enum E_TOC
        Opaca = 1
        VerticaleNonVoisin = 5
        Orizzontale = 1
    End Enum
End Class
