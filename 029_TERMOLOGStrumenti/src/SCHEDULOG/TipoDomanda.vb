Namespace SCHEDULOG
    ''' <summary>
    ''' How a question is answered: a checkbox or a choice from a list.
    ''' </summary>
    Public Enum TipoDomanda
        Check
        Combo
    End Enum
End Namespace
