Namespace Edificio

    ''' <summary>
    ''' Written from the caller (021's ctrLOCALE_CARICOINVERNALE): the room's height above ground
    ''' (cmbHLocaleSopraTerreno), numbered as the room panel's combo lists it: 0-10 m, over 10-30 m, over 30 m.
    ''' </summary>
    Partial Public Class clLocale_11300
        Public Enum enumHLocaleTerreno
            d0_10 = 0
            d10_30 = 1
            dOLTRE30 = 2
        End Enum
    End Class

End Namespace
