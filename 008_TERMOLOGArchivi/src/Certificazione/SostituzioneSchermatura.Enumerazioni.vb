Namespace Certificazione

    ' The names the reports give to the values of TipoSchermatura, PosizioneTenda
    ' and PosizioneSchermatura (numbers as the class's comments and SchermatureMobili_Interna read them).
    Partial Public Class SostituzioneSchermatura

        ''' <summary>Values of TipoSchermatura.</summary>
        Public Enum E_TIP_SCHERMATURA
            E_ST_TENDA = 0
            E_ST_TENDA_AVVOLGIBILE = 1
            E_ST_TENDA_VENEZIANA = 2
            E_ST_PERSIANE = 3
            E_ST_FRANGISOLE_A_LAMELLE_ORIZZONTALI_O_VERTICALI = 4
            E_ST_TAPPARELE = 5
        End Enum

        ''' <summary>Values of PosizioneTenda (0: interna, 1: esterna).</summary>
        Public Enum E_POS_SCHERMATURE_TENDA
            E_ST_TENDA_INTERNA = 0
            E_ST_TENDA_ESTERNA = 1
        End Enum

        ''' <summary>Values of PosizioneSchermatura (1 is the only internal one).</summary>
        Public Enum E_POS_SCHERMATURE
            E_ST_SCHERMATURA_ESTERNA = 0
            E_ST_SCHERMATURA_INTERNA = 1
            E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_NON_VENTILATA = 2
            E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLESTERNO = 3
            E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLINTERNO = 4
        End Enum

    End Class

End Namespace
