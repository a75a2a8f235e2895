Namespace Certificazione

    ' The codes of SostituzioneSchermatura.TipoSchermatura under the names the Superbonus print uses (as E_TIP_SCHERMATURA,
    ' in the order of ctrConfronta_Schermature's choice list).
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
