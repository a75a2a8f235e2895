' Builds the verification chapter of a Word report by mail-merging a .doc template with tables of
' verification results for one scenario, then saving the merged document to the same path it
' opened. The single method first loads two stores. The deduction instance supplies check states
' and congruity data. The legal-verification results are held either as one object or, for
' non-centralized IsLombardia SuperBonusProgettista projects, as one object per property unit.
' Each section then builds a fresh one-table DataSet named after a template group, fills rows from
' the stores that apply, and runs a nested-group merge. Because empty groups are removed, most
' sections end by merging a marker table: with one empty row the marker group is kept, with none
' it is erased.
Partial Public Class clStampaInterventoSuperbonus
    ''' <summary>
    ''' Takes the template path, the scenario whose checks are printed and the chapter label for the
    ''' first table. It also reads the class members pProgettoCorrente, pGUID_CERTIFICAZIONE and
    ''' edificio and several global archive flags. It returns nothing and reports no error to the
    ''' caller. Sections run in a fixed order, and the variables template_Dt, array, ele, el and
    ''' richiesto are reused from one section to the next.
    ''' </summary>
    Private Sub stampaVerifiche(ByVal Template As String, ByVal scenario As Archivi.Certificazione.Scenario, ByVal capitolo As String)
        ' On Error Resume Next makes any statement that throws be skipped, with execution
        ' continuing at the next statement. A null object, a short element list or a failed lookup
        ' therefore yields a missing row, a missing cell or an empty table rather than an
        ' exception, and the merges that follow still run. Keep this in mind when adding code: an
        ' error no longer stops the document from being saved.
        On Error Resume Next

        ' Holds the deduction instance. Its StatoVerifiche values gate several sections, and its
        ' congruità_INTERVENTO feeds the intervention wording and the scenario surface table.
        Dim mIstanzaDET As BonusFiscali.clIstanzaDetrazioni = Nothing

        ' mIstanzaDET was set to Nothing on the line above, so this block runs on every call.
        If (mIstanzaDET Is Nothing) Then
            ' PROGETTO and REN_NuoviInterventiSuperbonus scenarios keep their own deduction
            ' instance keyed by the scenario GUID. Every other scenario type reads the instance
            ' stored with an empty string as key.
            If (scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO) Or (scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus) Then

                mIstanzaDET = Termolog.BonusFiscali.clIstanzaDetrazioni.DeSerialize(scenario.GUID)
            Else
                mIstanzaDET = Termolog.BonusFiscali.clIstanzaDetrazioni.DeSerialize("")
            End If

            ' When nothing was stored under the key, a new instance is built with the argument
            ' True. It is serialized at once under the same key chosen above, so a later call
            ' reads it back instead of creating another one.
            If (mIstanzaDET Is Nothing) Then

                mIstanzaDET = New BonusFiscali.clIstanzaDetrazioni(True)
                ' This repeats the key choice made for DeSerialize, so the new instance is written
                ' back under the key it was looked up with.
                If (scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO) Or (scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus) Then
                    mIstanzaDET.Serialize(scenario.GUID)
                Else
                    mIstanzaDET.Serialize("")
                End If

            Else

            End If
        End If

        ' Scratch list of verified elements. Most sections replace it with a new list before
        ' collecting, so contents never carry over between tables.
        Dim ele As List(Of VerificheDiLegge.clElementoVerificato) = Nothing

        ' The result object that most sections read. It stays Nothing only when every load path
        ' below fails or the unit loop never runs.
        Dim mVerificaDiLegge As VerificheDiLegge.clVerificheLeggeDetrazioni = Nothing
        ' Maps each property unit's GUID to that unit's own result object. It is filled only for
        ' SuperBonusProgettista projects with IsLombardia set and heating that is not centralized;
        ' in every other case it stays empty, so the per-unit loops below do nothing.
        Dim mElencoIstanzeVerificheLeggeNumerate As New Dictionary(Of String, VerificheDiLegge.clVerificheLeggeDetrazioni)

        ' Three loading paths. SuperBonusProgettista projects with centralized heating under
        ' IsLombardia, and SuperBonusProgettista projects outside IsLombardia, load with two empty
        ' keys. Non-centralized IsLombardia projects load one object per unit. Projects that are
        ' not SuperBonusProgettista load with the scenario GUID as second key.
        If (pProgettoCorrente.SuperBonusProgettista) Then
            If (pProgettoCorrente.IsLombardia) Then
                If (Termolog.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento) Then
                    mVerificaDiLegge = VerificheDiLegge.clVerificheLeggeDetrazioni.DeSerialize(String.Empty, String.Empty)
                Else
                    ' mVerificaDiLegge is reassigned on every pass. After the loop it holds the
                    ' last unit's object, or stays Nothing when the building has no units. Later
                    ' sections that read mVerificaDiLegge directly therefore see only that last
                    ' unit.
                    For i = 0 To Termolog.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        mVerificaDiLegge = New VerificheDiLegge.clVerificheLeggeDetrazioni
                        mVerificaDiLegge = VerificheDiLegge.clVerificheLeggeDetrazioni.DeSerialize(Termolog.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID, "")
                        ' A repeated unit GUID makes Dictionary.Add throw. The error handler skips
                        ' the add, so the first unit with that GUID keeps its entry. A unit whose
                        ' DeSerialize returned Nothing is still added, with a Nothing value, which
                        ' is why every later loop tests for Nothing.
                        mElencoIstanzeVerificheLeggeNumerate.Add(Termolog.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID, mVerificaDiLegge)
                    Next
                End If
            Else
                mVerificaDiLegge = VerificheDiLegge.clVerificheLeggeDetrazioni.DeSerialize(String.Empty, String.Empty)
            End If
        Else
            ' Projects that are not SuperBonusProgettista pass the scenario GUID as the second
            ' key, so each scenario has its own stored verification results.
            mVerificaDiLegge = VerificheDiLegge.clVerificheLeggeDetrazioni.DeSerialize(String.Empty, scenario.GUID)
        End If

        Dim el As New List(Of String)

        ' The congruity object drives both the intervention wording and the scenario surface
        ' table. PreparaPerVerifica is called on it only in the branch below for projects that are
        ' not SuperBonusProgettista with a scenario other than PROGETTO; the scenario table reads
        ' it in the other cases as it stands.
        Dim cll As Termolog.BonusFiscali.clCongruitàIntervento = mIstanzaDET.congruità_INTERVENTO

        Dim template_Doc As New Syncfusion.DocIO.DLS.WordDocument
        ' The template is read in the binary Word .doc format. All merges below write into this
        ' one in-memory document, which is saved only at the end.
        template_Doc.Open(Template, Syncfusion.DocIO.FormatType.Doc)

        ' With RemoveEmptyGroup, a merge group whose table has no rows is removed from the output.
        ' Every marker table below relies on this: one empty row keeps its group and zero rows
        ' deletes it.
        template_Doc.MailMerge.RemoveEmptyGroup = True
        ' RemoveEmptyParagraphs and ClearFields drop paragraphs and merge fields left without
        ' data. Clearing MappedFields means template fields are matched to DataTable columns by
        ' name alone.
        template_Doc.MailMerge.RemoveEmptyParagraphs = True
        template_Doc.MailMerge.ClearFields = True
        template_Doc.MailMerge.MappedFields.Clear()

        ' Command list passed to every ExecuteNestedGroup call. Before each merge it is cleared
        ' and given one DictionaryEntry whose key is the group and table name and whose value is
        ' an empty string, so each call merges exactly one group.
        Dim array As New ArrayList

        Dim dr As DictionaryEntry

        ' template_Dt and Template_Dt are the same variable because Visual Basic identifiers
        ' ignore case; template_Doc and template_doc are likewise one document. Each section
        ' assigns a new DataSet so table names from earlier sections never collide.
        Dim template_Dt As New DataSet

        'DATI VERIFICHE GENERALI
        template_Dt.Tables.Add("verifiche")
        ' The verifiche table gets a single row holding the chapter label, the decree text and the
        ' intervention description built below.
        template_Dt.Tables("verifiche").Columns.Add("capitolo", GetType(System.String))
        template_Dt.Tables("verifiche").Columns.Add("normativa", GetType(System.String))
        template_Dt.Tables("verifiche").Columns.Add("intervento", GetType(System.String))

        array.Clear()
        dr = New DictionaryEntry("verifiche", String.Empty)
        array.Add(dr)

        ' Collects the intervention description. SuperBonusProgettista projects use the project's
        ' Legge90 intervention type. Other projects with a scenario that is not PROGETTO derive it
        ' from the congruity flags. PROGETTO scenarios use the first substitution's text.
        Dim mTesto As New System.Text.StringBuilder

        If pProgettoCorrente.SuperBonusProgettista Then
            mTesto.Append(Termolog.Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(pProgettoCorrente.TipoIntervento_Legge90))
        ElseIf Not (scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO) Then
            ' Fills the congruity object for this certification and scenario. It must run before
            ' haSostituzioneDiStrutture, Minore25 or haSostituzioneDelGeneratore are read below.
            cll.PreparaPerVerifica(pGUID_CERTIFICAZIONE, scenario)

            ' Under the global SuperBonus flag, replacing structures gives the envelope wording
            ' when Minore25 is set and the second-level wording otherwise. Without structure
            ' replacement, a generator replacement gives the generator-only wording, else the
            ' envelope wording. Example: haSostituzioneDiStrutture False and
            ' haSostituzioneDelGeneratore True append "riqualificazione energetica del solo
            ' generatore".
            If TERMOLOG.Archivi.ClGlobal.prog.SuperBonus Then
                'RIQ 2023-09-09
                If cll.haSostituzioneDiStrutture Then
                    If cll.Minore25 Then
                        mTesto.Append("riqualificazione energetica di involucro")
                    Else
                        mTesto.Append("ristrutturazione importante di secondo livello")
                    End If
                Else
                    If cll.haSostituzioneDelGeneratore Then
                        mTesto.Append("riqualificazione energetica del solo generatore")
                    Else
                        mTesto.Append("riqualificazione energetica di involucro")
                    End If
                End If
                'FINE MODIFICA
            Else
                'VECCHIA GESTIONE SENZA RIQUALIFICAZIONE ENERGETICA DIGENERATORE
                If cll.Minore25 Then
                    ' Without the SuperBonus flag only Minore25 decides: set gives the envelope
                    ' wording, clear gives the second-level wording. Generator replacement plays
                    ' no part here.
                    mTesto.Append("riqualificazione energetica di involucro")
                Else
                    mTesto.Append("ristrutturazione importante di secondo livello")
                End If
            End If
        Else
            ' Needs at least one substitution. With an empty list the indexer throws, the error
            ' handler skips the append, and the description cell stays empty.
            mTesto.Append(scenario.Sostituzioni(0).TestoSostituzione)

        End If

        ' The decree column converts the project's Decreto value with the second argument True.
        ' Columns are positional, so the object array must follow the order of the three
        ' Columns.Add calls above.
        Template_Dt.Tables("verifiche").Rows.Add(New Object() {capitolo, Termolog.Archivi.clDati.DECRETO_Da_Enum_a_String(Termolog.Archivi.ClGlobal.prog.Decreto, True), mTesto.ToString})
        ' First merge: only the verifiche group named in the command list is filled.
        template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)


        'Inserimento dei dati dello scenario

        If Not ((scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO) OrElse (scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus)) Then

            'DATI SCENARIO
            Template_Dt = New DataSet
            ' Reached only for scenario types other than PROGETTO and
            ' REN_NuoviInterventiSuperbonus. For those two, the Else branch merges an empty
            ' cancScenario table so the scenario block is removed.
            template_Dt.Tables.Add("scenario")
            template_Dt.Tables("scenario").Columns.Add("elemento_scenario", GetType(System.String))
            Template_Dt.Tables("scenario").Columns.Add("costo_elemento_scenario", GetType(System.String))
            Template_Dt.Tables("scenario").Columns.Add("mq_el_scenario", GetType(System.String))
            Template_Dt.Tables("scenario").Columns.Add("incidenza_el_scenario", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("scenario", String.Empty)
            array.Add(dr)

            Dim Costo As String
            ' One row per congruity structure. The cost stays "-" unless a substitution's
            ' DescPrima equals the structure's Nome; with several matches the last one wins. Costs
            ' use N2 in the current culture, so 1234.5 prints as 1.234,50 under Italian settings,
            ' followed by " €".
            For Each ce In cll.CongruitàStrutture
                Costo = "-"
                For Each Sost In scenario.Sostituzioni
                    If (Sost.DescPrima = ce.Nome) Then Costo = Sost.CostoOutput.ToString("N2")
                Next
                ' A share of zero or less prints "-". Otherwise the surface is rounded to 2
                ' decimals and the share to 1 before a culture-dependent ToString: Sup 18.346
                ' gives 18.35 and Perc 42.27 gives 42.3.
                If ce.Perc <= 0 Then
                    Template_Dt.Tables("scenario").Rows.Add(New Object() {ce.Nome, Costo & " €", Math.Round(ce.Sup, 2).ToString, "-"})
                Else
                    Template_Dt.Tables("scenario").Rows.Add(New Object() {ce.Nome, Costo & " €", Math.Round(ce.Sup, 2).ToString, Math.Round(ce.Perc, 1).ToString})
                End If
            Next

            With Template_Dt.Tables("scenario")
                ' Two summary rows follow the structures: the surface under intervention with its
                ' percentage, and the total dispersing surface with "-" as share. Both leave the
                ' cost column empty.
                .Rows.Add(New Object() {"Superficie disperdente oggetto di intervento", "", Math.Round(cll.SuperficieIntervento, 2).ToString, Math.Round(cll.PercentualeIntervento, 1).ToString})
                .Rows.Add(New Object() {"Superficie disperdente  totale", "", Math.Round(cll.SupDispTOT, 2).ToString, "-"})
            End With

            ' Merges the scenario group. The command list was refilled just above, so only that
            ' group is affected.
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            'Aree interventi scenario
            Template_Dt = New DataSet
            ' The area table has a single row that spreads the scenario's input cost and surface
            ' totals over named columns, one cost/surface/note triple per work category.
            Template_Dt.Tables.Add("area")
            Template_Dt.Tables("area").Columns.Add("costo_serramenti", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("mq_serramenti", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_serramenti", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_opache", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("mq_opache", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_opache", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_opache_comuni", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("mq_opache_comuni", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_opache_comuni", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_facciata", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("mq_facciata", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_facciata", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_generazione", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_generatore", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_colonnine", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_colonnine", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_bacs", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_bacs", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_fotovoltaico", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_fotovoltaico", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_batterie", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_batterie", GetType(System.String))

            Template_Dt.Tables("area").Columns.Add("costo_barriere", GetType(System.String))
            Template_Dt.Tables("area").Columns.Add("note_barriere", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("area", String.Empty)
            array.Add(dr)

            With scenario.ValutazioneDetrazioni.DatiInput
                ' The shared-opaque note is written only when SuperficieOpacheComuni is positive.
                ' It gives the common dispersing surface to 2 decimals and its share rounded to a
                ' whole number. The generation cost is generators plus solar thermal, so 8000 +
                ' 2000 prints 10.000,00 under Italian settings. IIf evaluates both arms, so the
                ' String.Format runs even when the note is not used.
                Template_Dt.Tables("area").Rows.Add(New Object() {.CostoSerramenti.ToString("N2"), .SuperficieSerramenti.ToString("N2"), "",
                                                                .CostoOpache.ToString("N2"), .SuperficieOpache.ToString("N2"), "",
                                                                .CostoOpacheComuni.ToString("N2"), .SuperficieOpacheComuni.ToString("N2"), IIf(.SuperficieOpacheComuni > 0, String.Format("di cui {0} m² di superficie disperdente, pari al {1}% della superificie complessiva", Math.Round(.SuperficieDisperdenteComune, 2).ToString("N2"), Math.Round(.InterventoSuperficieComunePerc, 0).ToString), ""),
                                                                .CostiFacciata.ToString("N2"), .SuperficieFacciata.ToString("N2"), "",
                                                                (.CostoGeneratori + .CostoSolareTermico).ToString("N2"), "",
                                                                .CostoColonnine.ToString("N2"), "",
                                                                .CostoBACS.ToString("N2"), "",
                                                                .CostoFotovoltaico.ToString("N2"), "",
                                                                .CostoBatterieFotovoltaico.ToString("N2"), "",
                                                                .CostoEliminazioneBarriere.ToString("N2"), ""})
            End With

            ' Merges the area group with its single row of cost figures.
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt = New DataSet
            ' cancScenario marker. One row with an empty nullo field keeps this group and the text
            ' it wraps in the template; the Else branch merges it with no rows so RemoveEmptyGroup
            ' deletes it.
            Template_Dt.Tables.Add("cancScenario")
            Template_Dt.Tables("cancScenario").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("cancScenario", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("cancScenario").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        Else

            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt = New DataSet
            ' Same marker table with no rows. For PROGETTO and REN_NuoviInterventiSuperbonus
            ' scenarios the cancScenario group is removed from the output.
            Template_Dt.Tables.Add("cancScenario")
            Template_Dt.Tables("cancScenario").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("cancScenario", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE TRASMITTANZA

        Dim richiesto As Boolean = False

        ' The condensation and transmittance block prints when any of the three check states
        ' RiqualificazioneInvolucro, InterventoRiqualificazioneGlobale or
        ' InterventoTrasmittanzaTermicaPareti is nonzero. Otherwise only the empty opache marker
        ' is merged.
        If (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.RiqualificazioneInvolucro) <> 0) OrElse
    (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.InterventoRiqualificazioneGlobale) <> 0) OrElse
    (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.InterventoTrasmittanzaTermicaPareti) <> 0) Then
            richiesto = True
        End If

        If richiesto Then
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("Ver_COND_SUP")
            Template_Dt.Tables("Ver_COND_SUP").Columns.Add("Ver_COND_SUP", GetType(System.String))
            Template_Dt.Tables("Ver_COND_SUP").Columns.Add("Valore_COND_SUP", GetType(System.String))
            Template_Dt.Tables("Ver_COND_SUP").Columns.Add("Limite_COND_SUP", GetType(System.String))
            Template_Dt.Tables("Ver_COND_SUP").Columns.Add("Verificato_COND_SUP", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("Ver_COND_SUP", String.Empty)
            array.Add(dr)

            ' Collects CondensaSuperficiale elements, but only from checks flagged
            ' VerificaRichiesta. SuperBonusProgettista projects add the IsLombardia sources first
            ' (the central object or every unit object), then the IstanzaVerifiche90 object and
            ' each entry of IstanzaVerificheUI90. These sources add up rather than replace each
            ' other. Other projects read the top-level check only.
            ele = New List(Of VerificheDiLegge.clElementoVerificato)


            If (mVerificaDiLegge IsNot Nothing) Then
                If (pProgettoCorrente.SuperBonusProgettista) Then
                    If (pProgettoCorrente.IsLombardia) Then

                        If (edificio.CENTRALIZZATO_Riscaldamento) Then
                            'VERIFICHE CENTRALIZZATO
                            If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mVerificaDiLegge.IstanzaVerificheCENED2.CondensaSuperficiale.VerificaRichiesta) Then
                                    ele.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.CondensaSuperficiale.ElementiVerificati)
                                    'Condensa superficiale
                                End If
                            End If
                        Else
                            'VERIFICHE SINGOLO APPARTAMENTO
                            For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                ' Units whose DeSerialize returned Nothing are skipped here and in
                                ' every later per-unit loop.
                                If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                    Continue For
                                End If

                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.CondensaSuperficiale.VerificaRichiesta) Then
                                        'Condensa superficiale
                                        ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.CondensaSuperficiale.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If

                    End If

                    If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                        If (mVerificaDiLegge.IstanzaVerifiche90.CondensaSuperficiale.VerificaRichiesta) Then
                            'Condensa superficiale
                            ele.AddRange(mVerificaDiLegge.IstanzaVerifiche90.CondensaSuperficiale.ElementiVerificati)
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                        For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                            If (verifica.CondensaSuperficiale.VerificaRichiesta) Then
                                ele.AddRange(verifica.CondensaSuperficiale.ElementiVerificati)
                            End If
                        Next
                    End If

                Else
                    If (mVerificaDiLegge.CondensaSuperficiale.VerificaRichiesta) Then
                        'Condensa superficiale
                        ele.AddRange(mVerificaDiLegge.CondensaSuperficiale.ElementiVerificati)
                    End If
                End If
            End If

            ' el records Tags already printed, so an element returned by more than one source
            ' gives one row, the first one met. Example: tags a, b, a give rows for a and b only.
            ' Value and limit print with three decimals; Verificato maps to SI or NO.
            el.Clear()
            'Verifiche superficiale
            For i = 0 To ele.Count - 1
                Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(i)
                If el.Contains(ele_C.Tag) Then Continue For
                el.Add(ele_C.Tag)

                Template_Dt.Tables("Ver_COND_SUP").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato, "SI", "NO")})
                ele_C = Nothing
            Next

            ' Merges the surface-condensation group. With no collected elements the table is empty
            ' and the group is removed.
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            'TABELLA INTERSTIZIALE
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("Ver_COND_INT")
            Template_Dt.Tables("Ver_COND_INT").Columns.Add("Ver_COND_INT", GetType(System.String))
            Template_Dt.Tables("Ver_COND_INT").Columns.Add("Valore_COND_INT", GetType(System.String))
            Template_Dt.Tables("Ver_COND_INT").Columns.Add("Limite_COND_INT", GetType(System.String))
            Template_Dt.Tables("Ver_COND_INT").Columns.Add("Verificato_COND_INT", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("Ver_COND_INT", String.Empty)
            array.Add(dr)

            ' CondensaInterstiziale uses the same sources, the same VerificaRichiesta filter and
            ' the same Tag de-duplication as the surface table above.
            ele = New List(Of VerificheDiLegge.clElementoVerificato)

            If (mVerificaDiLegge IsNot Nothing) Then
                If (pProgettoCorrente.SuperBonusProgettista) Then
                    If (pProgettoCorrente.IsLombardia) Then

                        If (edificio.CENTRALIZZATO_Riscaldamento) Then
                            'VERIFICHE CENTRALIZZATO
                            If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mVerificaDiLegge.IstanzaVerificheCENED2.CondensaInterstiziale.VerificaRichiesta) Then
                                    'Condensa interstiziale
                                    ele.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.CondensaInterstiziale.ElementiVerificati)
                                End If
                            End If
                        Else
                            'VERIFICHE SINGOLO APPARTAMENTO
                            For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                    Continue For
                                End If

                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.CondensaInterstiziale.VerificaRichiesta) Then
                                        'Condensa interstiziale
                                        ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.CondensaInterstiziale.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If

                    End If

                    If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                        If (mVerificaDiLegge.IstanzaVerifiche90.CondensaInterstiziale.VerificaRichiesta) Then
                            'Condensa interstiziale
                            ele.AddRange(mVerificaDiLegge.IstanzaVerifiche90.CondensaInterstiziale.ElementiVerificati)
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                        For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                            If (verifica.CondensaInterstiziale.VerificaRichiesta) Then
                                'Condensa interstiziale
                                ele.AddRange(verifica.CondensaInterstiziale.ElementiVerificati)
                            End If
                        Next
                    End If

                Else
                    If (mVerificaDiLegge.CondensaInterstiziale.VerificaRichiesta) Then
                        'Condensa interstiziale
                        ele.AddRange(mVerificaDiLegge.CondensaInterstiziale.ElementiVerificati)
                    End If
                End If
            End If

            ' el is cleared so that tags printed in the surface table do not suppress rows in this
            ' table.
            el.Clear()
            'Verifiche interstiziale
            For p = 0 To ele.Count - 1
                Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(p)
                If el.Contains(ele_C.Tag) Then Continue For
                el.Add(ele_C.Tag)

                Template_Dt.Tables("Ver_COND_INT").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato, "SI", "NO")})
                ele_C = Nothing
            Next

            ' Merges the interstitial group. It is removed when nothing was collected.
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            Template_Dt = New DataSet
            Template_Dt.Tables.Add("Ver_TRAS")

            ' One Ver_TRAS row per transmittance verification. The first column names the unit;
            ' elements 0 to 3 fill the Ver, Pav, Cop and Serr value, limit and result columns in
            ' that order.
            Template_Dt.Tables("Ver_TRAS").Columns.Add("unita", GetType(System.String))

            Template_Dt.Tables("Ver_TRAS").Columns.Add("Valore_Ver_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_TRAS").Columns.Add("Limite_Ver_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_TRAS").Columns.Add("Verificato_Ver_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_TRAS").Columns.Add("Valore_Pav_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_TRAS").Columns.Add("Limite_Pav_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_TRAS").Columns.Add("Verificato_Pav_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_TRAS").Columns.Add("Valore_Cop_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_TRAS").Columns.Add("Limite_Cop_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_TRAS").Columns.Add("Verificato_Cop_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_TRAS").Columns.Add("Valore_Serr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_TRAS").Columns.Add("Limite_Serr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_TRAS").Columns.Add("Verificato_Serr_TRAS", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("Ver_TRAS", String.Empty)
            array.Add(dr)

            ' Collects whole TrasmittanzaStrutture verifications, not single elements: one per
            ' source or unit. Each one becomes one row.
            Dim elementi_Trasmittanza As New List(Of VerificheDiLegge.clVerificaTrasmittanza)

            If (mVerificaDiLegge IsNot Nothing) Then
                If (pProgettoCorrente.SuperBonusProgettista) Then
                    If (pProgettoCorrente.IsLombardia) Then

                        If (edificio.CENTRALIZZATO_Riscaldamento) Then
                            'VERIFICHE CENTRALIZZATO
                            If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mVerificaDiLegge.IstanzaVerificheCENED2.TrasmittanzaStrutture.VerificaRichiesta) Then
                                    elementi_Trasmittanza.Add(mVerificaDiLegge.IstanzaVerificheCENED2.TrasmittanzaStrutture)
                                End If
                            End If
                        Else
                            'VERIFICHE SINGOLO APPARTAMENTO
                            For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                    Continue For
                                End If

                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.TrasmittanzaStrutture.VerificaRichiesta) Then
                                        elementi_Trasmittanza.Add(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.TrasmittanzaStrutture)
                                    End If
                                End If
                            Next
                        End If

                    End If

                    If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                        If (mVerificaDiLegge.IstanzaVerifiche90.TrasmittanzaStrutture.VerificaRichiesta) Then
                            elementi_Trasmittanza.Add(mVerificaDiLegge.IstanzaVerifiche90.TrasmittanzaStrutture)
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                        For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                            If (verifica.TrasmittanzaStrutture.VerificaRichiesta) Then
                                elementi_Trasmittanza.Add(verifica.TrasmittanzaStrutture)
                            End If
                        Next
                    End If

                Else
                    ' For projects that are not SuperBonusProgettista, the building-level check is
                    ' used when requested. Only otherwise is the TrasmittanzaStruttureUI list
                    ' added, in full and without testing each entry's VerificaRichiesta.
                    If mVerificaDiLegge.TrasmittanzaStrutture.VerificaRichiesta Then
                        elementi_Trasmittanza.Add(mVerificaDiLegge.TrasmittanzaStrutture)

                    ElseIf mVerificaDiLegge.TrasmittanzaStruttureUI IsNot Nothing Then
                        elementi_Trasmittanza.AddRange(mVerificaDiLegge.TrasmittanzaStruttureUI)

                    End If
                End If
            End If

            With elementi_Trasmittanza
                For i = 0 To .Count - 1
                    Dim ele_T As VerificheDiLegge.clVerificaTrasmittanza = .Item(i)
                    Dim condominio As String = String.Empty

                    ' The unit column is filled only when more than one verification is printed.
                    ' The unit is looked up with UnitàImmobiliari.Find on the first element's Tag.
                    ' With a single verification the column stays empty.
                    If .Count > 1 Then
                        condominio = edificio.UnitàImmobiliari.Find(ele_T.ElementiVerificati(0).Tag).Nome
                    End If

                    ' Each verification needs at least four elements. With fewer, the indexer
                    ' throws, the error handler skips the whole Rows.Add, and that verification
                    ' prints no row.
                    Template_Dt.Tables("Ver_TRAS").Rows.Add(New Object() {condominio, ele_T.ElementiVerificati(0).Valore.ToString("N3"), ele_T.ElementiVerificati(0).Limite.ToString("N3"), IIf(ele_T.ElementiVerificati(0).Verificato, "SI", "NO"),
                                                                                ele_T.ElementiVerificati(1).Valore.ToString("N3"), ele_T.ElementiVerificati(1).Limite.ToString("N3"), IIf(ele_T.ElementiVerificati(1).Verificato, "SI", "NO"),
                                                                                ele_T.ElementiVerificati(2).Valore.ToString("N3"), ele_T.ElementiVerificati(2).Limite.ToString("N3"), IIf(ele_T.ElementiVerificati(2).Verificato, "SI", "NO"),
                                                                                ele_T.ElementiVerificati(3).Valore.ToString("N3"), ele_T.ElementiVerificati(3).Limite.ToString("N3"), IIf(ele_T.ElementiVerificati(3).Verificato, "SI", "NO")})
                    ele_T = Nothing
                Next

            End With

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt = New DataSet
            ' opache marker with one empty row, so its template group is kept when the block above
            ' was printed.
            Template_Dt.Tables.Add("opache")
            Template_Dt.Tables("opache").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("opache", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("opache").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        Else

            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt = New DataSet
            ' opache marker with no rows. Its group is removed when none of the three check states
            ' was set.
            Template_Dt.Tables.Add("opache")
            Template_Dt.Tables("opache").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("opache", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE PONTI TERMICI
        richiesto = False

        ' The thermal-bridge table prints only when the ponteTermico check state is nonzero.
        If (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.ponteTermico) <> 0) Then
            richiesto = True
        End If

        If richiesto Then
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("pontiTabella")
            Template_Dt.Tables("pontiTabella").Columns.Add("ponte", GetType(System.String))
            Template_Dt.Tables("pontiTabella").Columns.Add("Verifica_ponte", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("pontiTabella", String.Empty)
            array.Add(dr)

            ' Maps description to SI or NO. A bridge reported by several units appears once, with
            ' the first unit's result. Example: units 1 and 2 both report X, verified in unit 1
            ' only, giving a single row X with SI.
            Dim ponti As New Dictionary(Of String, String)

            ' For non-centralized IsLombardia SuperBonusProgettista projects, every unit's Muffa
            ' elements are read without testing VerificaRichiesta. Every other case reads
            ' mVerificaDiLegge.Muffa, and only when it is requested.
            If pProgettoCorrente.SuperBonusProgettista AndAlso pProgettoCorrente.IsLombardia AndAlso Not edificio.CENTRALIZZATO_Riscaldamento Then

                'VERIFICHE SINGOLO APPARTAMENTO
                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                        Continue For
                    End If

                    For j = 0 To mElencoIstanzeVerificheLeggeNumerate.Values(i).Muffa.ElementiVerificati.Count - 1
                        If ponti.ContainsKey(mElencoIstanzeVerificheLeggeNumerate.Values(i).Muffa.ElementiVerificati(j).Descrizione) Then
                            Continue For
                        Else
                            ponti.Add(mElencoIstanzeVerificheLeggeNumerate.Values(i).Muffa.ElementiVerificati(j).Descrizione, IIf(mElencoIstanzeVerificheLeggeNumerate.Values(i).Muffa.ElementiVerificati(j).Verificato, "SI", "NO"))
                        End If
                    Next
                Next

                ' When no unit reported any element, a fixed placeholder sentence with "-" keeps
                ' the table from being empty.
                If ponti.Count = 0 Then
                    Template_Dt.Tables("pontiTabella").Rows.Add(New Object() {"Non sono presenti ponti termici calcolati agli elementi finiti", "-"})
                Else
                    For Each ponte In ponti
                        Template_Dt.Tables("pontiTabella").Rows.Add(New Object() {ponte.Key, ponte.Value})
                    Next
                End If

            Else
                If mVerificaDiLegge IsNot Nothing Then
                    If mVerificaDiLegge.Muffa.VerificaRichiesta Then
                        ' A missing or empty element list prints the same placeholder. Otherwise
                        ' every element prints, without de-duplication. If Muffa is not requested,
                        ' no row is added and the pontiTabella group is removed, while the ponti
                        ' marker below is still kept.
                        If mVerificaDiLegge.Muffa.ElementiVerificati Is Nothing OrElse mVerificaDiLegge.Muffa.ElementiVerificati.Count = 0 Then
                            Template_Dt.Tables("pontiTabella").Rows.Add(New Object() {"Non sono presenti ponti termici calcolati agli elementi finiti", "-"})
                        Else
                            For k = 0 To mVerificaDiLegge.Muffa.ElementiVerificati.Count - 1
                                Dim ele_C As VerificheDiLegge.clElementoVerificato = mVerificaDiLegge.Muffa.ElementiVerificati(k)

                                Template_Dt.Tables("pontiTabella").Rows.Add(New Object() {ele_C.Descrizione, IIf(ele_C.Verificato, "SI", "NO")})
                                ele_C = Nothing
                            Next
                        End If
                    End If
                End If
            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt = New DataSet
            ' ponti marker with one empty row.
            Template_Dt.Tables.Add("ponti")
            Template_Dt.Tables("ponti").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("ponti", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("ponti").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        Else
            Template_Dt = New DataSet
            ' ponti marker with no rows, so its group is removed when the ponteTermico state is
            ' zero.
            Template_Dt.Tables.Add("ponti")
            Template_Dt.Tables("ponti").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("ponti", String.Empty)
            array.Add(dr)

            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        End If

        'DATI VERIFICHE H PRIMO T
        If (Termolog.Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_HprimoT) Then
            ' The HprimoT table is driven by the global RICHIEDE_VERIFICA_Legge90_HprimoT flag
            ' rather than by a deduction check state.
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("HPRIMOTTabella")
            Template_Dt.Tables("HPRIMOTTabella").Columns.Add("HPRIMOTTabella", GetType(System.String))
            Template_Dt.Tables("HPRIMOTTabella").Columns.Add("Valore_HPRIMOTTabella", GetType(System.String))
            Template_Dt.Tables("HPRIMOTTabella").Columns.Add("Limite_HPRIMOTTabella", GetType(System.String))
            Template_Dt.Tables("HPRIMOTTabella").Columns.Add("Verifica_HPRIMOTTabella", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("HPRIMOTTabella", String.Empty)
            array.Add(dr)

            ' Collects HprimoT elements from the same sources and in the same order as the
            ' condensation tables, keeping only checks flagged VerificaRichiesta.
            ele = New List(Of VerificheDiLegge.clElementoVerificato)

            If (mVerificaDiLegge IsNot Nothing) Then
                If (pProgettoCorrente.SuperBonusProgettista) Then
                    If (pProgettoCorrente.IsLombardia) Then

                        If (edificio.CENTRALIZZATO_Riscaldamento) Then
                            'VERIFICHE CENTRALIZZATO
                            If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mVerificaDiLegge.IstanzaVerificheCENED2.HprimoT.VerificaRichiesta) Then
                                    ele.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.HprimoT.ElementiVerificati)
                                End If
                            End If
                        Else
                            'VERIFICHE SINGOLO APPARTAMENTO
                            For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                    Continue For
                                End If

                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.HprimoT.VerificaRichiesta) Then
                                        ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.HprimoT.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If


                    End If

                    If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                        If (mVerificaDiLegge.IstanzaVerifiche90.HprimoT.VerificaRichiesta) Then
                            ele.AddRange(mVerificaDiLegge.IstanzaVerifiche90.HprimoT.ElementiVerificati)
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                        For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                            If (verifica.HprimoT.VerificaRichiesta) Then
                                ele.AddRange(verifica.HprimoT.ElementiVerificati)
                            End If
                        Next
                    End If
                Else
                    If (mVerificaDiLegge.HprimoT.VerificaRichiesta) Then
                        ele.AddRange(mVerificaDiLegge.HprimoT.ElementiVerificati)
                    End If
                End If
            End If

            Dim el_N As New List(Of String)

            ' A backward pass removes repeated descriptions. It keeps each description's last
            ' occurrence and leaves the relative order unchanged. Example: A1, B, A2 becomes B,
            ' A2, because A2 and B are recorded first and A1 is then removed.
            For k = ele.Count - 1 To 0 Step -1
                If el_N.Contains(ele(k).Descrizione) Then
                    ele.RemoveAt(k)
                Else
                    el_N.Add(ele(k).Descrizione)
                End If
            Next

            el_N.Clear()

            For k = 0 To ele.Count - 1
                Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(k)

                ' An element whose VerificaOK is False prints NC as value and "-" as result, but
                ' still shows its limit.
                If (ele_C.VerificaOK) Then
                    Template_Dt.Tables("HPRIMOTTabella").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato, "SI", "NO")})
                Else
                    Template_Dt.Tables("HPRIMOTTabella").Rows.Add(New Object() {ele_C.Descrizione, "NC", ele_C.Limite.ToString("N3"), "-"})
                End If

                ele_C = Nothing
            Next

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            ' HprimoT marker with one row. The Else branch merges it empty to remove the group.
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("HprimoT")
            Template_Dt.Tables("HprimoT").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("HprimoT", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("HprimoT").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("HprimoT")
            Template_Dt.Tables("HprimoT").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("HprimoT", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE TRASMISSIONE SOLARE SERRAMENTI
        ele = New List(Of VerificheDiLegge.clElementoVerificato)
        ' CondensaSuperficiale-style collection for TrasmissioneSolare. Here the elements are
        ' gathered before any table exists, because the decision to print the group depends on
        ' whether anything was found.
        If (mVerificaDiLegge IsNot Nothing) Then
            If (pProgettoCorrente.SuperBonusProgettista) Then
                If (pProgettoCorrente.IsLombardia) Then

                    If (edificio.CENTRALIZZATO_Riscaldamento) Then
                        'VERIFICHE CENTRALIZZATO
                        If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                            If (mVerificaDiLegge.IstanzaVerificheCENED2.TrasmissioneSolare.VerificaRichiesta) Then
                                'Trasmissionee solare
                                ele.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.TrasmissioneSolare.ElementiVerificati)
                            End If
                        End If
                    Else
                        'VERIFICHE SINGOLO APPARTAMENTO
                        For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                            If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                Continue For
                            End If

                            If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.TrasmissioneSolare.VerificaRichiesta) Then
                                    'Trasmissionee solare
                                    ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.TrasmissioneSolare.ElementiVerificati)
                                End If
                            End If
                        Next
                    End If


                End If

                If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                    If (mVerificaDiLegge.IstanzaVerifiche90.TrasmissioneSolare.VerificaRichiesta) Then
                        'Trasmissionee solare
                        ele.AddRange(mVerificaDiLegge.IstanzaVerifiche90.TrasmissioneSolare.ElementiVerificati)
                    End If
                End If

                If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                    For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                        If (verifica.TrasmissioneSolare.VerificaRichiesta) Then
                            'Trasmissionee solare
                            ele.AddRange(verifica.TrasmissioneSolare.ElementiVerificati)
                        End If
                    Next
                End If

            Else
                If (mVerificaDiLegge.TrasmissioneSolare.VerificaRichiesta) Then
                    'Trasmissionee solare
                    ele.AddRange(mVerificaDiLegge.TrasmissioneSolare.ElementiVerificati)
                End If
            End If
        End If

        ' The Ver_GGL table and a kept serramenti marker are produced only when at least one
        ' TrasmissioneSolare element was collected.
        If (ele.Count > 0) Then
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("Ver_GGL")
            Template_Dt.Tables("Ver_GGL").Columns.Add("Ver_GGL", GetType(System.String))
            Template_Dt.Tables("Ver_GGL").Columns.Add("Valore_GGL", GetType(System.String))
            Template_Dt.Tables("Ver_GGL").Columns.Add("Limite_GGL", GetType(System.String))
            Template_Dt.Tables("Ver_GGL").Columns.Add("Verificato_GGL", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("Ver_GGL", String.Empty)
            array.Add(dr)

            ' Two filters apply. A Tag seen before is skipped, and a new Tag is recorded even when
            ' its description was already printed, so that element is skipped as well. SI requires
            ' both Verificato and VerificaOK.
            el.Clear()
            Dim l As New List(Of String)
            For j = 0 To ele.Count - 1
                Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(j)
                If el.Contains(ele_C.Tag) Then Continue For
                el.Add(ele_C.Tag)

                If Not l.Contains(ele_C.Descrizione) Then
                    Template_Dt.Tables("Ver_GGL").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato AndAlso ele_C.VerificaOK, "SI", "NO")})
                    l.Add(ele_C.Descrizione)
                End If

                ele_C = Nothing
            Next

            l.Clear()

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            ' serramenti marker with one row. In the Else branch it has no rows and is removed.
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("serramenti")
            Template_Dt.Tables("serramenti").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("serramenti", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("serramenti").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("serramenti")
            Template_Dt.Tables("serramenti").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("serramenti", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE ASOLEST
        If (Termolog.Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_ASolEst_ASupUtile) Then
            ' The ASolEst table is driven by the global
            ' RICHIEDE_VERIFICA_Legge90_ASolEst_ASupUtile flag.
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("AsolestTabella")
            Template_Dt.Tables("AsolestTabella").Columns.Add("AsolEst", GetType(System.String))
            Template_Dt.Tables("AsolestTabella").Columns.Add("ValoreAsolEst", GetType(System.String))
            Template_Dt.Tables("AsolestTabella").Columns.Add("LimiteAsolEst", GetType(System.String))
            Template_Dt.Tables("AsolestTabella").Columns.Add("VerificatoAsolEst", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("AsolestTabella", String.Empty)
            array.Add(dr)

            ele = New List(Of VerificheDiLegge.clElementoVerificato)

            ' Only SuperBonusProgettista projects collect elements here. For other projects the
            ' table stays empty and its group is removed, although the asolest marker below still
            ' gets its row.
            If (mVerificaDiLegge IsNot Nothing) Then
                If (pProgettoCorrente.SuperBonusProgettista) Then
                    If (pProgettoCorrente.IsLombardia) Then

                        If (edificio.CENTRALIZZATO_Riscaldamento) Then
                            'VERIFICHE CENTRALIZZATO
                            If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mVerificaDiLegge.IstanzaVerificheCENED2.ASolEst.VerificaRichiesta) Then
                                    'Asolest
                                    ele.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.ASolEst.ElementiVerificati)
                                End If
                            End If
                        Else
                            'VERIFICHE SINGOLO APPARTAMENTO
                            For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                    Continue For
                                End If

                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.ASolEst.VerificaRichiesta) Then
                                        'Asolest
                                        ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.ASolEst.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                        If (mVerificaDiLegge.IstanzaVerifiche90.ASolEst.VerificaRichiesta) Then
                            'Asolest
                            ele.AddRange(mVerificaDiLegge.IstanzaVerifiche90.ASolEst.ElementiVerificati)
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                        For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                            If (verifica.ASolEst.VerificaRichiesta) Then
                                'Asolest
                                ele.AddRange(verifica.ASolEst.ElementiVerificati)
                            End If
                        Next
                    End If
                End If
            End If

            ' Unlike the condensation tables, de-duplication here is by Descrizione, and the first
            ' occurrence wins.
            el.Clear()
            For j = 0 To ele.Count - 1
                Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(j)
                If el.Contains(ele_C.Descrizione) Then Continue For
                el.Add(ele_C.Descrizione)

                Template_Dt.Tables("AsolestTabella").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato AndAlso ele_C.VerificaOK, "SI", "NO")})
                ele_C = Nothing
            Next

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            ' asolest marker with one row; the Else branch merges it empty.
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("asolest")
            Template_Dt.Tables("asolest").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("asolest", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("asolest").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("asolest")
            Template_Dt.Tables("asolest").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("asolest", String.Empty)
            array.Add(dr)

            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE EPND_EPCND
        If (Termolog.Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT) Then
            ' The VerificaEP rows are added directly from each Ep verification, without an
            ' intermediate list. Elements 0, 1 and 2 fill the EPHND, EPCND and EPgltot triples. A
            ' verification with fewer than three elements throws and loses its row.
            Template_Dt = New DataSet

            Template_Dt.Tables.Add("VerificaEP")
            Template_Dt.Tables("VerificaEP").Columns.Add("unita", GetType(System.String))

            Template_Dt.Tables("VerificaEP").Columns.Add("EPHND", GetType(System.String))
            Template_Dt.Tables("VerificaEP").Columns.Add("EPHND_lim", GetType(System.String))
            Template_Dt.Tables("VerificaEP").Columns.Add("VerEPHnd", GetType(System.String))

            Template_Dt.Tables("VerificaEP").Columns.Add("EPCND", GetType(System.String))
            Template_Dt.Tables("VerificaEP").Columns.Add("EPCND_lim", GetType(System.String))
            Template_Dt.Tables("VerificaEP").Columns.Add("VerEPCnd", GetType(System.String))

            Template_Dt.Tables("VerificaEP").Columns.Add("EPgltot", GetType(System.String))
            Template_Dt.Tables("VerificaEP").Columns.Add("EPgltot_lim", GetType(System.String))
            Template_Dt.Tables("VerificaEP").Columns.Add("VerEPgltot", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("VerificaEP", String.Empty)
            array.Add(dr)

            If (mVerificaDiLegge IsNot Nothing) Then
                If (pProgettoCorrente.SuperBonusProgettista) Then
                    If (pProgettoCorrente.IsLombardia) Then

                        If (edificio.CENTRALIZZATO_Riscaldamento) Then
                            'VERIFICHE CENTRALIZZATO
                            If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mVerificaDiLegge.IstanzaVerificheCENED2.Ep.VerificaRichiesta) Then
                                    Dim ver As VerificheDiLegge.clVerifica = mVerificaDiLegge.IstanzaVerificheCENED2.Ep

                                    ' The central IsLombardia row leaves the unit column empty.
                                    Template_Dt.Tables("VerificaEP").Rows.Add(New Object() {String.Empty, ver.ElementiVerificati(0).Valore.ToString("N3"), ver.ElementiVerificati(0).Limite.ToString("N3"), IIf(ver.ElementiVerificati(0).Verificato, "SI", "NO"),
                                                                                            ver.ElementiVerificati(1).Valore.ToString("N3"), ver.ElementiVerificati(1).Limite.ToString("N3"), IIf(ver.ElementiVerificati(1).Verificato, "SI", "NO"),
                                                                                            ver.ElementiVerificati(2).Valore.ToString("N3"), ver.ElementiVerificati(2).Limite.ToString("N3"), IIf(ver.ElementiVerificati(2).Verificato, "SI", "NO")})

                                    ver = Nothing
                                End If
                            End If
                        Else
                            'VERIFICHE SINGOLO APPARTAMENTO
                            For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                    Continue For
                                End If

                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Ep.VerificaRichiesta) Then
                                        Dim ver As VerificheDiLegge.clVerifica = mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Ep

                                        ' Per-unit rows are labelled through Find on the
                                        ' dictionary key at the same position i, so Keys(i) and
                                        ' Values(i) must refer to the same entry.
                                        Template_Dt.Tables("VerificaEP").Rows.Add(New Object() {edificio.UnitàImmobiliari.Find(mElencoIstanzeVerificheLeggeNumerate.Keys(i)).Nome, ver.ElementiVerificati(0).Valore.ToString("N3"), ver.ElementiVerificati(0).Limite.ToString("N3"), IIf(ver.ElementiVerificati(0).Verificato, "SI", "NO"),
                                                                                                        ver.ElementiVerificati(1).Valore.ToString("N3"), ver.ElementiVerificati(1).Limite.ToString("N3"), IIf(ver.ElementiVerificati(1).Verificato, "SI", "NO"),
                                                                                                        ver.ElementiVerificati(2).Valore.ToString("N3"), ver.ElementiVerificati(2).Limite.ToString("N3"), IIf(ver.ElementiVerificati(2).Verificato, "SI", "NO")})

                                        ver = Nothing
                                    End If
                                End If
                            Next
                        End If

                    End If

                    If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                        If (mVerificaDiLegge.IstanzaVerifiche90.Ep.VerificaRichiesta) Then
                            Dim ver As VerificheDiLegge.clVerifica = mVerificaDiLegge.IstanzaVerifiche90.Ep

                            ' The IstanzaVerifiche90 row also leaves the unit column empty, so
                            ' under IsLombardia it can appear next to rows from the central or
                            ' per-unit data.
                            Template_Dt.Tables("VerificaEP").Rows.Add(New Object() {String.Empty, ver.ElementiVerificati(0).Valore.ToString("N3"), ver.ElementiVerificati(0).Limite.ToString("N3"), IIf(ver.ElementiVerificati(0).Verificato, "SI", "NO"),
                                                                                            ver.ElementiVerificati(1).Valore.ToString("N3"), ver.ElementiVerificati(1).Limite.ToString("N3"), IIf(ver.ElementiVerificati(1).Verificato, "SI", "NO"),
                                                                                            ver.ElementiVerificati(2).Valore.ToString("N3"), ver.ElementiVerificati(2).Limite.ToString("N3"), IIf(ver.ElementiVerificati(2).Verificato, "SI", "NO")})

                            ver = Nothing
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                        For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                            If (verifica.Ep.VerificaRichiesta) Then
                                Dim ver As VerificheDiLegge.clVerifica = verifica.Ep

                                ' Rows from IstanzaVerificheUI90 are labelled by looking up
                                ' GUID_Certificazione in the building's units.
                                Template_Dt.Tables("VerificaEP").Rows.Add(New Object() {edificio.UnitàImmobiliari.Find(verifica.GUID_Certificazione).Nome, ver.ElementiVerificati(0).Valore.ToString("N3"), ver.ElementiVerificati(0).Limite.ToString("N3"), IIf(ver.ElementiVerificati(0).Verificato, "SI", "NO"),
                                                                                            ver.ElementiVerificati(1).Valore.ToString("N3"), ver.ElementiVerificati(1).Limite.ToString("N3"), IIf(ver.ElementiVerificati(1).Verificato, "SI", "NO"),
                                                                                            ver.ElementiVerificati(2).Valore.ToString("N3"), ver.ElementiVerificati(2).Limite.ToString("N3"), IIf(ver.ElementiVerificati(2).Verificato, "SI", "NO")})

                                ver = Nothing
                            End If
                        Next
                    End If
                End If
            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            ' EPnd marker with one row. The Else branch merges it empty when the global EP flag is
            ' off.
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("EPnd")
            Template_Dt.Tables("EPnd").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("EPnd", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("EPnd").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("EPnd")
            Template_Dt.Tables("EPnd").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("EPnd", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE ETA

        richiesto = False

        ' For SuperBonusProgettista projects, the ETA table needs Verifica_Richiesta for Progetto
        ' and a nonzero GENERATORE state, and then the global EtagH/EtagW/EtagC flag decides.
        ' Other projects need SistemiImp and a nonzero interventoRisparmio state.
        If pProgettoCorrente.SuperBonusProgettista Then
            If Termolog.BonusFiscali.clBonusFiscali.Verifica_Richiesta(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, scenario, Nothing) Then
                If (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.GENERATORE) <> 0) Then
                    richiesto = Termolog.Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC

                End If
            End If
        Else
            If Termolog.BonusFiscali.clBonusFiscali.Verifica_Richiesta(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, scenario, Nothing) Then
                If (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.interventoRisparmio) <> 0) Then
                    richiesto = True
                End If
            End If
        End If

        If (richiesto) Then
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("VerificaETA")
            Template_Dt.Tables("VerificaETA").Columns.Add("unita", GetType(System.String))

            Template_Dt.Tables("VerificaETA").Columns.Add("EtaH", GetType(System.String))
            Template_Dt.Tables("VerificaETA").Columns.Add("EtaH_lim", GetType(System.String))
            Template_Dt.Tables("VerificaETA").Columns.Add("VerEtaH", GetType(System.String))

            Template_Dt.Tables("VerificaETA").Columns.Add("EtaW", GetType(System.String))
            Template_Dt.Tables("VerificaETA").Columns.Add("EtaW_lim", GetType(System.String))
            Template_Dt.Tables("VerificaETA").Columns.Add("VerEtaW", GetType(System.String))

            Template_Dt.Tables("VerificaETA").Columns.Add("EtaC", GetType(System.String))
            Template_Dt.Tables("VerificaETA").Columns.Add("EtaC_lim", GetType(System.String))
            Template_Dt.Tables("VerificaETA").Columns.Add("VerEtaC", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("VerificaETA", String.Empty)
            array.Add(dr)

            ' Collects whole efficiency verifications, each of which becomes at most one row.
            Dim verEta As New List(Of VerificheDiLegge.clVerifica)

            If (mVerificaDiLegge IsNot Nothing) Then
                If (pProgettoCorrente.SuperBonusProgettista) Then
                    If (pProgettoCorrente.IsLombardia) Then

                        If (edificio.CENTRALIZZATO_Riscaldamento) Then
                            'VERIFICHE CENTRALIZZATO
                            If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                ' For CENED2 data, RendimentoImpianto.Eta is used when
                                ' RendimentoImpianto is requested; the standalone Eta is used only
                                ' otherwise. So at most one verification comes from each object.
                                If (mVerificaDiLegge.IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta OrElse mVerificaDiLegge.IstanzaVerificheCENED2.Eta.VerificaRichiesta) Then
                                    If (mVerificaDiLegge.IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta) Then
                                        verEta.Add(mVerificaDiLegge.IstanzaVerificheCENED2.RendimentoImpianto.Eta)
                                    Else
                                        If (mVerificaDiLegge.IstanzaVerificheCENED2.Eta.VerificaRichiesta) Then
                                            verEta.Add(mVerificaDiLegge.IstanzaVerificheCENED2.Eta)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            'VERIFICHE SINGOLO APPARTAMENTO
                            For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                    Continue For
                                End If

                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta OrElse mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Eta.VerificaRichiesta) Then
                                        If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta) Then
                                            verEta.Add(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.RendimentoImpianto.Eta)
                                        Else
                                            If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Eta.VerificaRichiesta) Then
                                                verEta.Add(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Eta)
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If

                    End If

                    ' The IstanzaVerifiche90 object can add two groups: the RendimentoImpianto Eta
                    ' (or every Eta in RendimentoImpiantoUI) and the standalone Eta (or the whole
                    ' EtaUI list). Both are added when present.
                    If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                        If (mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpianto.VerificaRichiesta) Then
                            verEta.Add(mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpianto.Eta)
                        Else
                            If (mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpiantoUI IsNot Nothing) Then
                                verEta.AddRange((From x In mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpiantoUI Select x.Eta))
                            End If
                        End If

                        If (mVerificaDiLegge.IstanzaVerifiche90.Eta.VerificaRichiesta) Then
                            verEta.Add(mVerificaDiLegge.IstanzaVerifiche90.Eta)
                        Else
                            If (mVerificaDiLegge.IstanzaVerifiche90.EtaUI IsNot Nothing) Then
                                verEta.AddRange(mVerificaDiLegge.IstanzaVerifiche90.EtaUI)
                            End If
                        End If
                    End If

                    If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                        For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                            If (verifica.RendimentoImpianto.VerificaRichiesta) Then
                                verEta.Add(verifica.RendimentoImpianto.Eta)
                            Else
                                If (verifica.Eta.VerificaRichiesta) Then
                                    verEta.Add(verifica.Eta)
                                End If
                            End If
                        Next
                    End If
                Else
                    ' For projects that are not SuperBonusProgettista, RendimentoImpianto90.Eta is
                    ' used when requested; otherwise the Eta of every RendimentoImpiantoUI90 entry
                    ' is projected into the list.
                    If (mVerificaDiLegge.RendimentoImpianto90.Eta.VerificaRichiesta) Then
                        verEta.Add(mVerificaDiLegge.RendimentoImpianto90.Eta)
                    Else
                        If (mVerificaDiLegge.RendimentoImpiantoUI90 IsNot Nothing) Then
                            verEta.AddRange((From x In mVerificaDiLegge.RendimentoImpiantoUI90 Select x.Eta))
                        End If
                    End If
                End If
            End If

            ' From here richiesto means that at least one requested verification was printed, and
            ' it decides the eta marker below. If the block was skipped it stays False and the
            ' marker group is removed.
            richiesto = False

            For i = 0 To verEta.Count - 1
                Dim ver As VerificheDiLegge.clVerifica = verEta(i)
                ' Entries added from the UI lists without a request check are filtered out here.
                If Not ver.VerificaRichiesta Then Continue For
                richiesto = True

                Dim condominio As String = String.Empty

                ' The unit name is shown only when the list holds more than one verification,
                ' unrequested ones included. It is taken from the second "|"-separated field of
                ' the first element's Tag.
                If verEta.Count > 1 Then
                    condominio = edificio.UnitàImmobiliari.Find(ver.ElementiVerificati(0).Tag.Split("|")(1)).Nome
                End If

                Dim valore_H As String = "-"
                Dim limite_H As String = "-"
                Dim ver_H As String = "-"
                Dim valore_W As String = "-"
                Dim limite_W As String = "-"
                Dim ver_W As String = "-"
                Dim valore_C As String = "-"
                Dim limite_C As String = "-"
                Dim ver_C As String = "-"

                ' The first "|" field of each element's Tag is converted to E_SERVIZIO and picks
                ' the H, W or C triple. A service with no element keeps "-", and two elements for
                ' one service leave the last one. Example: elements for H and C only leave the W
                ' columns as "-".
                For j As Int16 = 0 To ver.ElementiVerificati.Count - 1
                    Select Case CType(ver.ElementiVerificati(j).Tag.Split("|")(0), Termolog.Archivi.ClGlobal.E_SERVIZIO)
                        Case Termolog.Archivi.ClGlobal.E_SERVIZIO.H
                            valore_H = ver.ElementiVerificati(j).Valore.ToString("N3")
                            limite_H = ver.ElementiVerificati(j).Limite.ToString("N3")
                            ver_H = IIf(ver.ElementiVerificati(j).Verificato, "SI", "NO")
                        Case Termolog.Archivi.ClGlobal.E_SERVIZIO.W
                            valore_W = ver.ElementiVerificati(j).Valore.ToString("N3")
                            limite_W = ver.ElementiVerificati(j).Limite.ToString("N3")
                            ver_W = IIf(ver.ElementiVerificati(j).Verificato, "SI", "NO")
                        Case Termolog.Archivi.ClGlobal.E_SERVIZIO.C
                            valore_C = ver.ElementiVerificati(j).Valore.ToString("N3")
                            limite_C = ver.ElementiVerificati(j).Limite.ToString("N3")
                            ver_C = IIf(ver.ElementiVerificati(j).Verificato, "SI", "NO")
                    End Select
                Next

                Template_Dt.Tables("VerificaETA").Rows.Add(New Object() {condominio, valore_H, limite_H, ver_H, valore_W, limite_W, ver_W, valore_C, limite_C, ver_C})
                ver = Nothing

            Next

            ' The VerificaETA group is merged only inside this block.
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        ' eta marker: one row when a requested ETA verification was printed, none otherwise.
        If (richiesto) Then
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("eta")
            Template_Dt.Tables("eta").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("eta", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("eta").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("eta")
            Template_Dt.Tables("eta").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("eta", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        End If

        'DATI VERIFICHE GENERAZIONE SISTEMI

        Dim elementi_Generatore As New List(Of VerificheDiLegge.clVerificaRendimentiImpianti)
        ' This list is built whether or not the generator section below prints. It holds whole
        ' RendimentoImpianto verifications from the same kinds of sources as the ETA table.
        If (mVerificaDiLegge IsNot Nothing) Then
            If (pProgettoCorrente.SuperBonusProgettista) Then
                If (pProgettoCorrente.IsLombardia) Then

                    If (edificio.CENTRALIZZATO_Riscaldamento) Then
                        'VERIFICHE CENTRALIZZATO
                        If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                            If (mVerificaDiLegge.IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta) Then
                                elementi_Generatore.Add(mVerificaDiLegge.IstanzaVerificheCENED2.RendimentoImpianto)
                            End If
                        End If
                    Else
                        'VERIFICHE SINGOLO APPARTAMENTO
                        For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                            If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                Continue For
                            End If

                            If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta) Then
                                    elementi_Generatore.Add(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.RendimentoImpianto)
                                End If
                            End If
                        Next

                    End If
                End If

                ' For IstanzaVerifiche90, the building-level RendimentoImpianto is used when
                ' requested; otherwise the whole RendimentoImpiantoUI list is added.
                If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                    If (mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpianto.VerificaRichiesta) Then
                        elementi_Generatore.Add(mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpianto)
                    Else
                        If (mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpiantoUI IsNot Nothing) Then
                            elementi_Generatore.AddRange(mVerificaDiLegge.IstanzaVerifiche90.RendimentoImpiantoUI)
                        End If
                    End If
                End If

                If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                    For Each verifica In mVerificaDiLegge.IstanzaVerificheUI90
                        If (verifica.RendimentoImpianto.VerificaRichiesta) Then
                            elementi_Generatore.Add(verifica.RendimentoImpianto)
                        End If
                    Next
                End If

            Else
                ' Projects that are not SuperBonusProgettista follow the same rule with
                ' RendimentoImpianto90 and RendimentoImpiantoUI90.
                If (mVerificaDiLegge.RendimentoImpianto90.VerificaRichiesta) Then
                    elementi_Generatore.Add(mVerificaDiLegge.RendimentoImpianto90)
                Else
                    If (mVerificaDiLegge.RendimentoImpiantoUI90 IsNot Nothing) Then
                        elementi_Generatore.AddRange(mVerificaDiLegge.RendimentoImpiantoUI90)
                    End If
                End If
            End If
        End If

        'DATI VERIFICHE GENERAtORE

        Dim verificaGeneratore As Boolean = False
        ' verificaGeneratore and verificaPompe record whether real rows were printed. They decide
        ' the generatore and PDC markers after this section.
        Dim verificaPompe As Boolean = False
        Dim sistemaIbrido As Boolean = False

        richiesto = False

        ' For SuperBonusProgettista projects this needs Progetto, a nonzero GENERATORE state, and
        ' either the COP/GUE/EER or the Caldaie_Eta100 global flag. Other projects use the same
        ' SistemiImp and interventoRisparmio test as the ETA table.
        If pProgettoCorrente.SuperBonusProgettista Then
            If Termolog.BonusFiscali.clBonusFiscali.Verifica_Richiesta(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, scenario, Nothing) Then
                If (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.GENERATORE) <> 0) Then
                    richiesto = Termolog.Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC OrElse Termolog.Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Caldaie_Eta100

                End If
            End If
        Else
            If Termolog.BonusFiscali.clBonusFiscali.Verifica_Richiesta(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, scenario, Nothing) Then
                If (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.interventoRisparmio) <> 0) Then
                    richiesto = True
                End If
            End If
        End If

        If (richiesto) Then

            Template_Dt = New DataSet
            Template_Dt.Tables.Add("RendimentoGeneratore")
            Template_Dt.Tables("RendimentoGeneratore").Columns.Add("generatore_eta100", GetType(System.String))
            Template_Dt.Tables("RendimentoGeneratore").Columns.Add("eta_100", GetType(System.String))
            Template_Dt.Tables("RendimentoGeneratore").Columns.Add("eta100_lim", GetType(System.String))
            Template_Dt.Tables("RendimentoGeneratore").Columns.Add("VerEta100", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("RendimentoGeneratore", String.Empty)
            array.Add(dr)

            ele = New List(Of VerificheDiLegge.clElementoVerificato)
            Dim ver_gen As VerificheDiLegge.clVerifica
            ' Only RendimentoCaldaia sub-checks flagged VerificaRichiesta contribute elements, and
            ' no de-duplication is applied.
            For i = 0 To elementi_Generatore.Count - 1
                ver_gen = elementi_Generatore(i).RendimentoCaldaia
                If Not ver_gen.VerificaRichiesta Then Continue For

                ele.AddRange(elementi_Generatore(i).RendimentoCaldaia.ElementiVerificati)
                ver_gen = Nothing
            Next

            ' With no elements a single "-" row keeps the table group visible, but
            ' verificaGeneratore stays False, so the generatore marker is removed. SI requires
            ' both Verificato and VerificaOK.
            If ele.Count > 0 Then
                verificaGeneratore = True
                For j = 0 To ele.Count - 1
                    Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(j)

                    Template_Dt.Tables("RendimentoGeneratore").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato AndAlso ele_C.VerificaOK, "SI", "NO")})

                    ele_C = Nothing
                Next
            Else
                Template_Dt.Tables("RendimentoGeneratore").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)


            Template_Dt = New DataSet
            Template_Dt.Tables.Add("COP_PompaCalore")
            Template_Dt.Tables("COP_PompaCalore").Columns.Add("pompacalore", GetType(System.String))
            Template_Dt.Tables("COP_PompaCalore").Columns.Add("COP", GetType(System.String))
            Template_Dt.Tables("COP_PompaCalore").Columns.Add("COP_lim", GetType(System.String))
            Template_Dt.Tables("COP_PompaCalore").Columns.Add("VerCOP", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("COP_PompaCalore", String.Empty)
            array.Add(dr)

            ele = New List(Of VerificheDiLegge.clElementoVerificato)
            ' The same pattern reads the EfficienzaPdc sub-check of each collected verification
            ' into COP_PompaCalore.
            For i = 0 To elementi_Generatore.Count - 1
                Dim ver_pdc As VerificheDiLegge.clVerifica = elementi_Generatore(i).EfficienzaPdc
                If Not ver_pdc.VerificaRichiesta Then Continue For

                ele.AddRange(elementi_Generatore(i).EfficienzaPdc.ElementiVerificati)
                ver_pdc = Nothing
            Next

            ' As above, the placeholder row keeps the table while verificaPompe stays False and
            ' the PDC marker is removed.
            If ele.Count > 0 Then
                verificaPompe = True
                For j = 0 To ele.Count - 1
                    Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(j)

                    Template_Dt.Tables("COP_PompaCalore").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato AndAlso ele_C.VerificaOK, "SI", "NO")})

                    ele_C = Nothing
                Next
            Else
                Template_Dt.Tables("COP_PompaCalore").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        ' generatore marker: kept only when this section was required and printed at least one
        ' real boiler row.
        If (richiesto) AndAlso (verificaGeneratore) Then
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("generatore")
            Template_Dt.Tables("generatore").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("generatore", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("generatore").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("generatore")
            Template_Dt.Tables("generatore").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("generatore", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        End If

        ' PDC marker: kept only when this section was required and printed at least one real
        ' EfficienzaPdc row.
        If (richiesto) AndAlso (verificaPompe) Then
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("PDC")
            Template_Dt.Tables("PDC").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("PDC", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("PDC").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("PDC")
            Template_Dt.Tables("PDC").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("PDC", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE GENERAtORE

        verificaGeneratore = False
        ' Flags are reset so the second generator section decides its own markers independently of
        ' the first.
        verificaPompe = False
        sistemaIbrido = False

        'Memorizzo il tipo di verifica da effettuare
        richiesto = False

        ' The replacement-generator section needs Verifica_Richiesta for Generatore and a nonzero
        ' SOSTITUZIONE_GENERATORE state, for every project type.
        If Termolog.BonusFiscali.clBonusFiscali.Verifica_Richiesta(Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, scenario, Nothing) Then
            If (mIstanzaDET.StatoVerifiche(VerificheDiLegge.clVerificheLeggeDetrazioni.TIPO_VERIFICA_DETRAZIONI.SOSTITUZIONE_GENERATORE) <> 0) Then
                richiesto = True
            End If
        End If

        If (richiesto) Then
            Template_Dt = New DataSet

            Template_Dt.Tables.Add("RendimentoGeneratore2")
            Template_Dt.Tables("RendimentoGeneratore2").Columns.Add("generatore_etaS", GetType(System.String))
            Template_Dt.Tables("RendimentoGeneratore2").Columns.Add("eta_S", GetType(System.String))
            Template_Dt.Tables("RendimentoGeneratore2").Columns.Add("etaS_lim", GetType(System.String))
            Template_Dt.Tables("RendimentoGeneratore2").Columns.Add("VerEtaS", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("RendimentoGeneratore2", String.Empty)
            array.Add(dr)

            ele = New List(Of VerificheDiLegge.clElementoVerificato)

            ' These tables read the top-level RendimentoCaldaia, EfficienzaPdc and SistemaIbrido
            ' checks of each unit object, or of mVerificaDiLegge. They do not use the
            ' RendimentoImpianto sub-checks of the first generator section.
            If pProgettoCorrente.SuperBonusProgettista AndAlso pProgettoCorrente.IsLombardia AndAlso Not edificio.CENTRALIZZATO_Riscaldamento Then
                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                        Continue For
                    End If

                    If Not mElencoIstanzeVerificheLeggeNumerate.Values(i) Is Nothing AndAlso mElencoIstanzeVerificheLeggeNumerate.Values(i).RendimentoCaldaia.VerificaRichiesta Then
                        ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).RendimentoCaldaia.ElementiVerificati)
                    End If
                Next
            Else
                If (mVerificaDiLegge IsNot Nothing) AndAlso mVerificaDiLegge.RendimentoCaldaia.VerificaRichiesta Then
                    ele.AddRange(mVerificaDiLegge.RendimentoCaldaia.ElementiVerificati)
                End If

            End If

            If ele.Count > 0 Then
                verificaGeneratore = True
                For j = 0 To ele.Count - 1
                    Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(j)

                    ' Here SI depends on Verificato alone; VerificaOK is not consulted.
                    Template_Dt.Tables("RendimentoGeneratore2").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato, "SI", "NO")})

                    ele_C = Nothing
                Next
            Else
                ' With no elements a "-" row keeps the RendimentoGeneratore2 group, and
                ' verificaGeneratore stays False.
                Template_Dt.Tables("RendimentoGeneratore2").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            Template_Dt = New DataSet
            Template_Dt.Tables.Add("COP_PompaCalore2")
            Template_Dt.Tables("COP_PompaCalore2").Columns.Add("pompacalore", GetType(System.String))
            Template_Dt.Tables("COP_PompaCalore2").Columns.Add("COP", GetType(System.String))
            Template_Dt.Tables("COP_PompaCalore2").Columns.Add("COP_lim", GetType(System.String))
            Template_Dt.Tables("COP_PompaCalore2").Columns.Add("VerCOP", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("COP_PompaCalore2", String.Empty)
            array.Add(dr)

            ele = New List(Of VerificheDiLegge.clElementoVerificato)

            If pProgettoCorrente.SuperBonusProgettista AndAlso pProgettoCorrente.IsLombardia AndAlso Not edificio.CENTRALIZZATO_Riscaldamento Then
                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                        Continue For
                    End If

                    If Not mElencoIstanzeVerificheLeggeNumerate.Values(i) Is Nothing AndAlso mElencoIstanzeVerificheLeggeNumerate.Values(i).EfficienzaPdc.VerificaRichiesta Then
                        ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).EfficienzaPdc.ElementiVerificati)
                    End If
                Next
            Else
                If (mVerificaDiLegge IsNot Nothing) AndAlso mVerificaDiLegge.EfficienzaPdc.VerificaRichiesta Then
                    ele.AddRange(mVerificaDiLegge.EfficienzaPdc.ElementiVerificati)
                End If
            End If

            If ele.Count > 0 Then
                verificaPompe = True

                For j = 0 To ele.Count - 1
                    Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(j)

                    ' The same Verificato-only rule applies to COP_PompaCalore2 rows.
                    Template_Dt.Tables("COP_PompaCalore2").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato, "SI", "NO")})

                    ele_C = Nothing
                Next
            Else
                Template_Dt.Tables("COP_PompaCalore2").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            Template_Dt = New DataSet
            Template_Dt.Tables.Add("SistemaIbrido")
            Template_Dt.Tables("SistemaIbrido").Columns.Add("SistemaGenerazione", GetType(System.String))
            Template_Dt.Tables("SistemaIbrido").Columns.Add("COP_Pn", GetType(System.String))
            Template_Dt.Tables("SistemaIbrido").Columns.Add("COP_Pn_lim", GetType(System.String))
            Template_Dt.Tables("SistemaIbrido").Columns.Add("VerCOP_Pn", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("SistemaIbrido", String.Empty)
            array.Add(dr)

            ' SistemaIbrido elements follow the same source choice; sistemaIbrido records whether
            ' any were printed.
            ele = New List(Of VerificheDiLegge.clElementoVerificato)
            If pProgettoCorrente.SuperBonusProgettista AndAlso pProgettoCorrente.IsLombardia AndAlso Not edificio.CENTRALIZZATO_Riscaldamento Then
                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                        Continue For
                    End If

                    If Not mElencoIstanzeVerificheLeggeNumerate.Values(i) Is Nothing AndAlso mElencoIstanzeVerificheLeggeNumerate.Values(i).SistemaIbrido.VerificaRichiesta Then
                        ele.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).SistemaIbrido.ElementiVerificati)
                    End If
                Next
            Else
                If (mVerificaDiLegge IsNot Nothing) AndAlso mVerificaDiLegge.SistemaIbrido.VerificaRichiesta Then
                    ele.AddRange(mVerificaDiLegge.SistemaIbrido.ElementiVerificati)
                End If
            End If

            If ele.Count > 0 Then
                sistemaIbrido = True

                For j = 0 To ele.Count - 1
                    Dim ele_C As VerificheDiLegge.clElementoVerificato = ele(j)

                    Template_Dt.Tables("SistemaIbrido").Rows.Add(New Object() {ele_C.Descrizione, ele_C.Valore.ToString("N3"), ele_C.Limite.ToString("N3"), IIf(ele_C.Verificato, "SI", "NO")})

                    ele_C = Nothing
                Next
            Else
                Template_Dt.Tables("SistemaIbrido").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        ' generatore2 marker: kept only when required and at least one RendimentoCaldaia element
        ' was printed.
        If (richiesto) AndAlso (verificaGeneratore) Then
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("generatore2")
            Template_Dt.Tables("generatore2").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("generatore2", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("generatore2").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("generatore2")
            Template_Dt.Tables("generatore2").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("generatore2", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        End If

        ' PDC2 marker: kept only when required and at least one EfficienzaPdc element was printed.
        If (richiesto) AndAlso (verificaPompe) Then
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("PDC2")
            Template_Dt.Tables("PDC2").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("PDC2", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("PDC2").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("PDC2")
            Template_Dt.Tables("PDC2").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("PDC2", String.Empty)
            array.Add(dr)


            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        End If

        ' ibrido marker: kept only when required and at least one SistemaIbrido element was
        ' printed.
        If (richiesto) AndAlso (sistemaIbrido) Then
            Template_Dt = New DataSet

            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("ibrido")
            Template_Dt.Tables("ibrido").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("ibrido", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("ibrido").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("ibrido")
            Template_Dt.Tables("ibrido").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("ibrido", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        ' These four flags record whether the QrW, QrGL, Phv and Epi checks are requested. They
        ' decide the two pairs of tables below and their quoteFER and FV markers.
        Dim DataDia_QrW As Boolean = False

        Dim DataDia_QrGL As Boolean = False
        Dim DataDia_Phv As Boolean = False
        Dim DataDia_Epi As Boolean = False


        ' Set only for SuperBonusProgettista projects. The CENED2 values come first,
        ' IstanzaVerifiche90 then overwrites them by plain assignment, and the
        ' IstanzaVerificheUI90 entries are OR-ed in. Example: CENED2 QrW True and
        ' IstanzaVerifiche90 QrW False give False, unless some unit entry is True.
        If mVerificaDiLegge IsNot Nothing Then
            If pProgettoCorrente.SuperBonusProgettista Then
                If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                    DataDia_QrW = mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_QrW.VerificaRichiesta

                    DataDia_QrGL = mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_QrGL.VerificaRichiesta
                    DataDia_Phv = mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_Phv.VerificaRichiesta
                    DataDia_Epi = mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_Epi.VerificaRichiesta

                End If

                If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                    ' DataDIA_DLgs199 chooses between the Dlgs_199 and the Dlgs_28 fields. CENED2
                    ' data is always read from Dlgs_28.
                    If (pProgettoCorrente.DataDIA_DLgs199) Then
                        DataDia_QrW = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_QrW.VerificaRichiesta

                        DataDia_QrGL = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_QrGL.VerificaRichiesta
                        DataDia_Phv = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_Phv.VerificaRichiesta
                        DataDia_Epi = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_Epi.VerificaRichiesta
                    Else
                        DataDia_QrW = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_QrW.VerificaRichiesta

                        DataDia_QrGL = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_QrGL.VerificaRichiesta
                        DataDia_Phv = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_Phv.VerificaRichiesta
                        DataDia_Epi = mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_Epi.VerificaRichiesta
                    End If
                End If

                If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                    For Each IstanzaVerificheUI In mVerificaDiLegge.IstanzaVerificheUI90
                        If (pProgettoCorrente.DataDIA_DLgs199) Then
                            DataDia_QrW = DataDia_QrW OrElse IstanzaVerificheUI.Dlgs_199_QrW.VerificaRichiesta

                            DataDia_QrGL = DataDia_QrGL OrElse IstanzaVerificheUI.Dlgs_199_QrGL.VerificaRichiesta
                            DataDia_Phv = DataDia_Phv OrElse IstanzaVerificheUI.Dlgs_199_Phv.VerificaRichiesta
                            DataDia_Epi = DataDia_Epi OrElse IstanzaVerificheUI.Dlgs_199_Epi.VerificaRichiesta
                        Else
                            DataDia_QrW = DataDia_QrW OrElse IstanzaVerificheUI.Dlgs_28_QrW.VerificaRichiesta

                            DataDia_QrGL = DataDia_QrGL OrElse IstanzaVerificheUI.Dlgs_28_QrGL.VerificaRichiesta
                            DataDia_Phv = DataDia_Phv OrElse IstanzaVerificheUI.Dlgs_28_Phv.VerificaRichiesta
                            DataDia_Epi = DataDia_Epi OrElse IstanzaVerificheUI.Dlgs_28_Epi.VerificaRichiesta
                        End If
                    Next
                End If
            End If

        End If

        ' The QRW and QRHWC tables print together when either flag is set. The table whose own
        ' flag is off gets a single "-" row.
        If DataDia_QrW OrElse DataDia_QrGL Then

            'VERIFICHA Dlgs28_2011 QRW
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("VerificaQRW")

            Template_Dt.Tables("VerificaQRW").Columns.Add("unita", GetType(System.String))

            Template_Dt.Tables("VerificaQRW").Columns.Add("QRW", GetType(System.String))
            Template_Dt.Tables("VerificaQRW").Columns.Add("QRW_lim", GetType(System.String))
            Template_Dt.Tables("VerificaQRW").Columns.Add("VerQRW", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("VerificaQRW", String.Empty)
            array.Add(dr)

            If DataDia_QrW Then
                ' Rows and unit indexes are parallel lists: row i is named after
                ' edificio.UnitàImmobiliari(IndciUI_qrw(i)), or left unnamed past the end of the
                ' index list. An index is added for every non-null
                ' unit instance, even one without CENED2 data. Index 0 is added for a single-unit
                ' building without centralized heating. The pairing holds when each unit
                ' contributes exactly one element, in the same order.
                Dim ele_qrw As New List(Of VerificheDiLegge.clElementoVerificato)
                Dim IndciUI_qrw As New List(Of Integer)

                ' CENED2 and IstanzaVerifiche90 elements are added without testing
                ' VerificaRichiesta; IstanzaVerificheUI90 entries are added only when requested.
                If (mVerificaDiLegge IsNot Nothing) Then
                    If (pProgettoCorrente.SuperBonusProgettista) Then
                        If (pProgettoCorrente.IsLombardia) Then

                            If (edificio.CENTRALIZZATO_Riscaldamento) Then
                                'VERIFICHE CENTRALIZZATO
                                If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                    ele_qrw.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_QrW.ElementiVerificati)
                                End If
                            Else
                                'VERIFICHE SINGOLO APPARTAMENTO
                                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                        Continue For
                                    End If

                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                        ele_qrw.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Dlgs_28_QrW.ElementiVerificati)
                                    End If
                                    IndciUI_qrw.Add(i)

                                Next

                            End If

                        End If

                        If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                            If (pProgettoCorrente.DataDIA_DLgs199) Then
                                ele_qrw.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_QrW.ElementiVerificati)
                            Else
                                ele_qrw.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_QrW.ElementiVerificati)
                            End If
                        End If

                        If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                            For Each verificheUI In mVerificaDiLegge.IstanzaVerificheUI90
                                If (pProgettoCorrente.DataDIA_DLgs199) Then
                                    If (verificheUI.Dlgs_199_QrW.VerificaRichiesta) Then
                                        ele_qrw.AddRange(verificheUI.Dlgs_199_QrW.ElementiVerificati)
                                    End If
                                Else
                                    If (verificheUI.Dlgs_28_QrW.VerificaRichiesta) Then
                                        ele_qrw.AddRange(verificheUI.Dlgs_28_QrW.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If

                    End If

                End If

                If Not edificio.CENTRALIZZATO_Riscaldamento AndAlso edificio.UnitàImmobiliari.Count = 1 Then
                    IndciUI_qrw.Add(0)
                End If

                For i = 0 To ele_qrw.Count - 1
                    Dim element As VerificheDiLegge.clElementoVerificato = ele_qrw(i)

                    If element.VerificaOK Then
                        ' With centralized heating the unit column is empty. Elements whose
                        ' VerificaOK is False print NC and "-". Values use two decimals here, not
                        ' three.
                        Template_Dt.Tables("VerificaQRW").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_qrw.Count, edificio.UnitàImmobiliari(IndciUI_qrw(i)).Nome, "")), element.Valore.ToString("N2"), element.Limite.ToString("N2"), IIf(element.Verificato, "SI", "NO")})
                    Else
                        'Riportare "NC" nella colonna valore e "-" nella colonna "Verificato SI/NO"
                        Template_Dt.Tables("VerificaQRW").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_qrw.Count, edificio.UnitàImmobiliari(IndciUI_qrw(i)).Nome, "")), "NC", element.Limite.ToString("N2"), "-"})
                    End If
                    element = Nothing
                Next

                ' An empty collection still yields one "-" row, so the group is kept.
                If ele_qrw.Count = 0 Then
                    Template_Dt.Tables("VerificaQRW").Rows.Add(New Object() {"-", "-", "-", "-"})
                End If

            Else
                Template_Dt.Tables("VerificaQRW").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            'VERIFICHA Dlgs28_2011 QRHWC
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("VerificaQRHWC")

            Template_Dt.Tables("VerificaQRHWC").Columns.Add("unita", GetType(System.String))

            Template_Dt.Tables("VerificaQRHWC").Columns.Add("QRWHC", GetType(System.String))
            Template_Dt.Tables("VerificaQRHWC").Columns.Add("QRHWC_lim", GetType(System.String))
            Template_Dt.Tables("VerificaQRHWC").Columns.Add("VerQRHWC", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("VerificaQRHWC", String.Empty)
            array.Add(dr)

            If DataDia_QrGL Then
                ' QrGL follows the QrW rules exactly: the same sources, the same request
                ' filtering, the same index list of units and the same single-unit index 0.
                Dim ele_qrgl As New List(Of VerificheDiLegge.clElementoVerificato)
                Dim IndciUI_qrgl As New List(Of Integer)

                If (mVerificaDiLegge IsNot Nothing) Then
                    If (pProgettoCorrente.SuperBonusProgettista) Then
                        If (pProgettoCorrente.IsLombardia) Then

                            If (edificio.CENTRALIZZATO_Riscaldamento) Then
                                'VERIFICHE CENTRALIZZATO
                                If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                    ele_qrgl.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_QrGL.ElementiVerificati)
                                End If
                            Else
                                'VERIFICHE SINGOLO APPARTAMENTO
                                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                        Continue For
                                    End If

                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                        ele_qrgl.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Dlgs_28_QrGL.ElementiVerificati)
                                    End If
                                    IndciUI_qrgl.Add(i)
                                Next
                            End If

                        End If

                        If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                            If (pProgettoCorrente.DataDIA_DLgs199) Then
                                ele_qrgl.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_QrGL.ElementiVerificati)
                            Else
                                ele_qrgl.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_QrGL.ElementiVerificati)
                            End If
                        End If

                        If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                            For Each verificheUI In mVerificaDiLegge.IstanzaVerificheUI90
                                If (pProgettoCorrente.DataDIA_DLgs199) Then

                                    If (verificheUI.Dlgs_199_QrGL.VerificaRichiesta) Then
                                        ele_qrgl.AddRange(verificheUI.Dlgs_199_QrGL.ElementiVerificati)
                                    End If
                                Else

                                    If (verificheUI.Dlgs_28_QrGL.VerificaRichiesta) Then
                                        ele_qrgl.AddRange(verificheUI.Dlgs_28_QrGL.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If

                    End If

                End If

                If Not edificio.CENTRALIZZATO_Riscaldamento AndAlso edificio.UnitàImmobiliari.Count = 1 Then
                    IndciUI_qrgl.Add(0)
                End If

                For i = 0 To ele_qrgl.Count - 1
                    Dim element As VerificheDiLegge.clElementoVerificato = ele_qrgl(i)

                    If element.VerificaOK Then
                        ' Same row layout as the QRW table: the unit name is paired through the
                        ' index list, NC is printed when VerificaOK is False, and values use two
                        ' decimals.
                        Template_Dt.Tables("VerificaQRHWC").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_qrgl.Count, edificio.UnitàImmobiliari(IndciUI_qrgl(i)).Nome, "")), element.Valore.ToString("N2"), element.Limite.ToString("N2"), IIf(element.Verificato, "SI", "NO")})
                    Else
                        'Riportare "NC" nella colonna valore e "-" nella colonna "Verificato SI/NO"
                        Template_Dt.Tables("VerificaQRHWC").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_qrgl.Count, edificio.UnitàImmobiliari(IndciUI_qrgl(i)).Nome, "")), "NC", element.Limite.ToString("N2"), "-"})
                    End If
                    element = Nothing
                Next
                If ele_qrgl.Count = 0 Then
                    Template_Dt.Tables("VerificaQRHWC").Rows.Add(New Object() {"-", "-", "-", "-"})
                End If

            Else
                Template_Dt.Tables("VerificaQRHWC").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)


            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("quoteFER")
            Template_Dt.Tables("quoteFER").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("quoteFER", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("quoteFER").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("quoteFER")
            Template_Dt.Tables("quoteFER").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("quoteFER", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        End If

        ' The Phv and Epi tables print together when either flag is set, each falling back to a
        ' "-" row when its own flag is off.
        If (DataDia_Phv OrElse DataDia_Epi) Then

            'VERFICHE D.lgs.28/2011 (FV)
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("VerificaFV")

            Template_Dt.Tables("VerificaFV").Columns.Add("unita", GetType(System.String))

            Template_Dt.Tables("VerificaFV").Columns.Add("PotFV", GetType(System.String))
            Template_Dt.Tables("VerificaFV").Columns.Add("PotFV_lim", GetType(System.String))
            Template_Dt.Tables("VerificaFV").Columns.Add("VerFV", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("VerificaFV", String.Empty)
            array.Add(dr)

            If DataDia_Phv Then
                ' Phv elements use the same sources, the same unit-index pairing and the same NC
                ' rule as the QRW table.
                Dim ele_FV As New List(Of VerificheDiLegge.clElementoVerificato)
                Dim IndciUI_FV As New List(Of Integer)

                If (mVerificaDiLegge IsNot Nothing) Then
                    If (pProgettoCorrente.SuperBonusProgettista) Then
                        If (pProgettoCorrente.IsLombardia) Then

                            If (edificio.CENTRALIZZATO_Riscaldamento) Then
                                'VERIFICHE CENTRALIZZATO
                                If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                    ele_FV.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_Phv.ElementiVerificati)
                                End If
                            Else
                                'VERIFICHE SINGOLO APPARTAMENTO
                                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                        Continue For
                                    End If

                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                        ele_FV.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Dlgs_28_Phv.ElementiVerificati)
                                    End If
                                    IndciUI_FV.Add(i)
                                Next
                            End If

                        End If

                        If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                            If (pProgettoCorrente.DataDIA_DLgs199) Then
                                ele_FV.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_Phv.ElementiVerificati)
                            Else
                                ele_FV.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_Phv.ElementiVerificati)
                            End If
                        End If

                        If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                            For Each verificheUI In mVerificaDiLegge.IstanzaVerificheUI90
                                If (pProgettoCorrente.DataDIA_DLgs199) Then
                                    If (verificheUI.Dlgs_199_Phv.VerificaRichiesta) Then
                                        ele_FV.AddRange(verificheUI.Dlgs_199_Phv.ElementiVerificati)
                                    End If
                                Else

                                    If (verificheUI.Dlgs_28_Phv.VerificaRichiesta) Then
                                        ele_FV.AddRange(verificheUI.Dlgs_28_Phv.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If

                    End If
                End If

                If Not edificio.CENTRALIZZATO_Riscaldamento AndAlso edificio.UnitàImmobiliari.Count = 1 Then
                    IndciUI_FV.Add(0)
                End If

                For i = 0 To ele_FV.Count - 1
                    Dim element As VerificheDiLegge.clElementoVerificato = ele_FV(i)

                    If element.VerificaOK Then
                        Template_Dt.Tables("VerificaFV").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_FV.Count, edificio.UnitàImmobiliari(IndciUI_FV(i)).Nome, "")), element.Valore.ToString("N2"), element.Limite.ToString("N2"), IIf(element.Verificato, "SI", "NO")})
                    Else
                        'Riportare "NC" nella colonna valore e "-" nella colonna "Verificato SI/NO"
                        Template_Dt.Tables("VerificaFV").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_FV.Count, edificio.UnitàImmobiliari(IndciUI_FV(i)).Nome, "")), "NC", element.Limite.ToString("N2"), "-"})
                    End If
                    element = Nothing
                Next

                If ele_FV.Count = 0 Then
                    Template_Dt.Tables("VerificaFV").Rows.Add(New Object() {"-", "-", "-", "-"})
                End If
            Else
                Template_Dt.Tables("VerificaFV").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            'VERIFICA Dlgs28_EPTot
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("VerifcaDlgs28")
            Template_Dt.Tables("VerifcaDlgs28").Columns.Add("unita", GetType(System.String))
            Template_Dt.Tables("VerifcaDlgs28").Columns.Add("EPtotDlgs28", GetType(System.String))
            Template_Dt.Tables("VerifcaDlgs28").Columns.Add("EPtotDlgs28_lim", GetType(System.String))
            Template_Dt.Tables("VerifcaDlgs28").Columns.Add("VerDlgs28", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("VerifcaDlgs28", String.Empty)
            array.Add(dr)

            If DataDia_Epi Then
                ' Epi elements follow the same rules, reading Dlgs_28_Epi or, for
                ' IstanzaVerifiche90 and IstanzaVerificheUI90 with DataDIA_DLgs199 set,
                ' Dlgs_199_Epi.
                Dim ele_dlgs28_Epi As New List(Of VerificheDiLegge.clElementoVerificato)
                Dim IndciUI_dlgs28_Epi As New List(Of Integer)

                If (mVerificaDiLegge IsNot Nothing) Then
                    If (pProgettoCorrente.SuperBonusProgettista) Then
                        If (pProgettoCorrente.IsLombardia) Then

                            If (edificio.CENTRALIZZATO_Riscaldamento) Then
                                'VERIFICHE CENTRALIZZATO
                                If (mVerificaDiLegge.IstanzaVerificheCENED2 IsNot Nothing) Then
                                    ele_dlgs28_Epi.AddRange(mVerificaDiLegge.IstanzaVerificheCENED2.Dlgs_28_Epi.ElementiVerificati)
                                End If
                            Else
                                'VERIFICHE SINGOLO APPARTAMENTO
                                For i = 0 To mElencoIstanzeVerificheLeggeNumerate.Count - 1
                                    If (IsNothing(mElencoIstanzeVerificheLeggeNumerate.Values(i))) Then
                                        Continue For
                                    End If

                                    If (mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2 IsNot Nothing) Then
                                        ele_dlgs28_Epi.AddRange(mElencoIstanzeVerificheLeggeNumerate.Values(i).IstanzaVerificheCENED2.Dlgs_28_Epi.ElementiVerificati)
                                    End If
                                    IndciUI_dlgs28_Epi.Add(i)
                                Next
                            End If

                        End If

                        If (mVerificaDiLegge.IstanzaVerifiche90 IsNot Nothing) Then
                            If (pProgettoCorrente.DataDIA_DLgs199) Then
                                ele_dlgs28_Epi.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_199_Epi.ElementiVerificati)
                            Else
                                ele_dlgs28_Epi.AddRange(mVerificaDiLegge.IstanzaVerifiche90.Dlgs_28_Epi.ElementiVerificati)
                            End If
                        End If

                        If (mVerificaDiLegge.IstanzaVerificheUI90 IsNot Nothing) Then
                            For Each verificheUI In mVerificaDiLegge.IstanzaVerificheUI90
                                If (pProgettoCorrente.DataDIA_DLgs199) Then
                                    If (verificheUI.Dlgs_199_Epi.VerificaRichiesta) Then
                                        ele_dlgs28_Epi.AddRange(verificheUI.Dlgs_199_Epi.ElementiVerificati)
                                    End If
                                Else

                                    If (verificheUI.Dlgs_28_Epi.VerificaRichiesta) Then
                                        ele_dlgs28_Epi.AddRange(verificheUI.Dlgs_28_Epi.ElementiVerificati)
                                    End If
                                End If
                            Next
                        End If

                    End If
                End If

                If Not edificio.CENTRALIZZATO_Riscaldamento AndAlso edificio.UnitàImmobiliari.Count = 1 Then
                    IndciUI_dlgs28_Epi.Add(0)
                End If

                For i = 0 To ele_dlgs28_Epi.Count - 1
                    Dim element As VerificheDiLegge.clElementoVerificato = ele_dlgs28_Epi(i)

                    If element.VerificaOK Then
                        Template_Dt.Tables("VerifcaDlgs28").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_dlgs28_Epi.Count, edificio.UnitàImmobiliari(IndciUI_dlgs28_Epi(i)).Nome, "")), element.Valore.ToString("N2"), element.Limite.ToString("N2"), IIf(element.Verificato, "SI", "NO")})
                    Else
                        'Riportare "NC" nella colonna valore e "-" nella colonna "Verificato SI/NO"
                        Template_Dt.Tables("VerifcaDlgs28").Rows.Add(New Object() {If(edificio.CENTRALIZZATO_Riscaldamento, "", If(i < IndciUI_dlgs28_Epi.Count, edificio.UnitàImmobiliari(IndciUI_dlgs28_Epi(i)).Nome, "")), "NC", element.Limite.ToString("N2"), "-"})
                    End If
                    element = Nothing
                Next
                If ele_dlgs28_Epi.Count = 0 Then
                    Template_Dt.Tables("VerifcaDlgs28").Rows.Add(New Object() {"-", "-", "-", "-"})
                End If

            Else
                Template_Dt.Tables("VerifcaDlgs28").Rows.Add(New Object() {"-", "-", "-", "-"})

            End If

            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("FV")
            Template_Dt.Tables("FV").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("FV", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("FV").Rows.Add(New Object() {""})
            template_Doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("FV")
            Template_Dt.Tables("FV").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("FV", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        'DATI VERIFICHE TRASMITTANZA DETRAZIONI
        'Memorizzo il tipo di verifica da effettuare
        Dim verificaTrasmittanzaDetrazioni As Boolean = False

        ' TrasmittanzaDetrazioni is read whenever a result object exists, whatever the project
        ' type.
        If (mVerificaDiLegge IsNot Nothing) Then
            verificaTrasmittanzaDetrazioni = mVerificaDiLegge.TrasmittanzaDetrazioni.VerificaRichiesta
        End If

        If (verificaTrasmittanzaDetrazioni) Then
            Template_Dt = New DataSet
            Template_Dt.Tables.Add("Ver_detr_TRAS")

            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Valore_Ver_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Limite_Ver_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Verificato_Ver_detr_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Valore_Pav_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Limite_Pav_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Verificato_Pav_detr_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Valore_Cop_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Limite_Cop_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Verificato_Cop_detr_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Valore_Serr_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Limite_Serr_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Verificato_Serr_detr_TRAS", GetType(System.String))

            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Valore_copZNR_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Limite_copZNR_detr_TRAS", GetType(System.String))
            Template_Dt.Tables("Ver_detr_TRAS").Columns.Add("Verificato_copZNR_detr_TRAS", GetType(System.String))


            array.Clear()
            dr = New DictionaryEntry("Ver_detr_TRAS", String.Empty)
            array.Add(dr)

            ' One row. Elements 0 to 3 fill the Ver, Pav, Cop and Serr triples and must exist.
            ' Element 4 feeds copZNR only when at least five elements are present; otherwise those
            ' columns stay "-". An element whose VerificaOK is False prints the N_C resource as
            ' value and limit and "-" as result.
            With mVerificaDiLegge.TrasmittanzaDetrazioni

                Dim Valore_copZNR_detr As String = "-"
                Dim Limite_copZNR_detr As String = "-"
                Dim Verificato_copZNR_detr As String = "-"

                If .ElementiVerificati.Count >= 5 Then
                    ' IIf evaluates both arms, so Valore and Limite are formatted even when the
                    ' N_C text is chosen.
                    Valore_copZNR_detr = IIf(.ElementiVerificati.Item(4).VerificaOK, .ElementiVerificati.Item(4).Valore.ToString("N3"), My.Resources.N_C)
                    Limite_copZNR_detr = IIf(.ElementiVerificati.Item(4).VerificaOK, .ElementiVerificati.Item(4).Limite.ToString("N3"), My.Resources.N_C)
                    Verificato_copZNR_detr = IIf(.ElementiVerificati.Item(4).VerificaOK, IIf(.ElementiVerificati.Item(4).Verificato, "SI", "NO"), "-")

                End If

                Template_Dt.Tables("Ver_detr_TRAS").Rows.Add(New Object() {IIf(.ElementiVerificati.Item(0).VerificaOK, .ElementiVerificati.Item(0).Valore.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(0).VerificaOK, .ElementiVerificati.Item(0).Limite.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(0).VerificaOK, IIf(.ElementiVerificati.Item(0).Verificato, "SI", "NO"), "-"),
                                                                                IIf(.ElementiVerificati.Item(1).VerificaOK, .ElementiVerificati.Item(1).Valore.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(1).VerificaOK, .ElementiVerificati.Item(1).Limite.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(1).VerificaOK, IIf(.ElementiVerificati.Item(1).Verificato, "SI", "NO"), "-"),
                                                                                IIf(.ElementiVerificati.Item(2).VerificaOK, .ElementiVerificati.Item(2).Valore.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(2).VerificaOK, .ElementiVerificati.Item(2).Limite.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(2).VerificaOK, IIf(.ElementiVerificati.Item(2).Verificato, "SI", "NO"), "-"),
                                                                                IIf(.ElementiVerificati.Item(3).VerificaOK, .ElementiVerificati.Item(3).Valore.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(3).VerificaOK, .ElementiVerificati.Item(3).Limite.ToString("N3"), My.Resources.N_C), IIf(.ElementiVerificati.Item(3).VerificaOK, IIf(.ElementiVerificati.Item(3).Verificato, "SI", "NO"), "-"),
                                                                                Valore_copZNR_detr, Limite_copZNR_detr, Verificato_copZNR_detr})
            End With

            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("involucro")
            Template_Dt.Tables("involucro").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("involucro", String.Empty)
            array.Add(dr)

            Template_Dt.Tables("involucro").Rows.Add(New Object() {""})
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)
        Else
            Template_Dt = New DataSet
            'Inserimento dati per eliminare la riga vuota nel caso di documento senza dati relativi allo scenario di intervento
            Template_Dt.Tables.Add("involucro")
            ' involucro marker with no rows; the group is removed.
            Template_Dt.Tables("involucro").Columns.Add("nullo", GetType(System.String))

            array.Clear()
            dr = New DictionaryEntry("involucro", String.Empty)
            array.Add(dr)
            template_doc.MailMerge.ExecuteNestedGroup(Template_Dt, array)

        End If

        ' Saving to the path the template was opened from replaces that file with the merged
        ' document.
        template_doc.Save(Template)
        ' Close releases the in-memory document once it has been saved.
        template_doc.Close()

    End Sub


End Class
