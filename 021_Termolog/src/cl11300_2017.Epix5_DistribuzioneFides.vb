' For every system that is hydronic or aeraulic, sums the design emission power of its active
' branches across all heated zones into outFI.Fi_des. Each total is logged to the
' H_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici report. Branches are picked per
' zone by the system GUID and the current plant state StatoIMPIANTO_H, so a system with no active
' branch logs the value Fi_des held before.
Imports Termolog.Archivi

Imports System.Text

Imports Termolog.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300
#Region "Epix 5"
    Private Sub Epix5_H_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici()
        ' A failing branch call skips only that addition, and the loops and the report carry on.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_distribuzione_idronica0)

        Dim sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici As New StringBuilder

        For Each oSistemaImpiantistico As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            If oSistemaImpiantistico.IsIdronico OrElse oSistemaImpiantistico.IsAeraulico Then
                'Fi_des

                sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici.Append("Sistema impiantistico: ")
                sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici.AppendLine(oSistemaImpiantistico.Nome)

                For Each ZonaRiscaldata As clZonaRiscaldata_11300 In ZoneRiscaldate
                    For Each Ramificazione As cl_Ramificazione_H In ZonaRiscaldata.Get_Ramificazioni_H_Attive_Di_Un_SI_H(oSistemaImpiantistico.GUID, StatoIMPIANTO_H)
                        ' The sum adds onto the existing Fi_des, so it is the plain total only if
                        ' Fi_des starts at zero: branches of 8 and 12 in two zones give 20.
                        oSistemaImpiantistico.outFI.Fi_des += Ramificazione.PotenzaEmissione(Edificio, progettoCorrente, True)
                    Next
                Next

                sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici.Append("Fi_des come sommatoria ramificazioni: ")
                sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici.AppendLine(oSistemaImpiantistico.outFI.Fi_des)

                '-------------------------------------------------------------------------------------------------------

                sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici.AppendLine(String.Empty)

            End If
        Next

        swrScriviTXT("H_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici", sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici.ToString)
        sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici.Clear()
        sbH_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici = Nothing

    End Sub

#End Region

End Class
