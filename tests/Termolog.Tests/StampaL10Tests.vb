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

    ''' <summary>Chapter 5's generator sheets of a dwelling with a hot-water plant (an electric heater serving hot water
    ''' only) and a cooling plant (a heat pump), each found by its own system: both sheets are written.</summary>
    <Fact> Sub Capitolo5_generatori_di_acs_e_di_raffrescamento_hanno_la_loro_scheda()
        FinestraPulsantiTests.FinestraConNuovoProgetto()
        ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = False
        ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False
        Dim ui = ClGlobal.edificio.UnitàImmobiliari(0)
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.GUID_UI = ui.GUID, .boolRaffrescamentoPresente = True}
        zona.Ramificazioni_W = New cl_Collezione_Ramificazioni_W From {New cl_Ramificazione_W("SIW")}
        zona.Ramificazioni_C = New cl_Collezione_Ramificazioni_C From {New cl_Ramificazione_C("SIC") With {.boolAttiva_2013 = True}}
        ClGlobal.edificio.SistemiImpiantistici_W.Add(New cl_SistemaImpiantistico_W With {.GUID = "SIW"})
        ClGlobal.edificio.SistemiImpiantistici_C.Add(New cl_SistemaImpiantistico_C With {.GUID = "SIC"})
        Dim risultati As New clCertificazione_OUTPUT With {.CentraliTermiche_H = New cl_CollezioneCentraleTermica, .CentraliTermiche_W = New cl_CollezioneCentraleTermica, .CentraliTermiche_C = New cl_CollezioneCentraleTermica}
        Dim acs As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W) With {.GUID_SI_W = "SIW"}
        Dim raff As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) With {.GUID_SI_C = "SIC"}
        For Each c In {Tuple.Create(acs, CType(New clGeneratore_EnergiaElettrica(ClGlobal.folderTemp, acs.GUID, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W) With {.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA}, clGeneratoreBase_XML), risultati.CentraliTermiche_W),
                       Tuple.Create(raff, CType(New clPompaDiCalore(ClGlobal.folderTemp, raff.GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C), clGeneratoreBase_XML), risultati.CentraliTermiche_C)}
            Dim ct = c.Item1, id = 1 + CInt(ct.Servizio)
            c.Item2.GUID_XML = "G" & ct.Servizio.ToString()
            ct.generatori_XML = New clCollezioneGeneratoreBase_XML From {c.Item2}
            ct.generatori_DB = New clCollezioneGeneratore_DB From {New clGeneratore_DB With {.ID = id, .GUID_XML = c.Item2.GUID_XML}}
            ct.generatori_CALCOLO = New clCollezioneGeneratoreCalcolo_2013 From {New clGeneratore_Calcolo_2013 With {.ID_DB = id}}
            ClGlobal.edificio.CentraliTermiche.Add(ct)
            c.Item3.Add(ct)
        Next

        Dim stampa As New Termolog.clStampaL10_sf
        Dim zr As New Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp)
        zr.Add(zona)
        GetType(Termolog.clStampaL10_sf).GetField("ZR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(stampa, zr)
        Dim fogli = stampa.stampaCap5_GENERATORI(Path.Combine(ClGlobal.folderTemp, "Capitolo5.doc"), New Dictionary(Of String, String), ui, risultati)

        Assert.Equal({"Capitolo5_gen_GW.doc", "Capitolo5_gen_GC.doc"}, fogli.Select(Function(x) Path.GetFileName(x)))
    End Sub

End Class
