Namespace Certificazione

    ' The codes of the shading replacement's Integer fields, in the order of the choice lists that fill
    ' them (ctrConfronta_Schermature), as the sworn-statement prints name them.
    Partial Public Class SostituzioneSchermatura
        Public Enum E_TIP_SCHERMATURA
            E_ST_TENDA = 0
            E_ST_TENDA_AVVOLGIBILE = 1
            E_ST_TENDA_VENEZIANA = 2
            E_ST_PERSIANE = 3
            E_ST_FRANGISOLE_A_LAMELLE_ORIZZONTALI_O_VERTICALI = 4
            E_ST_TAPPARELE = 5
        End Enum

        Public Enum E_POS_SCHERMATURE_TENDA
            E_ST_TENDA_INTERNA = 0
            E_ST_TENDA_ESTERNA = 1
        End Enum

        Public Enum E_POS_SCHERMATURE
            E_ST_SCHERMATURA_ESTERNA = 0
            E_ST_SCHERMATURA_INTERNA = 1
            E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_NON_VENTILATA = 2
            E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLESTERNO = 3
            E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLINTERNO = 4
        End Enum
    End Class

    ' The same codes under the names the Superbonus print uses (SostituzioneSchermatura.TipoSchermatura).
    Public Enum TipoSchermatura
        Tenda = 0
        TendaAvvolgibile = 1
        TendaVeneziana = 2
        Persiane = 3
        FrangisoleLamelle = 4
        Tapparelle = 5
    End Enum

    Partial Public Class Scenario
        ' SostituzioneSchermatura.PosizioneTenda
        Public Enum posTenda
            Interna = 0
            Esterna = 1
        End Enum

        ' SostituzioneSchermatura.PosizioneSchermatura (the print writes 0 as "Schermatura esterna", 1 as "Schermatura interna")
        Public Enum PosizioneSchermatura
            InternoSpazioNonRiscaldato = 0
            InternoSpazioRiscaldato = 1
            EsternaIntercapedineNonVentilata = 2
            EsternaIntercapedineVentilataAdEsterno = 3
            EsternaIntercapedineVentilataAdInterno = 4
        End Enum
    End Class
End Namespace
