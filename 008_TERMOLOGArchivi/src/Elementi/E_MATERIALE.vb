Namespace Elementi

    ''' <summary>
    ''' Kinds of rows in a structure's list of materials that 021's CAM panel (ctrOpaca_CAM) tells
    ''' apart: VOCI rows are headings of the list, not layers, so they get no CAM values. No
    ''' material of the archive has this Tipo (its codes are 0 and up).
    ''' </summary>
    Public Enum E_MATERIALE
        VOCI = -1
    End Enum

End Namespace
