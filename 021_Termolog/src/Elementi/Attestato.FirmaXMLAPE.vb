' Supports the attestato output. One routine totals a unit's yearly solar contribution. One
' records an XML export through the statistics service. One prepares the CENED HTML attestato by
' setting GUID and interoEdificio and then passing the work to the shared HTML builder. The solar
' total reads either the building's centralized calculation units or the unit's own 2013 units,
' depending on the building's central-heating flag.
Imports System.Math

Namespace Elementi
Partial Public Class Attestato

    'problema -> richiamata da tutti gli attestati

    Private Function PnSolare(ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare) As Double
        Dim ris As Double
        ' Multiplying by this constant divides by 3.6, so a monthly value of 36 adds 10 to the
        ' total.
        Const ConvEnergia As Double = 0.2777777777777778

        'verifica ui interno o centralizzato
        If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = True Then
            For m As Integer = 0 To 11
                ris += DettagliImpianto.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out(m) * ConvEnergia
                ris += DettagliImpianto.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out(m) * ConvEnergia
                ris += DettagliImpianto.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out(m) * ConvEnergia
                ris += DettagliImpianto.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out(m) * ConvEnergia
                ris += DettagliImpianto.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out(m) * ConvEnergia
            Next
        Else
            For m As Integer = 0 To 11
                ris += ui.out_UnitaCalcoloH_2013.Q_sol_out(m) * ConvEnergia
                ris += ui.out_UnitaCalcoloW_2013.Q_sol_out(m) * ConvEnergia
                ris += ui.out_UnitaCalcoloC_2013.Q_sol_out(m) * ConvEnergia
                ris += ui.out_UnitaCalcoloL_2013.Q_sol_out(m) * ConvEnergia
                ris += ui.out_UnitaCalcoloV_2013.Q_sol_out(m) * ConvEnergia

                ris += ui.out_UnitaCalcoloT_2013.Q_sol_out(m) * ConvEnergia 'ver 1.4.7 - aggiunto termico estate
            Next

        End If
        Return ris
    End Function

    Shared Sub FirmaXMLAPE(fileXML As String, payload As String)
        ' Any error in the statistics call is swallowed, so the caller never sees an exception
        ' from it.
        On Error Resume Next
        TERMOLOG.Strumenti.Statistica.Stat_EsportaXML(TERMOLOG.Strumenti.Statistica.E_STATISTICA.EsportaXML_APE, TERMOLOG.Strumenti.Abilitazione.EmailCliente(), CStr(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong()), payload)
        Exit Sub

    End Sub


    'ver 1.4.1.9

    'ver 1.4.2.2
    Public Function daRisultatiAIstanzaAPEHtmlCENED(ByRef DatiGenerali As DatiGeneraliPerStampa) As clApeHtml
        ' interoEdificio becomes true when this GUID is empty or equals the building's GUID,
        ' meaning the certificate covers the whole building.
        GUID = Termolog.CENED20.ClCENED_Plus_2_0.GetLastGUID()
        'se guid=Guid.Empty (non definito) allora è dell'intero edificio
        interoEdificio = (GUID = "" OrElse GUID = TERMOLOG.Archivi.ClGlobal.edificio.GUID)
        Return daRisultatiAIstanzaAPEHtml(DatiGenerali, False, False, False)
    End Function

End Class
End Namespace
