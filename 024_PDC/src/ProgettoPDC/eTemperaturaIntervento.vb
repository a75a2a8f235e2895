Namespace ProgettoPDC
    ''' <summary>
    ''' The level of a heating schedule hour, stored as the digit WriteXml writes: 0 off, 1 set back, 2 set point
    ''' (the codes ctrProgrammazione sets from its menu).
    ''' </summary>
    Public Enum eTemperaturaIntervento As Byte
        spento = 0
        ridotta = 1
        [ON] = 2
    End Enum
End Namespace
