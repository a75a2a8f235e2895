' The solar thermal project's report (its entry point was in no file; written from its callers): frmStampa sets the
' p_chkStampa sections, the print command prints them and opens the document; closing the program with "save the
' report" (checkaPerDiagnosi) saves it where the main program's reports look for it.
Namespace Solare
    Partial Public Class clSolare

        Public Sub Stampa(apriDOCAllaFine As Boolean, perDiagnosi As Boolean)
            Dim r As New RelazioneSolare("Relazione impianto solare termico")
            If p_chkStampa_CopDatiGen Then
                r.Capitolo("Dati generali")
                r.Riga("Comune", p_Comune)
                r.Riga("Collettore", Trim(Marca & " " & Modello))
                r.Riga("Descrizione", Descrizione)
            End If
            If p_chkStampa_Clima Then
                r.Capitolo("Dati climatici")
                r.Riga("Latitudine [°]", Format(Latitudine, "0.00"))
                r.Mensile("Temperatura esterna [°C]", Function(m) p_Testerna(m - 1))
                r.Mensile("Irradiazione diretta + diffusa [kWh/m²]", Function(m) p_Hdiffusa_piu_diretta_kWh(m - 1))
            End If
            If p_chkStampa_Ombre Then
                r.Capitolo("Ombreggiamenti")
                r.Mensile("Energia captata senza ostruzioni [kWh]", Function(m) p_EnergiaCaptata_NONTieneConto_Ostruzioni(m - 1))
                r.Mensile("Energia captata con ostruzioni [kWh]", Function(m) p_EnergiaCaptata_TieneConto_Ostruzioni(m - 1))
            End If
            If p_chkStampa_Impianto Then
                r.Capitolo("Impianto")
                For Each p In Pannelli
                    r.Riga("Collettori", p.Numero & " x " & Format(p.Area, "0.00") & " m², inclinazione " & Format(p.Inclinazione, "0") & "°, azimut " & Format(p.Azimut, "0") & "°")
                Next
                r.Riga("Acqua calda sanitaria", If(SiACS, "sì", "no"))
                r.Riga("Riscaldamento", If(SiRISC, "sì", "no"))
            End If
            If p_chkStampa_Fabbisogno Then
                r.Capitolo("Fabbisogno")
                r.Mensile("Fabbisogno ACS + riscaldamento [kWh]", Function(m) p_QhW(m - 1))
            End If
            If p_chkStampa_Calcoli Then
                r.Capitolo("Calcoli")
                r.Mensile("Energia captata convertita [kWh]", Function(m) p_EnergiaCaptataConvertita(m - 1))
                r.Mensile("Frazione solare", Function(m) p_f(m - 1))
            End If
            If p_chkStampa_Riassunto Then
                r.Capitolo("Riassunto")
                r.Riga("Energia captata convertita annuale [kWh]", Format(p_EnergiaCaptataConvertita.Take(12).Sum(), "0.0"))
                r.Riga("Fabbisogno annuale [kWh]", Format(p_QhW.Take(12).Sum(), "0.0"))
            End If
            r.Salva(foldertemp, If(perDiagnosi, "SolareTermico_" & IO.Path.GetFileNameWithoutExtension(p_pathSlrX), "Relazione_SolareTermico"), apriDOCAllaFine)
        End Sub

    End Class
End Namespace
