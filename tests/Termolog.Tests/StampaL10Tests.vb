Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Termolog.VerificheDiLegge
Imports Xunit

' The Legge 10 report's chapters as clStampaL10_sf prints them.
Public Class StampaL10Tests

    ''' <summary>Chapter 9 (the shipped template, copied to the user's Templates folder as the start steps copy it) of a
    ''' Piemonte building whose two dwellings, heated each on its own, have the same name: the transmittance checks of both
    ''' dwellings are printed, 0.250 and 0.280 against the limit.</summary>
    <Fact> Sub Capitolo9_Piemonte_stampa_le_trasmittanze_di_due_unita_con_lo_stesso_nome()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Directory.CreateDirectory(Programma.Folder_Templates())
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "L10_Schema123_CAP_09_sf.doc"), Path.Combine(Programma.Folder_Templates(), "L10_Schema123_CAP_09_sf.doc"), True)
        ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False
        ClGlobal.edificio.UnitàImmobiliari(0).Nome = "Alloggio"
        ClGlobal.edificio.UnitàImmobiliari.Add(New Edificio.UnitàImmobiliare("Alloggio") With {.GUID = Guid.NewGuid().ToString()})
        For Each coppia In {Tuple.Create(ClGlobal.edificio.UnitàImmobiliari(0).GUID, 0.25), Tuple.Create(ClGlobal.edificio.UnitàImmobiliari(1).GUID, 0.28)}
            Dim v As New clVerificheLegge90
            For k = 1 To 4
                v.Piemonte_Trasmittanza.ElementiVerificati.Add(New clElementoVerificato With {.Valore = coppia.Item2, .Limite = 0.3, .Verificato = True, .VerificaOK = True})
            Next
            v.Serialize(coppia.Item1)
        Next

        Dim uscita = Path.Combine(ClGlobal.folderTemp, "Capitolo9.doc")
        Dim stampa As New Termolog.clStampaL10_sf
        ' the municipality is in Piemonte (set after the print's own envelope calculation, which reloads it from the archive)
        ClGlobal.prog.istanzaComune = New Global.TERMOLOG.Archivi.Elementi.Comune With {.IDRegione = Global.TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Piemonte}
        stampa.stampaCap9(uscita, New Dictionary(Of String, String) From {{"DATA_DOC", "01/03/2025"}}, New Dictionary(Of String, String), ClGlobal.edificio.GUID)

        Dim testo = New Syncfusion.DocIO.DLS.WordDocument(uscita).GetText()
        Assert.Contains("Valore_Ver_TRAS: " & 0.25.ToString("N3"), testo)
        Assert.Contains("Valore_Ver_TRAS: " & 0.28.ToString("N3"), testo)
    End Sub

End Class
