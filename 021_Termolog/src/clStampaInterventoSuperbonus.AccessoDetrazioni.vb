' Fills a Word template with the report on which tax deductions a certification scenario qualifies
' for, using Syncfusion DocIO mail merge. The template-path overload opens the document and merges
' one "valutazione" row of building data and SI/NO intervention flags. It then calls the document
' overload once per bonus type, in a fixed order, and saves the result over the template file.
' Each document-overload call builds a one-table DataSet named with a short code for its bonus and
' runs a nested-group merge into the same open document, so the merge settings made at open time
' apply to every group. Both methods use On Error Resume Next, so a failing statement is skipped
' and execution continues with the next one.
Partial Public Class clStampaInterventoSuperbonus

    ''' <summary>
    ''' Opens the file at Template, merges the scenario's evaluation data and the per-bonus tables
    ''' into it, and writes it back to the same path; capitolo becomes the first column of the
    ''' "valutazione" row.
    ''' </summary>
    Private Sub stampaAccessoDetrazioni(ByVal Template As String, ByVal scenario As Archivi.Certificazione.Scenario, ByVal capitolo As String)
        ' Any runtime error from here on moves execution to the next statement, so later merges
        ' and the final Save still run after an earlier step fails.
        On Error Resume Next
        Dim doc As New Syncfusion.DocIO.DLS.WordDocument
        ' FormatType.Automatic lets DocIO detect the file format from the template itself.
        doc.Open(Template, Syncfusion.DocIO.FormatType.Automatic)
        ' These merge options are set once here but also govern every merge done later by the
        ' document overload on this same doc, so a bonus group merged with no rows is dropped from
        ' the output.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        ' With no mapped fields, template merge fields must match the DataTable column names
        ' exactly.
        doc.MailMerge.MappedFields.Clear()

        ' Array holds DictionaryEntry items whose key names the DataTable/group that
        ' ExecuteNestedGroup merges.
        Dim Array As New ArrayList
        Dim entry As DictionaryEntry
        Dim ds As New DataSet
        ' The table name must equal the group name in the template, and each column name must
        ' equal a merge field; column order matters because the row at the Rows.Add call is filled
        ' positionally.
        ds.Tables.Add("valutazione")
        ds.Tables("valutazione").Columns.Add("capitolo", GetType(String))
        ds.Tables("valutazione").Columns.Add("destinazione", GetType(String))
        ds.Tables("valutazione").Columns.Add("residenziale", GetType(String))
        ds.Tables("valutazione").Columns.Add("zonaAB", GetType(String))
        ds.Tables("valutazione").Columns.Add("strumentale", GetType(String))
        ds.Tables("valutazione").Columns.Add("singolaUI", GetType(String))
        ds.Tables("valutazione").Columns.Add("NrUI", GetType(String))
        ds.Tables("valutazione").Columns.Add("nPertinenze", GetType(String))
        ds.Tables("valutazione").Columns.Add("SupDisp", GetType(String))
        ds.Tables("valutazione").Columns.Add("demolizione", GetType(String))
        ds.Tables("valutazione").Columns.Add("2classi", GetType(String))
        ds.Tables("valutazione").Columns.Add("qualitaFaccine", GetType(String))
        ds.Tables("valutazione").Columns.Add("trainante", GetType(String))
        ds.Tables("valutazione").Columns.Add("isoOrizzTrainante", GetType(String))
        ds.Tables("valutazione").Columns.Add("isoParetiTrainante", GetType(String))
        ds.Tables("valutazione").Columns.Add("trainato", GetType(String))
        ds.Tables("valutazione").Columns.Add("isoOrizzTrainato", GetType(String))
        ds.Tables("valutazione").Columns.Add("isoParetiTrainato", GetType(String))
        ds.Tables("valutazione").Columns.Add("coperturaZNR", GetType(String))
        ds.Tables("valutazione").Columns.Add("opacheZNR", GetType(String))
        ds.Tables("valutazione").Columns.Add("serramenti", GetType(String))
        ds.Tables("valutazione").Columns.Add("serramentiTutti", GetType(String))
        ds.Tables("valutazione").Columns.Add("schermature", GetType(String))
        ds.Tables("valutazione").Columns.Add("impianto", GetType(String))
        ds.Tables("valutazione").Columns.Add("impiantoTrainante", GetType(String))
        ds.Tables("valutazione").Columns.Add("trasfCentralizzato", GetType(String))
        ds.Tables("valutazione").Columns.Add("impiantoTrainato", GetType(String))
        ds.Tables("valutazione").Columns.Add("fotovoltaico", GetType(String))
        ds.Tables("valutazione").Columns.Add("batterie", GetType(String))
        ds.Tables("valutazione").Columns.Add("colonnine", GetType(String))
        ds.Tables("valutazione").Columns.Add("bacs", GetType(String))
        ds.Tables("valutazione").Columns.Add("barriere", GetType(String))

        Array.Clear()
        ' Registers "valutazione" as the only group merged by the call at ExecuteNestedGroup
        ' below.
        entry = New DictionaryEntry("valutazione", String.Empty)
        Array.Add(entry)

        ' True when the common-part surface of ceiling or floor is positive, otherwise whether the
        ' roof surface is positive, which amounts to an OR of the three; e.g. ceiling 0, floor 0,
        ' roof 12 gives True.
        Dim ok_isolamento_orizzontali As Boolean = If((scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStrutturaComune(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO) > 0 OrElse scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStrutturaComune(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO) > 0), True, scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStrutturaComune(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) > 0)
        ' When SuperBonusProgettista is set, the design flag replaces the value computed from
        ' surfaces; the same override pattern applies to each flag below.
        If (Archivi.ClGlobal.prog.SuperBonusProgettista) Then ok_isolamento_orizzontali = Archivi.ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali

        ' Uses <> 0 rather than > 0, so any non-zero wall surface, negative included, sets the
        ' flag.
        Dim ok_isolamento_verticali As Boolean = scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStrutturaComune(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) <> 0
        If (Archivi.ClGlobal.prog.SuperBonusProgettista) Then ok_isolamento_verticali = Archivi.ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali

        ' Same rule as the horizontal flag above, but read from SuperficiePerStruttura instead of
        ' SuperficiePerStrutturaComune.
        Dim ok_isolamento_orizzontali_meno25 As Boolean = If((scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStruttura(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO) > 0 OrElse scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStruttura(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO) > 0), True, scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStruttura(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) > 0)
        If (Archivi.ClGlobal.prog.SuperBonusProgettista) Then ok_isolamento_orizzontali_meno25 = Archivi.ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali

        Dim ok_isolamento_verticali_meno25 As Boolean = scenario.ValutazioneDetrazioni.DatiInput.SuperficiePerStruttura(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) <> 0
        If (Archivi.ClGlobal.prog.SuperBonusProgettista) Then ok_isolamento_verticali_meno25 = Archivi.ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali

        ' These flags start False and are set in exactly one branch of the If below.
        Dim ok_isolamento_opaco_ZNR As Boolean
        Dim ok_isolamento_copertura_ZNR As Boolean
        Dim ok_schermature As Boolean
        Dim ok_fotovoltaico As Boolean
        Dim ok_batterie As Boolean
        Dim ok_colonnine As Boolean
        Dim ok_bacs As Boolean
        Dim ok_barriere As Boolean

        ' With SuperBonusProgettista the flags come from the project's declared interventions;
        ' otherwise they are derived from the scenario's input data and sostituzioni.
        If (Archivi.ClGlobal.prog.SuperBonusProgettista) Then
            ok_isolamento_opaco_ZNR = Archivi.ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR
            ok_isolamento_copertura_ZNR = Archivi.ClGlobal.prog.InterventiProgetto.IsolamentoCopertureZNR
            ok_schermature = Archivi.ClGlobal.prog.InterventiProgetto.SchermatureMobili
            ok_fotovoltaico = Archivi.ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico
            ok_batterie = Archivi.ClGlobal.prog.InterventiProgetto.BatterieAccumulo
            ok_colonnine = Archivi.ClGlobal.prog.InterventiProgetto.Colonnine
            ok_bacs = Archivi.ClGlobal.prog.InterventiProgetto.BACS

            ok_barriere = Archivi.ClGlobal.prog.InterventiProgetto.BarriereArchitettoniche

        Else
            ' Each ZNR flag is True only for a strictly positive surface.
            ok_isolamento_opaco_ZNR = scenario.ValutazioneDetrazioni.DatiInput.SuperficieOpacheZNR > 0
            ok_isolamento_copertura_ZNR = scenario.ValutazioneDetrazioni.DatiInput.SuperficieCopertureZNR > 0
            ok_schermature = scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE)
            ok_fotovoltaico = scenario.ValutazioneDetrazioni.DatiInput.InterventoSuSolareFotovoltaico
            ok_batterie = scenario.ValutazioneDetrazioni.DatiInput.PotenzaBatterieFotovoltaico > 0
            ok_colonnine = scenario.HaInstallazioneDiColonnine()
            ok_bacs = scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS)

            ok_barriere = scenario.HaEliminazioneBarriereArchitettoniche()
        End If

        ' Values are positional and must follow the column order defined above; adding a column
        ' means inserting its value at the same position here. singolaUI is the negation of
        ' Condominio. SupDisp is rounded to two decimals and formatted with N2 in the current
        ' culture, e.g. 123.456 becomes "123.46 m²" under an English culture. trainante and
        ' trainato both need InterventoSuStrutture and split on Superficie25, so at most one is
        ' SI. impiantoTrainante and impiantoTrainato split generator interventions on Condominio
        ' with Autonomo/AutonomoW. For example, a condominium with InterventoSuGeneratoreH,
        ' Autonomo set and no W intervention yields NO and SI.
        ds.Tables("valutazione").Rows.Add(capitolo,
            Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(scenario.ValutazioneDetrazioni.DatiInput.Classificazione),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.Residenziale, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.ZonaAB, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.Strumentale, "SI", "NO"),
            IIf(Not scenario.ValutazioneDetrazioni.DatiInput.Condominio, "SI", "NO"),
            scenario.ValutazioneDetrazioni.DatiInput.NrUI.ToString(),
            scenario.ValutazioneDetrazioni.DatiInput.NrPertinenze.ToString(),
            Math.Round(scenario.ValutazioneDetrazioni.DatiInput.Superficie, 2).ToString("N2") & " m²",
            IIf(scenario.ValutazioneDetrazioni.DatiInput.NuovaCostruzione, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.SaltoDueClassi, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiOutput.MiglioratoPrestazione, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.InterventoSuStrutture AndAlso scenario.ValutazioneDetrazioni.DatiOutput.Superficie25, "SI", "NO"),
            IIf(ok_isolamento_orizzontali, "SI", "NO"),
            IIf(ok_isolamento_verticali, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.InterventoSuStrutture AndAlso Not scenario.ValutazioneDetrazioni.DatiOutput.Superficie25, "SI", "NO"),
            IIf(ok_isolamento_orizzontali_meno25, "SI", "NO"),
            IIf(ok_isolamento_verticali_meno25, "SI", "NO"),
            IIf(ok_isolamento_copertura_ZNR, "SI", "NO"),
            IIf(ok_isolamento_opaco_ZNR, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.InterventoSuSerramenti, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.InterventoSuTutteUI, "SI", "NO"),
            IIf(ok_schermature, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratore, "SI", "NO"),
            IIf((scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreH AndAlso Not (scenario.ValutazioneDetrazioni.DatiInput.Condominio AndAlso scenario.ValutazioneDetrazioni.DatiInput.Autonomo)) OrElse (scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreW AndAlso Not (scenario.ValutazioneDetrazioni.DatiInput.Condominio AndAlso scenario.ValutazioneDetrazioni.DatiInput.AutonomoW)), "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.TrasformazioneImpiantoCentralizzato, "SI", "NO"),
            IIf(scenario.ValutazioneDetrazioni.DatiInput.Condominio AndAlso ((scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreH AndAlso scenario.ValutazioneDetrazioni.DatiInput.Autonomo) OrElse (scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreW AndAlso scenario.ValutazioneDetrazioni.DatiInput.AutonomoW)), "SI", "NO"),
            IIf(ok_fotovoltaico, "SI", "NO"),
            IIf(ok_batterie, "SI", "NO"),
            IIf(ok_colonnine, "SI", "NO"),
            IIf(ok_bacs, "SI", "NO"),
            IIf(ok_barriere, "SI", "NO")
        )
        ' Merges the single evaluation row into the "valutazione" group before any bonus group is
        ' processed.
        doc.MailMerge.ExecuteNestedGroup(ds, Array)

        ' SUPERBONUS 110
        ' SUPERBONUS 90
        ' SUPERBONUS 70
        ' SUPERBONUS 65
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        ' Each call merges one bonus table into the same doc. Its group stays filled only when the
        ' scenario's access result for that bonus is accessible; otherwise it is merged empty and
        ' removed by the options set after Open.
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90)
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70)
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65)

        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE)

        ' BONUS BARRIERE
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE)

        ' The five Ecobonus variants map to the groups "75", "70", "65", "60" and "50" in the
        ' document overload.
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA)
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25)
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS)
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        stampaAccessoDetrazioni(doc, scenario, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI)

        ' Saving to Template overwrites the input template, so that path ends up holding the
        ' filled report; Close then releases the document.
        doc.Save(Template)
        doc.Close()

    End Sub

    ''' <summary>
    ''' Stampa nel documento word il template 'AccessoDetrazioni.doc' dinamico a seconda del tipo di bonus.
    ''' </summary>
    ''' <param name="doc">Documento word in cui viene inserito il template</param>
    ''' <param name="scenario">Scenario da analizzare</param>
    ''' <param name="tipoBonus">Tipo di bonus</param>
    Private Sub stampaAccessoDetrazioni(ByVal doc As Syncfusion.DocIO.DLS.WordDocument, ByVal scenario As Archivi.Certificazione.Scenario, ByVal tipoBonus As Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS)
        ' Merges into doc the table for one bonus type, using spesa, detrazione and note fields
        ' inside a group whose name depends on tipoBonus.
        On Error Resume Next
        Dim Array As New ArrayList
        Dim entry As DictionaryEntry
        ' NomeTAB is both the DataTable name and the template group name, so each string here must
        ' match a group in the template; a type without a Case keeps its initial value.
        Dim NomeTAB As String = String.Empty
        Select Case tipoBonus
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS
                NomeTAB = "110"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90
                NomeTAB = "SB90"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70
                NomeTAB = "SB70"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65
                NomeTAB = "SB65"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE
                NomeTAB = "90"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE
                NomeTAB = "barriere"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA
                NomeTAB = "75"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25
                NomeTAB = "70"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS
                NomeTAB = "65"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25
                NomeTAB = "60"
            Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI
                NomeTAB = "50"
        End Select

        ' All three columns are strings because the amounts are formatted before being added.
        Dim dsv As New DataSet
        dsv.Tables.Add(NomeTAB)
        dsv.Tables(NomeTAB).Columns.Add("spesa", GetType(String))
        dsv.Tables(NomeTAB).Columns.Add("detrazione", GetType(String))
        dsv.Tables(NomeTAB).Columns.Add("note", GetType(String))

        ' The dictionary key selects the group to merge, the same way as the "valutazione" entry
        ' in the template-path overload.
        entry = New DictionaryEntry(NomeTAB, String.Empty)
        Array.Add(entry)

        ' Looks up the scenario's computed access result for this bonus type; a missing entry is
        ' handled by the IsNot Nothing test below.
        Dim accessoDetrazione As Archivi.Certificazione.AccessoDetrazione = scenario.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(tipoBonus)
        ' A row is added only for an accessible bonus. Amounts use "#,0.00" in the current
        ' culture, e.g. 12345.6 becomes "12,345.60" under English settings, and notes go through
        ' filtraTagHTML before merging.
        If (accessoDetrazione IsNot Nothing AndAlso accessoDetrazione.Accessibile) Then
            dsv.Tables(NomeTAB).Rows.Add(accessoDetrazione.SpesaDetraibile.ToString("#,0.00"),
                            accessoDetrazione.Detrazione.ToString("#,0.00"),
                            filtraTagHTML(accessoDetrazione.Note)
            )

            ' Merges the one-row table into the bonus group.
            doc.MailMerge.ExecuteNestedGroup(dsv, Array)
        Else
            ' The merge also runs with an empty table, so the group is still processed and, under
            ' RemoveEmptyGroup set by the caller, left out of the output.
            doc.MailMerge.ExecuteNestedGroup(dsv, Array)
        End If
    End Sub

End Class
