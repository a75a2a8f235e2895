#If FV20 Then
' The photovoltaic project's report (its entry point was in no file; written from its callers): frmStampa sets the
' chkStampa sections, Relazione prints them and opens the document; closing the program with "save the report"
' (checkaPerDiagnosi: every section but the summary) saves it where the main program's reports look for it.
Namespace Solare
    Partial Public Class clSolarePhv

        Public Sub Stampa(apriDOCAllaFine As Boolean, perDiagnosi As Boolean)
            Dim r As New RelazioneSolare("Relazione impianto solare fotovoltaico")
            If chkStampa_CopDatiGen Then
                r.Capitolo("Dati generali")
                r.Riga("Descrizione", Descrizione)
                r.Riga("Comune", Comune)
                r.Riga("Data del progetto", DataProgetto.ToShortDateString)
                r.Riga("Pannello", Trim(Marca & " " & Modello))
            End If
            If chkStampa_Clima Then
                r.Capitolo("Dati climatici")
                r.Riga("Latitudine [°]", Format(Latitudine, "0.00"))
                r.Mensile("Irradiazione diretta + diffusa [kWh/m²]", Function(m) Hdiffusa_piu_diretta_kWh(m))
            End If
            If chkStampa_Ombre Then
                r.Capitolo("Ombreggiamenti")
                r.Mensile("Fattore di ombreggiamento", Function(m) fpv_NonAutomatica(m))
            End If
            If chkStampa_Impianto Then
                r.Capitolo("Impianto")
                r.Riga("Numero di pannelli", NumeroTotalePannelli)
                r.Riga("Area di captazione [m²]", Format(AreaTotaleCaptazione, "0.00"))
                r.Riga("Inclinazione [°]", Format(Inclinazione, "0"))
                r.Riga("Azimut [°]", Format(Azimut, "0"))
            End If
            If chkStampa_CarichiElettrici Then
                r.Capitolo("Carichi elettrici")
                r.Mensile("Carico elettrico [kWh]", Function(m) CaricoElettricoMensile(m))
                r.Riga("Carico elettrico annuale [kWh]", Format(CaricoElettricoAnnuale, "0.0"))
            End If
            If chkStampa_Calcoli Then
                r.Capitolo("Calcoli")
                r.Mensile("Energia prodotta [kWh]", Function(m) EnergiaCaptataConvertita(m))
                r.Mensile("Copertura del carico elettrico", Function(m) FrazioneCoperturaCaricoElettricoMensile(m))
            End If
            If chkStampa_Riassunto Then
                r.Capitolo("Riassunto")
                r.Riga("Energia prodotta annuale [kWh]", Format(EnergiaCaptataConvertitaAnnuale, "0.0"))
                r.Riga("Carico elettrico annuale [kWh]", Format(CaricoElettricoAnnuale, "0.0"))
                r.Riga("Copertura annuale del carico", Format(FrazioneCoperturaCaricoElettricoAnnuale, "0.00"))
            End If
            NomeFileFinale = r.Salva(folderTemp, If(perDiagnosi, "SolareFotovoltaico_" & GUID, "Relazione_SolareFotovoltaico"), apriDOCAllaFine)
        End Sub

    End Class
End Namespace
#End If
