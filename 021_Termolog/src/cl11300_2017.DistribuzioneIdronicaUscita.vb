' Sets the output of hydronic distribution, Qd_out, for each hydronic plant system and heated
' month, and writes the values to the H_Distribuzione_Idronica_Uscita report. The source depends
' on the system's method. Tabular only reads the need Qhr. Any other combination reads the
' secondary input Qd_in_sc that Epix8_H_Distribuzione_Idronica_Secondaria accumulates, so for
' those systems that method must run first. Epix8_H_Distribuzione_Idronica_Tabellare reads the
' Qd_out set here.
Imports Termolog.Archivi

Imports System.Text

Imports Termolog.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300
#Region "Epix 5"


    Private Sub Epix5_H_Distribuzione_Idronica_Uscita()
        ' On error, execution resumes at the next statement, so one failed month leaves its Qd_out
        ' as it was and the report is still written.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_uscita_distribuzione_i0)

        Dim sbH_Distribuzione_Idronica_Uscita As New StringBuilder

        For Each oSistemaImpiantistico As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO)

            sbH_Distribuzione_Idronica_Uscita.Append("Sistema impiantistico: ")
            sbH_Distribuzione_Idronica_Uscita.AppendLine(oSistemaImpiantistico.Nome)

            For index = 0 To 11

                If progettoCorrente.MeseRiscaldato(index) Then

                    sbH_Distribuzione_Idronica_Uscita.Append("Mese: ")
                    sbH_Distribuzione_Idronica_Uscita.AppendLine(MonthName(index + 1, False))

                    ' Tabular without detailed uses Qhr. A system flagged detailed, or flagged
                    ' neither way, takes Qd_in_sc instead.
                    If oSistemaImpiantistico.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 AndAlso Not oSistemaImpiantistico.DistribuzioneIdronica.Si_Distribuzione_Dettagliata_2013 Then
                        oSistemaImpiantistico.outDISIdro.Qd_out(index) = oSistemaImpiantistico.outFABB.Qhr(index)
                    Else
                        oSistemaImpiantistico.outDISIdro.Qd_out(index) = oSistemaImpiantistico.outDISIdro.Qd_in_sc(index)
                    End If

                    sbH_Distribuzione_Idronica_Uscita.Append("Qd_out: ")
                    sbH_Distribuzione_Idronica_Uscita.AppendLine(oSistemaImpiantistico.outDISIdro.Qd_out(index))

                    sbH_Distribuzione_Idronica_Uscita.AppendLine(String.Empty)

                End If
            Next
            sbH_Distribuzione_Idronica_Uscita.AppendLine(String.Empty)
        Next

        swrScriviTXT("H_Distribuzione_Idronica_Uscita", sbH_Distribuzione_Idronica_Uscita.ToString)
        sbH_Distribuzione_Idronica_Uscita.Clear()
        sbH_Distribuzione_Idronica_Uscita = Nothing

    End Sub


#End Region

End Class
