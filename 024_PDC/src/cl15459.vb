' Builds and runs an economic evaluation for a generator. The purchase cost is the only initial
' cost, and the project's actual and virtual fuel costs are two periodic revenue entries, with
' fixed R, Ri, Periodo and Payback values. It reads frmMAIN.ilProgetto, which must be loaded
' first.
Imports TERMOLOG.Archivi.Certificazione

Public Class cl15459
    Public Shared Function calcola(costoGeneratore As Double) As ValutazioneEconomica
        Dim calcolo As New ValutazioneEconomica

        Dim cost As New clCosto
        cost.Costo = costoGeneratore
        cost.Quantita = 1
        calcolo.DatiInput.CostiIniziali.Add(cost)


        cost = New clCosto
        ' Entered negated so the actual fuel cost stands against the virtual one; for example,
        ' 1200 is entered as -1200.
        cost.Costo = frmMAIN.ilProgetto.costocombustibile * -1
        cost.Quantita = 1
        calcolo.DatiInput.RicaviPeriodici.Add(cost)

        cost = New clCosto
        cost.Costo = frmMAIN.ilProgetto.costocombustibileVirtuale
        cost.Quantita = 1
        calcolo.DatiInput.RicaviPeriodici.Add(cost)

        calcolo.DatiInput.R = 4
        calcolo.DatiInput.Ri = 1
        calcolo.DatiInput.Periodo = 10
        calcolo.DatiInput.Payback = 8
        calcolo.Calcola(Nothing, Nothing)
        Return calcolo
    End Function
End Class
