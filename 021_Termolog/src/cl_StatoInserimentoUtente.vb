''' <summary>
''' The names of the states a project's plant data are entered under (the collections of the state of fact and of the
''' designed states), as the plant lookups (Edificio.Get_CentraliTermiche_Attive ...) take them.
''' </summary>
Public Class cl_StatoInserimentoUtente
    ''' <summary>the state of fact, the default state of every collection (ClGlobal.DEFAULT_Stato)</summary>
    Public Const strCOLLEZIONE_STATODIFATTO As String = TERMOLOG.Archivi.ClGlobal.DEFAULT_Stato
End Class
