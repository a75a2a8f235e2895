Namespace ProgettoPDC
    Partial Public Class clDispersione
        ''' <summary>
        ''' The sun on the structure (sole): behind a shade it keeps 0.66 of its solar gain, behind a blind 0.33
        ''' (ctrCalcolo's Choose(sole, 0.66, 0.33)); a structure that does not face outside (3, as the Excel import sets
        ''' it) gets none.
        ''' </summary>
        Public Enum E_TIPO_SOLE
            Collegato_a_ombra = 1
            Collegato_a_oscuramento = 2
            Disperdente = 3
        End Enum

        ''' <summary>
        ''' The colour of the structure (colore), as its position in the grid's list "Chiaro|Medio|Scuro|-".
        ''' </summary>
        Public Enum E_TIPO_COLORE
            Chiaro = 0
            Medio_chiaro = 1
            Medio_scuro = 2
        End Enum
    End Class
End Namespace
