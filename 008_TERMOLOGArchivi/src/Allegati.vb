' Numbers the two attachment file categories, CONTRATTO and MANUTENZIONI, from zero.
Imports logical.www

Namespace Allegati
    Public Enum EnumAnagrafeFiles
        CONTRATTO = 0
        MANUTENZIONI = 1
    End Enum

End Namespace
