Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property YIE_Trasmittanza_termica_perio() As String
            Get
                Return ResourceManager.GetString("YIE_Trasmittanza_termica_perio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property z_Profondità_di_incasso() As String
            Get
                Return ResourceManager.GetString("z_Profondità_di_incasso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona() As String
            Get
                Return ResourceManager.GetString("Zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_controlla_la_schermatur() As String
            Get
                Return ResourceManager.GetString("Zona_0_controlla_la_schermatur", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_la_struttura_1_non_può_() As String
            Get
                Return ResourceManager.GetString("Zona_0_la_struttura_1_non_può_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_Aw_Area_delle_() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_Aw_Area_delle_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_controlla_e_co() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_controlla_e_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_il_ponte_termi() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_il_ponte_termi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_Il_valore_del_() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_Il_valore_del_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_il_volume_nett() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_il_volume_nett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_l_efficienza_d() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_l_efficienza_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_NessunaVentilazioneImpostata() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_NessunaVentilazioneImpostata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_non_hai_impost() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_non_hai_impost", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_locale_1_VentilazioneCoerenteHCV() As String
            Get
                Return ResourceManager.GetString("Zona_0_locale_1_VentilazioneCoerenteHCV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_non_hai_collegato_nessu() As String
            Get
                Return ResourceManager.GetString("Zona_0_non_hai_collegato_nessu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_non_hai_indicato_la_str() As String
            Get
                Return ResourceManager.GetString("Zona_0_non_hai_indicato_la_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_0_ponte_1_lunghezza_nulla() As String
            Get
                Return ResourceManager.GetString("Zona_0_ponte_1_lunghezza_nulla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatica() As String
            Get
                Return ResourceManager.GetString("Zona_climatica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_0_hai_attiva() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_0_hai_attiva", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_0_il_valore_() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_0_il_valore_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_0_sistema_ae() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_0_sistema_ae", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_0_sistema_di() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_0_sistema_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_0_sistema_id() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_0_sistema_id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_2_la_portata() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_2_la_portata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_2_la_portata0() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_2_la_portata0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_climatizzata_di_competenz() As String
            Get
                Return ResourceManager.GetString("Zona_climatizzata_di_competenz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_non_climatizzata() As String
            Get
                Return ResourceManager.GetString("Zona_non_climatizzata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_non_climatizzata_0_il_pon() As String
            Get
                Return ResourceManager.GetString("Zona_non_climatizzata_0_il_pon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_non_climatizzata_0_nessun() As String
            Get
                Return ResourceManager.GetString("Zona_non_climatizzata_0_nessun", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZONA_NON_RISCALDATA() As String
            Get
                Return ResourceManager.GetString("ZONA_NON_RISCALDATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_non_riscaldata_o_serra_so() As String
            Get
                Return ResourceManager.GetString("Zona_non_riscaldata_o_serra_so", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_non_riscaldata0() As String
            Get
                Return ResourceManager.GetString("Zona_non_riscaldata0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZONA_NON_RISCALDATA1() As String
            Get
                Return ResourceManager.GetString("ZONA_NON_RISCALDATA1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_non_riscaldata2() As String
            Get
                Return ResourceManager.GetString("Zona_non_riscaldata2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_raffrescata() As String
            Get
                Return ResourceManager.GetString("Zona_raffrescata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_riscaldata() As String
            Get
                Return ResourceManager.GetString("Zona_riscaldata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_riscaldata_di_competenza() As String
            Get
                Return ResourceManager.GetString("Zona_riscaldata_di_competenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zona_riscaldata_valori_di_dett() As String
            Get
                Return ResourceManager.GetString("Zona_riscaldata_valori_di_dett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZONA0() As String
            Get
                Return ResourceManager.GetString("ZONA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zone_0_la_potenza_dei_terminal() As String
            Get
                Return ResourceManager.GetString("Zone_0_la_potenza_dei_terminal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zone_confinanti() As String
            Get
                Return ResourceManager.GetString("Zone_confinanti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zone_confinanti_elementi_vs_te() As String
            Get
                Return ResourceManager.GetString("Zone_confinanti_elementi_vs_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zone_non_riscaldate() As String
            Get
                Return ResourceManager.GetString("Zone_non_riscaldate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zone_riscaldate() As String
            Get
                Return ResourceManager.GetString("Zone_riscaldate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zoom_a_finestra() As String
            Get
                Return ResourceManager.GetString("Zoom_a_finestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Zoom_su_tutto_l_edificio() As String
            Get
                Return ResourceManager.GetString("Zoom_su_tutto_l_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property η_rendimento_medio_globale_sta() As String
            Get
                Return ResourceManager.GetString("η_rendimento_medio_globale_sta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηg_C_Efficienza_media_stagiona() As String
            Get
                Return ResourceManager.GetString("ηg_C_Efficienza_media_stagiona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηg_C_tot_Efficienza_media_stag() As String
            Get
                Return ResourceManager.GetString("ηg_C_tot_Efficienza_media_stag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηg_H_Efficienza_media_stagiona() As String
            Get
                Return ResourceManager.GetString("ηg_H_Efficienza_media_stagiona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηG_H_rendimento_medio_globale_() As String
            Get
                Return ResourceManager.GetString("ηG_H_rendimento_medio_globale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηg_H_tot_Efficienza_media_stag() As String
            Get
                Return ResourceManager.GetString("ηg_H_tot_Efficienza_media_stag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηG_rendimento_medio_globale_st() As String
            Get
                Return ResourceManager.GetString("ηG_rendimento_medio_globale_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηg_W_Efficienza_media_stagiona() As String
            Get
                Return ResourceManager.GetString("ηg_W_Efficienza_media_stagiona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηG_W_Rendimento_medio_globale_() As String
            Get
                Return ResourceManager.GetString("ηG_W_Rendimento_medio_globale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ηg_W_tot_Efficienza_media_stag() As String
            Get
                Return ResourceManager.GetString("ηg_W_tot_Efficienza_media_stag", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
