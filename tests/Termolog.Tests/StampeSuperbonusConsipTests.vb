Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports Xunit

' The prints of the Superbonus statements and of the Consip diagnosis.
Public Class StampeSuperbonusConsipTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i88c_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.prog = New clProgetto
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New Edificio.Edificio(True)
        Return d
    End Function

    <Fact> Sub Risparmio_per_unita_somma_gli_scenari_di_piu_sostituzioni()
        Dim d = Cartella()
        Dim ui = ClGlobal.edificio.UnitàImmobiliari(0)
        Dim collettivo As New Scenario("C", d) With {.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO}
        collettivo.Sostituzioni.Add(New Sostituzione With {.GUID = "A"})
        collettivo.Sostituzioni.Add(New Sostituzione With {.GUID = "B"})
        Dim x As New Scenario("X", d) With {.TipoDiIntervento = Scenario.E_TIPO_REN.REN3}
        x.Sostituzioni.Add(New Sostituzione With {.GUID = "A"})
        x.risparmioEPUI.Add(ui.GUID, 100)
        Dim y As New Scenario("Y", d) With {.TipoDiIntervento = Scenario.E_TIPO_REN.REN3}
        y.Sostituzioni.Add(New Sostituzione With {.GUID = "B"})
        y.risparmioEPUI.Add(ui.GUID, 50)
        Dim scenari As New Scenari(ui.GUID, d) From {collettivo, x, y}
        scenari.Salva(True)

        ' the statement's print reads the scenarios saved for the unit and, per replacement, the unit's saving
        Dim stampa As New Termolog.clStampaAsseverazione
        Dim dammiRisparmio = GetType(Termolog.clStampaAsseverazione).GetMethod("dammiRisparmio", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing,
            {GetType(Scenario), GetType(Edificio.UnitàImmobiliare), GetType(Sostituzione), GetType(List(Of String)).MakeByRefType(), GetType(Double).MakeByRefType()}, Nothing)
        Dim argomenti As Object() = {collettivo, ui, collettivo.Sostituzioni(0), New List(Of String), 0.0}
        dammiRisparmio.Invoke(stampa, argomenti)
        argomenti(2) = collettivo.Sostituzioni(1)
        dammiRisparmio.Invoke(stampa, argomenti)

        ' 100 from the scenario of A plus 50 from the scenario of B
        Assert.Equal(150.0, CDbl(argomenti(4)), 3)
    End Sub

    <Fact> Sub Diagnosi_Consip_senza_risultati_salvati_non_stampa_pagine_di_risultati()
        Cartella()
        Dim stampa As New Termolog.clStampaDiagnosiConsip
        Dim tipo = GetType(Termolog.clStampaDiagnosiConsip)
        tipo.GetMethod("CaricaDati", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(stampa, Nothing)
        Dim pagine = CType(tipo.GetMethod("StampaRisultati", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(stampa, Nothing), List(Of String))
        Assert.Empty(pagine)
    End Sub

    <Fact> Sub Verifiche_scenario_senza_registro_proprio_non_sovrascrivono_il_registro_comune()
        Dim d = Cartella()
        Dim comune As New Termolog.BonusFiscali.clIstanzaDetrazioni(True) With {.guidCentrale = "registro comune"}
        comune.Serialize("")
        Dim scenario As New Scenario(Guid.NewGuid().ToString(), d) With {.TipoDiIntervento = Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus}

        Dim stampa As New Termolog.clStampaInterventoSuperbonus("", "", d)
        GetType(Termolog.clStampaInterventoSuperbonus).GetMethod("stampaVerifiche", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(stampa, {Path.Combine(d, "Superbonus_interventi_verifiche.doc"), scenario, "3"})

        ' the blank register goes under the scenario's own key; the shared one keeps its data
        Assert.Equal("registro comune", Termolog.BonusFiscali.clIstanzaDetrazioni.DeSerialize("").guidCentrale)
        Assert.True(File.Exists(Termolog.BonusFiscali.clIstanzaDetrazioni.RecuperaNomeXML(d, scenario.GUID)))
    End Sub

    <Fact> Sub Portale_Enea_da_progetto_esistente_stampa_generatori_e_colonnine_nei_propri_campi()
        Dim d = Cartella()
        Dim intervento As New clProgetto(TERMOLOG.Strumenti.Programma.Folder_Temp2) With {.SuperBonus = True, .InterventiProgetto = New clInterventi With {.NumeroColonnine = 3}}
        intervento.Salva()
        Dim scenario As New Scenario(Guid.NewGuid().ToString(), d) With {.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO}
        scenario.RisparmioSemplificato = New Dictionary(Of String, Single()) From {{ClGlobal.edificio.GUID, New Single() {1, 0, 2, 0, 0, 0}}}
        ' the building part printed by the linked project, with the generators' and charging points' fields
        Dim parte As New Syncfusion.DocIO.DLS.WordDocument
        parte.AddSection().Body.AddParagraph().AppendField("NumGen", Syncfusion.DocIO.FieldType.FieldMergeField)
        parte.LastSection.Body.AddParagraph().AppendField("NumeroColonnine", Syncfusion.DocIO.FieldType.FieldMergeField)
        parte.Save(Path.Combine(d, "Stampa_asseverazione_ENEA_" & scenario.GUID & ".docx"))
        Try
            Dim stampato = New Termolog.clStampaAsseverazione().StampaPortaleEnea(scenario)
            ' the generators' count is not computed on this path; the charging points come from the linked project
            Assert.Equal({"-", "3"}, New Syncfusion.DocIO.DLS.WordDocument(stampato).GetText().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        Finally
            File.Delete(clProgetto.nomeFileXML(TERMOLOG.Strumenti.Programma.Folder_Temp2))
        End Try
    End Sub

End Class
