''' <summary>Named codes of cmbTipoRegolazione / cmbCaratteristiche (see Regolazione_Tipo, Stampa_Regolazione_Caratteristiche) the plant wizard sets.</summary>
Partial Public Class cl_Ramificazione_H
    Public Enum E_REGOLAZIONE_Hternario_senzaInverter
        Regolazione_tutto_o_nulla = 0
        Regolazione_con_Termostatizzazione = 4
    End Enum

    Public Enum E_CARATTERISTICHE_INERZIALI_Hbinario
        Potenze_medio_basse_non_in_pavimento_manufatti_a_parete = 0
    End Enum
End Class
