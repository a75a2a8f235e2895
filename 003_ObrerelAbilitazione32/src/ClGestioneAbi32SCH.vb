''' <summary>
''' Licenza di SCHEDULOG (chiave "Software\RalvaLin\SoftActivate_Schedulog"): la stessa gestione di ClGestioneAbi32,
''' con i moduli di SCHEDULOG e la versione al quinto posto di VersionePacchetto.
''' </summary>
Public Class ClGestioneAbi32SCH
    Inherits ClGestioneAbi32

    Public Shadows Enum e_Moduli
        AbilitazioneZero = 0
        Full = 1
    End Enum

    Public Shadows Enum T_Abilitato
        NonAbilitato = 0
        Abilitato = 1
    End Enum

    Public Sub New(ByVal verificaOnline As Boolean)
        MyBase.New("Schedulog", verificaOnline)
    End Sub

    Public Shadows Function Abilitato(ByVal modulo As e_Moduli, ByVal versione As Integer) As T_Abilitato
        Return CType(MyBase.Abilitato(CType(modulo, ClGestioneAbi32.e_Moduli), versione), T_Abilitato)
    End Function

    Public Shadows Sub VersionePacchetto(ByRef suite As Long, ByRef funzioni As Long, ByRef manutenzione As Long, ByRef moduli1 As Long, ByRef versione As Long, ByRef moduli2 As Long)
        MyBase.VersionePacchetto(suite, funzioni, versione, manutenzione, moduli1, moduli2)
    End Sub
End Class
