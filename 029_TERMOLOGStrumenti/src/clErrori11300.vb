''' <summary>
''' Numbered suggestion codes, each of which GetSuggerimento_FAQ can turn into a help link. The
''' function is shared and keeps no state, so it can be called without an instance, and a code with
''' no matching Case yields an empty string.
''' </summary>
Public Class clErrori11300

    ''' <summary>
    ''' Each member has an explicit value from 1 to 29 with no gaps, so renumbering would change
    ''' what any integer already converted to this type means.
    ''' </summary>
    Public Enum E_SUGGERIMENTO
        F_CHART = 1
        SCOSTAMENTO_BIN = 2
        FC_UE = 3
        CAPACITA_TERMICA_NULLA = 4
        TEMPERATURA_CUT_OFF = 5
        POTENZE_EMISSIONE_C = 6
        NON_HA_RAMIFICAZIONI_ATTIVE = 7
        RAMIFICAZIONI_NON_LEGATE_SI = 8
        SI_CONNESSO_A_PIU_SISTEMI_GENERAZIONE = 9
        QUOTA_APPORTI_SOLARI = 10
        COEFFICIENTE_SCAMBIO_TERMICO = 11
        ENERGIA_DISPERSA_TRASMISSIONE = 12
        MISTO_ARIA = 13
        FC_UE_CERTIFICAZIONE = 14
        TUTT_ARIA = 15
        NON_HA_DISPERSIONI_ZNR = 16
        ZONA_RESIDENZIALE_SENZA_ACS = 17
        TUTT_ARIA_SENZA_UTA = 18
        MISTO_ARIA_CENED = 19
        DIRETTO_MULTISPLIT = 20
        ''' <summary>
        ''' From SUGG_SOLARE_10 to the end, no value has a Case in GetSuggerimento_FAQ, so each one
        ''' returns an empty string.
        ''' </summary>
        SUGG_SOLARE_10 = 21

        ' named by 021's UNI/TS 11300 calculation
        TRASMITTANZA_TERMICA_VUOTO = 22
        Verifica_dimensionamento_Qrest_PromozioneKyotoClima_Art28_DLgs28_29 = 23
        Error_Schermature_solare_da_definire = 24
        No_Impianto_Invernale_per_zona = 25
        No_Sistema_emissivo_per_ramificazione = 26
        PDC_NO_CONVERGENZA_TCALDA = 27
        Temp_pozzo_caldo_di_solito_minore_55_C = 28
        UTA_connessa_a_piu_di_un_impianto = 29
    End Enum

    ''' <summary>
    ''' Any value outside 1 to 20 matches no Case and returns the empty string set below, including
    ''' an integer cast to the enum that names no member.
    ''' </summary>
    Public Shared Function GetSuggerimento_FAQ(ByVal nSuggerimento As E_SUGGERIMENTO) As String
        On Error Resume Next
        ' Starting from an empty string means unmatched codes return it instead of Nothing.
        Dim sValue As String = ""
        Select Case nSuggerimento

            Case E_SUGGERIMENTO.F_CHART
                sValue = "https://www.supportdesk.example/faq.aspx?faq=768"

            Case E_SUGGERIMENTO.SCOSTAMENTO_BIN
                sValue = "https://www.supportdesk.example/faq.aspx?faq=444"

            Case E_SUGGERIMENTO.FC_UE
                ' Unlike the other links, this one points to a video rather than a numbered FAQ
                ' page.
                sValue = "https://youtu.be/Rmq1IZ9u4vo"

            ' Case order does not matter here because each value appears once, so this
            ' certification variant can sit beside FC_UE rather than in numeric order.
            Case E_SUGGERIMENTO.FC_UE_CERTIFICAZIONE
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1339"

            Case E_SUGGERIMENTO.CAPACITA_TERMICA_NULLA
                sValue = "https://www.supportdesk.example/faq.aspx?faq=443"

            Case E_SUGGERIMENTO.TEMPERATURA_CUT_OFF
                sValue = "https://www.supportdesk.example/faq.aspx?faq=593"

            Case E_SUGGERIMENTO.POTENZE_EMISSIONE_C
                sValue = "https://www.supportdesk.example/faq.aspx?faq=863"

            Case E_SUGGERIMENTO.NON_HA_RAMIFICAZIONI_ATTIVE
                sValue = "https://www.supportdesk.example/faq.aspx?faq=852"

            Case E_SUGGERIMENTO.RAMIFICAZIONI_NON_LEGATE_SI
                sValue = "https://www.supportdesk.example/faq.aspx?faq=853"

            Case E_SUGGERIMENTO.SI_CONNESSO_A_PIU_SISTEMI_GENERAZIONE
                sValue = "https://www.supportdesk.example/faq.aspx?faq=862"

            Case E_SUGGERIMENTO.QUOTA_APPORTI_SOLARI
                sValue = "https://www.supportdesk.example/faq.aspx?faq=864"

            Case E_SUGGERIMENTO.COEFFICIENTE_SCAMBIO_TERMICO
                sValue = "https://www.supportdesk.example/faq.aspx?faq=865"

            Case E_SUGGERIMENTO.ENERGIA_DISPERSA_TRASMISSIONE
                sValue = "https://www.supportdesk.example/faq.aspx?faq=866"

            Case E_SUGGERIMENTO.MISTO_ARIA
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1333"

            Case E_SUGGERIMENTO.TUTT_ARIA
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1422"

            Case E_SUGGERIMENTO.NON_HA_DISPERSIONI_ZNR
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1539"

            Case E_SUGGERIMENTO.ZONA_RESIDENZIALE_SENZA_ACS
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1338"

            Case E_SUGGERIMENTO.TUTT_ARIA_SENZA_UTA
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1709"

            Case E_SUGGERIMENTO.MISTO_ARIA_CENED
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1421"

            Case E_SUGGERIMENTO.DIRETTO_MULTISPLIT
                sValue = "https://www.supportdesk.example/faq.aspx?faq=1688"

        End Select
        ' Callers get a full web address ready to open, or an empty string when the code has no
        ' link.
        Return sValue
    End Function

End Class
