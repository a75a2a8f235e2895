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
            ' The thermal calculation's figures, as its results page shows them (kWh, fractions in %).
            If p_chkStampa_Calcoli Then
                r.Capitolo("Calcoli")
                If SiACS Then
                    r.Mensile("Qgn,out,W fabbisogno per acqua calda sanitaria [kWh]", Function(m) Q_gn_w_out(m))
                    r.Mensile("Qsol,out,W energia solare prodotta per acqua calda sanitaria [kWh]", Function(m) Q_sol_out_W(m))
                    r.Mensile("fW frazione solare dell'acqua calda sanitaria [%]", Function(m) FrazioneSolare_W(m) * 100)
                End If
                If SiRISC Then
                    r.Mensile("Qgn,out,H fabbisogno per riscaldamento [kWh]", Function(m) QH_gn_out(m))
                    r.Mensile("Qsol,out,H energia solare prodotta per riscaldamento [kWh]", Function(m) Q_sol_out_H(m))
                    r.Mensile("fH frazione solare del riscaldamento [%]", Function(m) FrazioneSolare_H(m) * 100)
                End If
            End If
            If p_chkStampa_Riassunto Then
                r.Capitolo("Riassunto")
                If SiACS Then
                    r.Riga("Qgn,out,W fabbisogno annuale per acqua calda sanitaria [kWh]", Format(Q_gn_w_out_TOTALE, "#,##0.0"))
                    r.Riga("Qsol,out,W energia solare annuale per acqua calda sanitaria [kWh]", Format(Q_sol_out_W_TOTALE, "#,##0.0"))
                    r.Riga("fW frazione solare annuale dell'acqua calda sanitaria [%]", Format(FrazioneSolare_W_TOTALE * 100, "#,##0.00"))
                End If
                If SiRISC Then
                    r.Riga("Qgn,out,H fabbisogno annuale per riscaldamento [kWh]", Format(QH_gn_out_TOTALE, "#,##0.0"))
                    r.Riga("Qsol,out,H energia solare annuale per riscaldamento [kWh]", Format(Q_sol_out_H_TOTALE, "#,##0.0"))
                    r.Riga("fH frazione solare annuale del riscaldamento [%]", Format(FrazioneSolare_H_TOTALE * 100, "#,##0.00"))
                End If
            End If
            r.Salva(foldertemp, If(perDiagnosi, "SolareTermico_" & IO.Path.GetFileNameWithoutExtension(p_pathSlrX), "Relazione_SolareTermico"), apriDOCAllaFine)
        End Sub

    End Class
End Namespace
