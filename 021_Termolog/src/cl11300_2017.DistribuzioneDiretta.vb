' For every aeraulic plant system, copies the monthly heat need Qhr into the direct distribution
' input Qd_in for each heated month, so air distribution passes the need through with no loss
' added. The values are also written to a text report named
' H_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema. Months that are not heated are skipped and
' keep whatever Qd_in already held.
Imports Termolog.Archivi

Imports System.Text

Imports Termolog.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300
#Region "Epix 5"

    Private Sub Epix5_H_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema()
        ' Any runtime error skips only the failing statement, so a bad system leaves its value
        ' unchanged and the report is still written.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_fabbisogno_ingresso_di4)

        Dim sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema As New StringBuilder

        For Each oSistema As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)

            sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.Append("Sistema impiantistico: ")
            sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.AppendLine(oSistema.Nome)

            For index = 0 To 11

                If progettoCorrente.MeseRiscaldato(index) Then

                    sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.Append("Mese: ")
                    sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.AppendLine(MonthName(index + 1, False))

                    ' Direct distribution adds no losses: with a January Qhr of 1200, the January
                    ' Qd_in is also 1200.
                    oSistema.outDISDir.Qd_in(index) = oSistema.outFABB.Qhr(index)

                    sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.Append("Qd in: ")
                    sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.AppendLine(oSistema.outDISDir.Qd_in(index))


                    sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

                End If
            Next
            sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)
        Next

        swrScriviTXT("H_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema", sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.ToString)
        sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema.Clear()
        sbH_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema = Nothing

    End Sub


#End Region


End Class
