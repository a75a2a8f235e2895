' Produces two Word certification documents by mail merge through Syncfusion DocIO: one for
' movable solar shading replacements and one for condensing boilers. Both read scenarios from the
' shared pScenari list and project data from p_prog, p_ed and foldertemp. The shading routine
' first builds a grid that maps window names to a shading description. It then merges the
' professional and client header, and then a table of checked windows with their highest solar
' transmission value from the deduction register. The boiler routine writes one merged file per
' condensing generator into foldertemp and appends them all into the output. Both save to
' TemplateLavoro, writing a single explanatory paragraph instead when nothing qualifies.
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi


Partial Public Class clStampaAsseverazione


    ''' <summary>
    ''' Builds the shading certificate at TemplateLavoro. The template is copied there first, and
    ''' either the merged result or the fallback message overwrites that same path at the end.
    ''' </summary>
    Public Sub Stampa_SchermatureMobili(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)

        Dim TemplateSorgente As String = Path.Combine(Strumenti.Programma.Folder_Templates(), "Asseverazione_bonusSchermature.doc")
        ' Overwrite is True, so any earlier output at TemplateLavoro is replaced. The copy is
        ' opened later only when the grid is not empty.
        File.Copy(TemplateSorgente, TemplateLavoro, True)


        ' Created empty. It is either opened from the copied template or given a minimal body, so
        ' both branches reach the common Save.
        Dim wordDocument As New WordDocument
        Dim grigliaValori As New Dictionary(Of String, String)
        Dim caratteristica As String

        ' Scans every scenario, skips those not calculated in SuperBonus, and collects shading
        ' replacements into grigliaValori keyed by window name.
        For i = 0 To pScenari.Count - 1
            If Not pScenari(i).CalcolatoInSuperBonus Then Continue For
            If (pScenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.REN2) OrElse (pScenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.REN2) OrElse (pScenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.REN2) Then

                For j = 0 To pScenari(i).Sostituzioni.Count - 1
                    If pScenari(i).Sostituzioni(j).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then
                        ' The description joins four texts with single spaces: type, position,
                        ' colour and transparency. Each is looked up from the replacement's
                        ' shading indices, with the shading type passed to every lookup.
                        caratteristica = Archivi.Elementi.FinestraPerStampa.TipoSchermaturaDaIndexAString(pScenari(i).Sostituzioni(j).Schermatura.TipoSchermatura)
                        caratteristica = caratteristica + " " + Archivi.Elementi.FinestraPerStampa.PosizioneSchermaturaDaIndexAString(pScenari(i).Sostituzioni(j).Schermatura.TipoSchermatura, pScenari(i).Sostituzioni(j).Schermatura.PosizioneSchermatura, pScenari(i).Sostituzioni(j).Schermatura.TipoTenda, pScenari(i).Sostituzioni(j).Schermatura.PosizioneTenda)
                        caratteristica = caratteristica + " " + Archivi.Elementi.FinestraPerStampa.ColoreSchermatuaDaIndexAString(pScenari(i).Sostituzioni(j).Schermatura.TipoSchermatura, pScenari(i).Sostituzioni(j).Schermatura.Colore)
                        caratteristica = caratteristica + " " + Archivi.Elementi.FinestraPerStampa.TrasparenzaSchermaturaDaIndexAString(pScenari(i).Sostituzioni(j).Schermatura.TipoSchermatura, pScenari(i).Sostituzioni(j).Schermatura.Trasparenza)

                        ' Tutto applies the description to every window read from the current
                        ' relation database, ordered by description. Selezione applies it only to
                        ' the windows whose GUIDs are listed in Estensione. Any other extent adds
                        ' nothing.
                        If pScenari(i).Sostituzioni(j).EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then

                            Dim colFinestre = New clCollezioneFinestre(foldertemp)
                            colFinestre.RetrieveFromDB(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), p_prog, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.Descrizione_asc, "", False, False)

                            For Each w In colFinestre
                                ' A window name already present takes the later characteristic. This
                                ' happens when two shading replacements, or two windows with the
                                ' same name, reach the grid.
                                grigliaValori(w.Nome) = caratteristica
                            Next

                        ElseIf pScenari(i).Sostituzioni(j).EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Selezione Then

                            For Each s In pScenari(i).Sostituzioni(j).Estensione
                                ' A new Finestra is built for each GUID and filled by
                                ' RetrieveFromGUID. Its Nome becomes the grid key.
                                Dim elemento As New Archivi.Elementi.Finestra(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), p_prog, foldertemp)
                                elemento.RetrieveFromGUID(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), s, Nothing)
                                grigliaValori(elemento.Nome) = caratteristica
                            Next

                        End If

                    End If
                Next

            End If
        Next


        Dim list As ArrayList
        Dim entry As Collections.DictionaryEntry
        Dim nestedData As DataSet

        ' An empty grid means no calculated scenario had a shading replacement. In that case the
        ' template is never opened and the output becomes a single paragraph.
        If grigliaValori.Count = 0 Then

            wordDocument.EnsureMinimal()
            wordDocument.LastParagraph.AppendText("Nello scenario calcolato non è previsto nessun intervento di sostituzione delle schermature mobili. Verifica di aver creato e calcolato l'intervento di schermature.")

        Else


            ' The template copy made at the start is opened here, so the merge writes into it and
            ' Save later overwrites it in place.
            wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

            ' Perform mail merge
            wordDocument.MailMerge.RemoveEmptyGroup = True
            ' Empty groups and the empty paragraphs left by the merge are removed, and ClearFields
            ' blanks merge fields that have no matching data.
            wordDocument.MailMerge.RemoveEmptyParagraphs = True
            wordDocument.MailMerge.ClearFields = True
            ' With no mapped aliases, template field names must match the DataTable column names
            ' exactly.
            wordDocument.MailMerge.MappedFields.Clear()

            ' ExecuteNestedGroup takes a list of DictionaryEntry items. Each key names the table
            ' and group to merge, and the empty value sets no filter command.
            list = New ArrayList()

            nestedData = New DataSet
            ' The table name must match the merge group in the template, and each column name must
            ' match a field inside that group.
            nestedData.Tables.Add("Asseverazione")

            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

            nestedData.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
            nestedData.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
            ' Timbro is typed as Image, so the stamp is merged as a picture rather than as text.
            nestedData.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

            list.Clear()
            entry = New Collections.DictionaryEntry("Asseverazione", String.Empty)
            list.Add(entry)
            Dim m_image As Image = Nothing
            ' The stamp is loaded only when the stored image data is non-empty. Otherwise the
            ' Timbro cell stays Nothing.
            If anag.Immagine.Length > 0 Then m_image = Strumenti.Immagini.CaricaImmagine(anag.Immagine)
            ' Values are positional, so their order must follow the columns above. The client
            ' appears by company name when Impresa is set, otherwise by title and name. The
            ' building address takes the form street, number, comma, town and province in
            ' brackets.
            nestedData.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString, anag.indirizzo_studio & " " & anag.CivicoStudio, anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email, IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", DateTime.Now.ToShortDateString, m_image)
            ' Merges the single header row into the Asseverazione group. The later merge on the
            ' same document fills the window group.
            wordDocument.MailMerge.ExecuteNestedGroup(nestedData, list)


            ' A fresh DataSet holds the window table, one row per checked window.
            nestedData = New DataSet
            nestedData.Tables.Add("ElementoED_U")
            nestedData.Tables("ElementoED_U").Columns.Add("ElementoED_U", GetType(String))
            nestedData.Tables("ElementoED_U").Columns.Add("TipoSchermatura", GetType(String))
            nestedData.Tables("ElementoED_U").Columns.Add("Valore_GGL", GetType(String))


            list.Clear()
            entry = New Collections.DictionaryEntry("ElementoED_U", String.Empty)
            list.Add(entry)

            Dim s As Archivi.Certificazione.Scenario = Nothing
            For i = 0 To pScenari.Count - 1
                ' Takes the first scenario whose GUID matches the project's SuperBonus scenario.
                If pScenari(i).GUID = ClGlobal.prog.SuperBonus_GUID_Scenario Then s = pScenari(i) : Exit For
            Next

            Dim registroDetrazioni As Termolog.BonusFiscali.clIstanzaDetrazioni = Nothing
            If registroDetrazioni Is Nothing Then
                ' The deduction register is read under the scenario GUID for PROGETTO and
                ' REN_NuoviInterventiSuperbonus scenarios, and under an empty key for every other
                ' type.
                If s.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO OrElse s.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus Then
                    registroDetrazioni = BonusFiscali.clIstanzaDetrazioni.DeSerialize(s.GUID)
                Else
                    registroDetrazioni = BonusFiscali.clIstanzaDetrazioni.DeSerialize("")
                End If
                ' When nothing could be deserialized, a new register is created and serialized
                ' under the same key chosen above, so later reads find it.
                If registroDetrazioni Is Nothing Then
                    registroDetrazioni = New BonusFiscali.clIstanzaDetrazioni(True)
                    registroDetrazioni.Serialize(If(s.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO OrElse s.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus, s.GUID, ""))
                End If
            End If


            Dim verifiche_STRUTTURE = registroDetrazioni.verifiche_STRUTTURE
            Dim elencoFinestre_ggl_sh = verifiche_STRUTTURE.VerificaFinestre_ggl_sh_nonNORD
            ' An empty check list writes one explanatory row in place of the window table.
            Dim verificaEseguita As Boolean = elencoFinestre_ggl_sh.Count > 0
            If Not verificaEseguita Then

                nestedData.Tables("ElementoED_U").Rows.Add("Nessun serramento richiede la verifica del fattore di trasmissione solare", String.Empty, String.Empty)

            Else

                ' A description can appear more than once, so the dictionary keeps the highest
                ' ggl_sh_dbl per description. For example, entries of 0.350 and 0.420 for one
                ' description leave 0.420.
                Dim elenco As New Dictionary(Of String, Double)
                For j = 0 To elencoFinestre_ggl_sh.Count - 1
                    If elenco.ContainsKey(elencoFinestre_ggl_sh(j).Descrizione) Then 'ridondanza
                        If elencoFinestre_ggl_sh(j).ggl_sh_dbl > elenco(elencoFinestre_ggl_sh(j).Descrizione) Then
                            elenco(elencoFinestre_ggl_sh(j).Descrizione) = elencoFinestre_ggl_sh(j).ggl_sh_dbl
                        End If
                    Else
                        elenco.Add(elencoFinestre_ggl_sh(j).Descrizione, elencoFinestre_ggl_sh(j).ggl_sh_dbl)
                    End If
                Next

                ' Each description is resolved back to a window to find its shading text. The grid
                ' built above takes precedence over the window's stored shading, and a window with
                ' neither shows "-".
                For Each coppia In elenco

                    Dim el As New Archivi.Elementi.Finestra(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), p_prog, foldertemp)
                    ' The check list carries only descriptions, so the window is located by
                    ' description. The grid, however, is keyed by Nome.
                    el.RetrieveFromDescrizione(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), coppia.Key, Nothing)
                    Dim carat As String
                    If grigliaValori.ContainsKey(el.Nome) Then
                        carat = grigliaValori(el.Nome)
                    Else
                        If el.testoSchermatureMobili <> "" Then
                            ' The window's stored shading text is a semicolon-separated list.
                            ' Fields 0, 1 and 3 are always read, and 11 and 12 only when more than
                            ' twelve fields are present. Otherwise colour and transparency stay 0.
                            ' A non-numeric field throws when it is converted to Integer.
                            Dim v = Split(el.testoSchermatureMobili, ";")
                            Dim ts As Integer = v(0)
                            Dim pa As Integer = v(1)
                            Dim pc As Integer = v(3)
                            Dim sc As Integer
                            Dim tr As Integer
                            If v.Length > 12 Then
                                sc = v(11)
                                tr = v(12)
                            End If
                            ' Uses the same four-part layout as the grid, but the type comes from
                            ' cmbTipoSchermaturaSolare. Stored fields 3, 0 and 1 fill the
                            ' position, curtain type and curtain position arguments.
                            carat = Archivi.Elementi.FinestraPerStampa.TipoSchermaturaDaIndexAString(el.cmbTipoSchermaturaSolare)
                            carat = carat + " " + Archivi.Elementi.FinestraPerStampa.PosizioneSchermaturaDaIndexAString(el.cmbTipoSchermaturaSolare, pc, ts, pa)
                            carat = carat + " " + Archivi.Elementi.FinestraPerStampa.ColoreSchermatuaDaIndexAString(el.cmbTipoSchermaturaSolare, sc)
                            carat = carat + " " + Archivi.Elementi.FinestraPerStampa.TrasparenzaSchermaturaDaIndexAString(el.cmbTipoSchermaturaSolare, tr)
                        Else
                            carat = "-"
                        End If
                    End If
                    ' The value is shown with three decimals in the current culture's format. For
                    ' example, 0.42 becomes 0.420.
                    nestedData.Tables("ElementoED_U").Rows.Add(coppia.Key, carat, coppia.Value.ToString("N3"))

                Next

            End If

            ' Merges either the window rows or the single explanatory row into the ElementoED_U
            ' group.
            wordDocument.MailMerge.ExecuteNestedGroup(nestedData, list)

            ' The style is applied after both merges, and the stamp image is disposed only after
            ' the last merge that uses it.
            Strumenti.GestoreSyncfusion.ApplicaStile(wordDocument)
            If m_image IsNot Nothing Then m_image.Dispose()

        End If

        ' Both branches save to the same path, so either the merged template or the one-paragraph
        ' document replaces the copied template.
        wordDocument.Save(TemplateLavoro)
        wordDocument.Close()

    End Sub


    ''' <summary>
    ''' Builds the boiler certificate. Each qualifying generator of a new plant gets its own merged
    ''' copy of the boiler template, and those copies are then appended into the document saved at
    ''' TemplateLavoro.
    ''' </summary>
    Public Sub Stampa_CaldaieCondensazione(TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)

        ' Any runtime error is skipped and execution resumes at the next statement, so a failing
        ' step does not stop the routine. A file that was never written is then left out by the
        ' File.Exists check at the end.
        On Error Resume Next

        ' Collects the per-generator document paths in scenario, replacement and generator order,
        ' for appending at the end.
        Dim ListaFilePerSeSTESSA As New List(Of String)
        For i = 0 To pScenari.Count - 1
            If Not pScenari(i).CalcolatoInSuperBonus Then Continue For
            If (pScenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.REN3) OrElse (pScenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.REN2) OrElse (pScenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.REN2) Then

                For j = 0 To pScenari(i).Sostituzioni.Count - 1
                    If pScenari(i).Sostituzioni(j).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                        ' Replacements without a new plant GUID are skipped. For the others, the
                        ' plant is looked up among p_ed's thermal plants.
                        If pScenari(i).Sostituzioni(j).GUIDCentraleNuova = "" Then Continue For
                        Dim c As Archivi.cl_CentraleTermica = p_ed.CentraliTermiche.Find(pScenari(i).Sostituzioni(j).GUIDCentraleNuova)
                        If IsNothing(c.generatori_XML) Then Continue For
                        For k = 0 To c.generatori_XML.Count - 1
                            ' Only generators in the gas or fossil-fuel category whose XML entry
                            ' is flagged as condensing produce a document.
                            If c.generatori_DB(k).Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                                If DirectCast(c.generatori_XML(k), Archivi.clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione = True Then

                                    Dim TemplateSorgente As String = Path.Combine(Strumenti.Programma.Folder_Templates(), "Asseverazione_caldaie.doc")
                                    ' Each file is named after the generator's XML GUID inside
                                    ' foldertemp. Different generators therefore get distinct
                                    ' files, and a repeat run overwrites the same one.
                                    Dim TemplateLavoro2 As String = Path.Combine(foldertemp, "Asseverazione_caldaie_" & CType(c.generatori_XML(k), Archivi.clGeneratoreBase_XML).GUID_XML & ".doc")
                                    File.Copy(TemplateSorgente, TemplateLavoro2, True)

                                    Dim wordDocument As New WordDocument
                                    wordDocument.Open(TemplateLavoro2, Syncfusion.DocIO.FormatType.Doc)
                                    ' Perform mail merge
                                    wordDocument.MailMerge.RemoveEmptyGroup = True
                                    wordDocument.MailMerge.RemoveEmptyParagraphs = True
                                    wordDocument.MailMerge.ClearFields = True
                                    wordDocument.MailMerge.MappedFields.Clear()

                                    Dim list = New ArrayList()

                                    Dim nestedData As New DataSet
                                    ' Uses the same header columns as the shading certificate plus
                                    ' Aria_Idronico and Rendimento_Gen. These sit before Data_doc,
                                    ' so the positional row below must keep that order.
                                    nestedData.Tables.Add("Asseverazione")

                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

                                    nestedData.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))

                                    nestedData.Tables("Asseverazione").Columns.Add("Aria_Idronico", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("Rendimento_Gen", GetType(String))

                                    nestedData.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
                                    nestedData.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

                                    list.Clear()
                                    Dim entry = New Collections.DictionaryEntry("Asseverazione", String.Empty)
                                    list.Add(entry)

                                    Dim m_image As Image = Nothing
                                    If anag.Immagine.Length > 0 Then m_image = Strumenti.Immagini.CaricaImmagine(anag.Immagine)
                                    Dim Aria_Idro As String
                                    Dim Rendimento_Gen As String
                                    ' The heating medium text is "ad aria" for warm-air generators
                                    ' and "ad acqua" otherwise.
                                    Aria_Idro = IIf(DirectCast(c.generatori_XML(k), Archivi.clGeneratore_Gas_CombustibileFossile).EunGeneratoreAdAriaCalda, "ad aria", "ad acqua")
                                    ' etaS is scaled by 100 and shown with two decimals. For
                                    ' example, 0.935 becomes 93.50.
                                    Rendimento_Gen = (DirectCast(c.generatori_XML(k), Archivi.clGeneratore_Gas_CombustibileFossile).etaS * 100.0).ToString("N2")
                                    nestedData.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString, anag.indirizzo_studio & " " & anag.CivicoStudio, anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email, IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", Aria_Idro, Rendimento_Gen, DateTime.Now.ToShortDateString, m_image)
                                    wordDocument.MailMerge.ExecuteNestedGroup(nestedData, list)

                                    nestedData = New DataSet
                                    ' A second group, Asseverazione_se_100, holds only the nominal
                                    ' power with two decimals. It is merged separately from its
                                    ' own one-row table.
                                    nestedData.Tables.Add("Asseverazione_se_100")
                                    nestedData.Tables("Asseverazione_se_100").Columns.Add("Pn_Gen", GetType(String))

                                    list.Clear()
                                    entry = New Collections.DictionaryEntry("Asseverazione_se_100", String.Empty)
                                    list.Add(entry)
                                    nestedData.Tables("Asseverazione_se_100").Rows.Add(c.generatori_XML(k).Pn(False, False).ToString("N2"))

                                    wordDocument.MailMerge.ExecuteNestedGroup(nestedData, list)

                                    ' The file is saved and closed before its path is listed, so
                                    ' AccodaFile later reads a finished document.
                                    wordDocument.Save(TemplateLavoro2)
                                    wordDocument.Close()
                                    If m_image IsNot Nothing Then m_image.Dispose()

                                    ListaFilePerSeSTESSA.Add(TemplateLavoro2)

                                End If
                            End If
                        Next
                    End If
                Next

                ' Processing stops after the first scenario that is calculated in SuperBonus, has
                ' one of these types and yields a condensing boiler.
                If ListaFilePerSeSTESSA.Count > 0 Then Exit For

            End If
        Next

        ' The output starts empty. Each listed file that still exists is appended, and the flag
        ' records whether anything was appended.
        Dim wordDocumentDef As New WordDocument()
        Dim qualcosa_da_stampare As Boolean = False

        For Each f In ListaFilePerSeSTESSA
            If File.Exists(f) Then
                Strumenti.GestoreSyncfusion.AccodaFile(wordDocumentDef, f, True)
                qualcosa_da_stampare = True
            End If
        Next

        ' The style is applied only when content was appended. Otherwise a single message
        ' paragraph is written.
        If qualcosa_da_stampare Then
            Strumenti.GestoreSyncfusion.ApplicaStile(wordDocumentDef)
        Else
            wordDocumentDef.EnsureMinimal()
            wordDocumentDef.LastParagraph.AppendText("Non sono presenti generatori del tipo selezionato, verifica di aver calcolato l'intervento")
        End If

        ' Overwrites TemplateLavoro. Unlike the shading routine, this one copies no template to
        ' that path first.
        wordDocumentDef.Save(TemplateLavoro)
        wordDocumentDef.Close()

    End Sub


End Class
