Namespace Archivi.Edificio

    ''' <summary>
    ''' A layer of an opaque structure as the UNI/TS 11300 envelope calculation keeps it
    ''' (clInvolucro_2017's STRUCT_ULimite_* hold the list of layers to put back after a U limit check).
    ''' No code reads a member of it yet.
    ''' </summary>
    Public Class clStrato_11300

    End Class

End Namespace
