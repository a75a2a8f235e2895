' Builds three mail-merged Word attestation documents with Syncfusion DocIO: one for biomass
' boilers, one for solar collectors and one for heat pumps. Each method copies a .doc template
' from the program's template folder and opens the copy. It fills a single-row Asseverazione table
' with the technician's data from anag, the client's data from anagComm, and the project's
' description and address with today's date, then runs a nested-group merge. The biomass and
' heat-pump methods also walk pScenari and follow generator substitutions to the new plant in
' p_ed.CentraliTermiche, keeping only the first qualifying scenario that contributes a matching
' generator. The biomass method merges one temporary document per boiler and concatenates them,
' while the heat-pump method merges a second table of pumps into the same document; every method
' saves its result to the path passed in TemplateLavoro.
Imports System.IO
Imports System.Web
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO.DLS.XML
Imports Syncfusion.DocIO.ReaderWriter

Imports SW = System.Web

Imports System.Web.HttpUtility
Imports MailMerge = Syncfusion.DocIO.DLS.WordDocument
Imports TERMOLOG.Strumenti


Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.PreSetFoglio

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Materiali


Imports Utility = RensaTra
Imports DSL = Syncfusion.DocIO.DLS
Imports Sd = System.Drawing


Partial Public Class clStampaAsseverazione


    ''' <summary>
    ''' Each biomass generator found gets its own merged copy of the biomass template in foldertemp,
    ''' and those copies are appended in order into one final document saved at TemplateLavoro.
    ''' </summary>
    Public Sub Stampa_CaldaieBiomassa(ByRef TemplateLavoro As String, anag As TERMOLOG.Archivi.Elementi.clAnagrafica, anagComm As TERMOLOG.Archivi.Elementi.clAnagrafica)
        ' Errors do not stop the method: a failing statement is skipped and execution carries on
        ' with the next one, so the final document is still produced from whatever per-generator
        ' files exist.
        On Error Resume Next

        '--carica il template e assegna il nome
        Dim template_OK As String
        ' Paths of the per-generator merged documents, in the order scenarios, substitutions and
        ' generators are visited; this order is the page order of the output.
        Dim FileDaAccodare As New List(Of String)

        ' Scenarios are scanned in list order, so when several qualify the earliest one that
        ' yields at least one biomass boiler wins.
        For i_scen = 0 To pScenari.Count - 1
            ' AndAlso binds tighter than OrElse, so a scenario qualifies if it is calculated and
            ' neither COLLETTIVO_PROGETTISTA nor NONASSEGNATO, or if it is PROGETTO whether
            ' calculated or not.
            If pScenari(i_scen).CalcolatoInSuperBonus _
            AndAlso (pScenari(i_scen).TipoDiIntervento <> Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA _
                     AndAlso pScenari(i_scen).TipoDiIntervento <> Scenario.E_TIPO_REN.NONASSEGNATO) _
            OrElse CBool(pScenari(i_scen).TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO) Then

                For i_scen_c = 0 To pScenari(i_scen).Sostituzioni.Count - 1
                    ' Only generator substitutions that point to a new plant are followed;
                    ' substitutions with an empty GUIDCentraleNuova have no plant to look up.
                    If pScenari(i_scen).Sostituzioni(i_scen_c).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE _
                    AndAlso pScenari(i_scen).Sostituzioni(i_scen_c).GUIDCentraleNuova <> "" Then

                        ' The new plant is resolved by its GUID in the building's list of thermal
                        ' plants.
                        Dim caldaia_scenario As cl_CentraleTermica = p_ed.CentraliTermiche.Find(pScenari(i_scen).Sostituzioni(i_scen_c).GUIDCentraleNuova)
                        ' A plant without a generator list is skipped and the next substitution is
                        ' examined.
                        If IsNothing(caldaia_scenario.generatori_XML) Then Continue For

                        ' The loop runs over generatori_XML while the category is read from
                        ' generatori_DB at the same index, so the two lists are relied on to line
                        ' up position by position.
                        For i_gene = 0 To caldaia_scenario.generatori_XML.Count - 1
                            If caldaia_scenario.generatori_DB(i_gene).Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then

                                ' The source template path; the template is never opened directly,
                                ' only a copy of it.
                                Dim templateload As String = IO.Path.Combine(Programma.Folder_Templates, "Asseverazione_caldaieBiomassa.doc")
                                ' The generator's GUID_XML goes into the file name so that two
                                ' biomass boilers in the same plant produce two distinct files
                                ' instead of overwriting one another.
                                template_OK = String.Format("{0}", IO.Path.Combine(foldertemp, "Asseverazione_caldaieBiomassa_" & caldaia_scenario.generatori_XML(i_gene).GUID_XML & ".doc"))
                                ' Overwrite is on, so a leftover file from an earlier run with the
                                ' same GUID is replaced.
                                File.Copy(templateload, template_OK, True)

                                Dim templateMerge As DSL.WordDocument = New DSL.WordDocument
                                templateMerge.Open(template_OK, Syncfusion.DocIO.FormatType.Doc)
                                ' Groups with no rows and paragraphs left empty are removed, and
                                ' merge fields that receive no value are cleared rather than left
                                ' visible in the output.
                                templateMerge.MailMerge.RemoveEmptyGroup = True
                                templateMerge.MailMerge.RemoveEmptyParagraphs = True
                                templateMerge.MailMerge.ClearFields = True
                                ' With no field mappings, template merge fields must match the
                                ' DataTable column names exactly.
                                templateMerge.MailMerge.MappedFields.Clear()


                                '--definisce i dataset
                                Dim arr_dataTables As New ArrayList
                                ' The table name Asseverazione must match the group region in the
                                ' template for ExecuteNestedGroup to fill it.
                                Dim ds As New DataSet

                                'crea la tabella Certificatore
                                ds.Tables.Add("Asseverazione")
                                ' Column order matters: Rows.Add below fills columns by position,
                                ' so adding, removing or reordering a column here requires the
                                ' same change in the Rows.Add argument list.
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

                                ds.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

                                ds.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
                                ds.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
                                ' Timbro holds an image object rather than text so the merge can
                                ' place the technician's stamp picture in the document.
                                ds.Tables("Asseverazione").Columns.Add("Timbro", GetType(Drawing.Image))

                                ' Only the biomass template has this extra column, filled with the
                                ' generator's efficiency as a percentage.
                                ds.Tables("Asseverazione").Columns.Add("Rendimento_Gen", GetType(String))


                                'compila il tabellone di riepilogo
                                arr_dataTables.Clear()
                                Dim aux As DictionaryEntry
                                ' Each DictionaryEntry names a group to merge; the key is the
                                ' table and group name and the value is left empty, so no query
                                ' expression restricts the rows.
                                aux = New DictionaryEntry("Asseverazione", String.Empty) : arr_dataTables.Add(aux)


                                ' The stamp stays Nothing when the technician has no image data,
                                ' leaving the Timbro field empty after the merge.
                                Dim imgTimbro As Sd.Image = Nothing
                                If anag.Immagine.Length > 0 Then
                                    imgTimbro = Immagini.CaricaImmagine(anag.Immagine)
                                End If
                                ' For the client, IIf picks the company name when Impresa is set
                                ' and the titled personal name otherwise; the building address is
                                ' built as street, house number, comma, town and province in
                                ' parentheses. Eta100 is a fraction scaled to a percentage, so
                                ' 0.925 becomes 92.5 and is formatted with two decimals in the
                                ' current culture, for example 92.50.
                                ds.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, _
                                                                    anag.cf, _
                                                                    anag.Comune_Nascita.Nome, _
                                                                    anag.Comune_Nascita.Provincia, _
                                                                    anag.data_nascita.ToShortDateString, _
                                                                    anag.indirizzo_studio & " " & anag.CivicoStudio, _
                                                                    anag.iscrizionealboprofessionale, _
                                                                    anag.Niscrizionealboprofessionale, _
                                                                    anag.tel_studio, _
                                                                    anag.email, _
                                                                    IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), _
                                                                    anagComm.cf, _
                                                                    p_prog.Descrizione, _
                                                                    p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", _
                                                                    Date.Now.ToShortDateString, _
                                                                    imgTimbro, _
                                                                    (caldaia_scenario.generatori_XML(i_gene).Eta100 * 100).ToString("N2") _
                                                                    )

                                'stampo nel template
                                templateMerge.MailMerge.ExecuteNestedGroup(ds, arr_dataTables)

                                'salva il template
                                templateMerge.Save(template_OK)
                                ' The stamp image is disposed only after Save and Close, because
                                ' the merged document still needs it while being written.
                                templateMerge.Close()
                                If imgTimbro IsNot Nothing Then imgTimbro.Dispose()

                                ' The path is recorded even if an earlier step failed; the
                                ' File.Exists check at assembly time filters out copies that were
                                ' never created.
                                FileDaAccodare.Add(template_OK)
                            End If
                        Next
                    End If
                Next


                ' Processing stops after the first qualifying scenario that yields a biomass boiler.
                If FileDaAccodare.Count > 0 Then Exit For
            End If
        Next


        ' The output starts as an empty document and receives every per-generator file in turn.
        Dim FinaleDoc As New DSL.WordDocument
        ' Becomes True only if at least one recorded path actually exists on disk, which decides
        ' between styling the content and writing a notice.
        Dim HASFILE As Boolean = False
        For Each FileAggiunto As String In FileDaAccodare
            If File.Exists(FileAggiunto) Then
                ' GestoreSyncfusion.AccodaFile appends the merged file's content to FinaleDoc.
                GestoreSyncfusion.AccodaFile(FinaleDoc, FileAggiunto, True)
                HASFILE = True
            End If
        Next

        ' Styles are applied once to the combined document, after all appends, rather than to each
        ' generator's copy.
        If HASFILE Then
            '--applica stili
            GestoreSyncfusion.ApplicaStile(FinaleDoc)
        Else
            ' EnsureMinimal gives the empty document a section and paragraph, so LastParagraph
            ' exists for the notice that no generators of the selected type were found.
            FinaleDoc.EnsureMinimal()
            FinaleDoc.LastParagraph.AppendText("Non sono presenti generatori del tipo selezionato, verifica di aver calcolato l'intervento")
        End If
        ' TemplateLavoro is passed ByRef but is never reassigned here; it is only the save target.
        FinaleDoc.Save(TemplateLavoro)
        FinaleDoc.Close()


    End Sub

    ''' <summary>
    ''' Uses only technician, client and project data; no scenario or generator is read, and without
    ''' an error handler any exception, such as a missing template, reaches the caller.
    ''' </summary>
    Public Sub Stampa_CollettoriSolari(ByRef TemplateLavoro As String, anag As TERMOLOG.Archivi.Elementi.clAnagrafica, anagComm As TERMOLOG.Archivi.Elementi.clAnagrafica)
        '--carica il template e assegna il nome
        Dim templateload As String = IO.Path.Combine(Programma.Folder_Templates, "Asseverazione_collettoriSolari.doc")
        ' The template is copied straight onto the output path and then merged and saved in place,
        ' overwriting any file already there.
        File.Copy(templateload, TemplateLavoro, True)

        Dim templateMerge As DSL.WordDocument = New DSL.WordDocument
        templateMerge.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        templateMerge.MailMerge.RemoveEmptyGroup = True
        templateMerge.MailMerge.RemoveEmptyParagraphs = True
        templateMerge.MailMerge.ClearFields = True
        templateMerge.MailMerge.MappedFields.Clear()


        '--definisce i dataset
        Dim arr_dataTables As New ArrayList
        ' Same layout as the biomass table minus the efficiency column, so the Rows.Add argument
        ' list must keep this order and length.
        Dim ds As New DataSet

        'crea la tabella Certificatore
        ds.Tables.Add("Asseverazione")
        ds.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

        ds.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        ds.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Timbro", GetType(Drawing.Image))


        'compila il tabellone di riepilogo
        arr_dataTables.Clear()
        Dim aux As DictionaryEntry
        aux = New DictionaryEntry("Asseverazione", String.Empty) : arr_dataTables.Add(aux)


        ' Image loading happens only for non-empty data; the object is released after the document
        ' is saved and closed.
        Dim imgTimbro As Sd.Image = Nothing
        If anag.Immagine.Length > 0 Then
            imgTimbro = Immagini.CaricaImmagine(anag.Immagine)
        End If
        ' Values are assigned by column position; the committente entry uses the company name for
        ' businesses and the titled personal name otherwise.
        ds.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, _
                                            anag.cf, _
                                            anag.Comune_Nascita.Nome, _
                                            anag.Comune_Nascita.Provincia, _
                                            anag.data_nascita.ToShortDateString, _
                                            anag.indirizzo_studio & " " & anag.CivicoStudio, _
                                            anag.iscrizionealboprofessionale, _
                                            anag.Niscrizionealboprofessionale, _
                                            anag.tel_studio, _
                                            anag.email, _
                                            IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), _
                                            anagComm.cf, _
                                            p_prog.Descrizione, _
                                            p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", _
                                            Date.Now.ToShortDateString, _
                                            imgTimbro _
                                            )

        'stampo nel template
        templateMerge.MailMerge.ExecuteNestedGroup(ds, arr_dataTables)


        '--applica stili
        GestoreSyncfusion.ApplicaStile(templateMerge)


        'salva il template
        templateMerge.Save(TemplateLavoro)
        templateMerge.Close()
        If imgTimbro IsNot Nothing Then imgTimbro.Dispose()
    End Sub


    ''' <summary>
    ''' Runs two merges on the same open document: first the Asseverazione header group, then a PDC
    ''' group with one row per heat pump of the selected scenario. Errors are skipped statement by
    ''' statement, so a failing generator does not prevent the save.
    ''' </summary>
    Public Sub Stampa_PDC(ByRef TemplateLavoro As String, anag As TERMOLOG.Archivi.Elementi.clAnagrafica, anagComm As TERMOLOG.Archivi.Elementi.clAnagrafica)
        On Error Resume Next

        '--carica il template e assegna il nome
        Dim templateload As String = IO.Path.Combine(Programma.Folder_Templates, "Asseverazione_PDC.doc")
        ' Template is copied onto the output path and merged in place, as in the solar collector
        ' method.
        File.Copy(templateload, TemplateLavoro, True)

        Dim templateMerge As DSL.WordDocument = New DSL.WordDocument
        templateMerge.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        templateMerge.MailMerge.RemoveEmptyGroup = True
        templateMerge.MailMerge.RemoveEmptyParagraphs = True
        templateMerge.MailMerge.ClearFields = True
        templateMerge.MailMerge.MappedFields.Clear()


        '--definisce i dataset
        Dim arr_dataTables As New ArrayList
        ' The first DataSet serves only the header merge; it is replaced below by a second DataSet
        ' holding the heat-pump table.
        Dim ds As New DataSet

        'crea la tabella Certificatore
        ds.Tables.Add("Asseverazione")
        ds.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

        ds.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        ds.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        ds.Tables("Asseverazione").Columns.Add("Timbro", GetType(Drawing.Image))


        'compila il tabellone di riepilogo
        arr_dataTables.Clear()
        Dim aux As DictionaryEntry
        aux = New DictionaryEntry("Asseverazione", String.Empty) : arr_dataTables.Add(aux)

        Dim imgTimbro As Sd.Image = Nothing
        If anag.Immagine.Length > 0 Then
            imgTimbro = Immagini.CaricaImmagine(anag.Immagine)
        End If
        ' Filled by position in the same order as the columns above.
        ds.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, _
                                            anag.cf, _
                                            anag.Comune_Nascita.Nome, _
                                            anag.Comune_Nascita.Provincia, _
                                            anag.data_nascita.ToShortDateString, _
                                            anag.indirizzo_studio & " " & anag.CivicoStudio, _
                                            anag.iscrizionealboprofessionale, _
                                            anag.Niscrizionealboprofessionale, _
                                            anag.tel_studio, _
                                            anag.email, _
                                            IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), _
                                            anagComm.cf, _
                                            p_prog.Descrizione, _
                                            p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", _
                                            Date.Now.ToShortDateString, _
                                            imgTimbro _
                                            )

        'stampo nel template
        templateMerge.MailMerge.ExecuteNestedGroup(ds, arr_dataTables)


        '--definisce il dataset PDC
        ds = New DataSet
        ' The table name PDC must match a repeating group in the template; each row added here
        ' produces one repetition, and with no rows the group is removed.
        ds.Tables.Add("PDC")
        ' All four columns are text, so the numeric COP and EER values are stored as strings and
        ' the dash placeholder fits in the same column.
        ds.Tables("PDC").Columns.Add("Nome_Marca_Modello_PDC", GetType(String))
        ds.Tables("PDC").Columns.Add("Servizio_PDC", GetType(String))
        ds.Tables("PDC").Columns.Add("PDC_COP", GetType(String))
        ds.Tables("PDC").Columns.Add("PDC_EER", GetType(String))

        'compila il tabellone di riepilogo
        arr_dataTables.Clear()
        ' The group list is cleared and reused so the second merge targets only the PDC group.
        aux = New DictionaryEntry("PDC", String.Empty) : arr_dataTables.Add(aux)

        ' Scenario selection follows the same rule as the biomass attestation: the first
        ' qualifying scenario that has one, with NUOVO_EDIFICIO accepted regardless of calculation.
        For idxScen = 0 To pScenari.Count - 1
            ' Same qualification rule as the biomass method: calculated scenarios that are neither
            ' COLLETTIVO_PROGETTISTA nor NONASSEGNATO, plus any PROGETTO scenario.
            If pScenari(idxScen).CalcolatoInSuperBonus _
            AndAlso (pScenari(idxScen).TipoDiIntervento <> Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA _
                     AndAlso pScenari(idxScen).TipoDiIntervento <> Scenario.E_TIPO_REN.NONASSEGNATO) _
            OrElse CBool(pScenari(idxScen).TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO) Then


                ' Only generator substitutions with a target plant GUID are followed into the
                ' building's thermal plants.
                For idxSostituzioni = 0 To pScenari(idxScen).Sostituzioni.Count - 1
                    If pScenari(idxScen).Sostituzioni(idxSostituzioni).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE _
                    AndAlso pScenari(idxScen).Sostituzioni(idxSostituzioni).GUIDCentraleNuova <> "" Then

                        Dim CentraleUsata As cl_CentraleTermica = p_ed.CentraliTermiche.Find(pScenari(idxScen).Sostituzioni(idxSostituzioni).GUIDCentraleNuova)
                        ' Plants with no generator list are passed over.
                        If IsNothing(CentraleUsata.generatori_XML) Then Continue For

                        For idxgen = 0 To CentraleUsata.generatori_XML.Count - 1
                            ' Both compression and absorption heat-pump categories are included;
                            ' the category comes from generatori_DB at the index used for
                            ' generatori_XML.
                            If CentraleUsata.generatori_DB(idxgen).Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE _
                            OrElse CentraleUsata.generatori_DB(idxgen).Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO _
                            Then

                                Dim COP As Double = Double.MinValue
                                Dim RAFFR As Double = Double.MinValue
                                Dim potenza As Double = Double.MinValue

                                ' The generator at this index is handled as a clPompaDiCalore to
                                ' reach its nominal COP/GUE, power and EER list.
                                Dim PDC As clPompaDiCalore = CentraleUsata.generatori_XML(idxgen)
                                COP = PDC.CopGueNominale
                                ' Only the first entry of RAFF_EER is used as the cooling figure
                                ' printed.
                                RAFFR = PDC.RAFF_EER(0)
                                potenza = PDC.Pn

                                ' COP is printed when Serve_H or Serve_W is set, EER when Serve_C
                                ' is set, and a dash otherwise; for example a pump with only
                                ' Serve_C gets a dash for COP and its first EER value.
                                ds.Tables("PDC").Rows.Add(CentraleUsata.generatori_XML(idxgen).NomeGeneratore & " " & CentraleUsata.generatori_XML(idxgen).Marca & " " & CentraleUsata.generatori_XML(idxgen).Modello, _
                                                          CentraleUsata.generatori_XML(idxgen).Servizio.ToString, _
                                                          IIf(CentraleUsata.generatori_XML(idxgen).Serve_H OrElse CentraleUsata.generatori_XML(idxgen).Serve_W, COP, "-"), _
                                                          IIf(CentraleUsata.generatori_XML(idxgen).Serve_C, RAFFR, "-") _
                                                          )
                                PDC = Nothing


                            End If
                        Next
                    End If
                Next


                ' Processing stops after the first qualifying scenario that yields a heat pump.
                If ds.Tables("PDC").Rows.Count > 0 Then Exit For
            End If
        Next


        'stampo nel template
        templateMerge.MailMerge.ExecuteNestedGroup(ds, arr_dataTables)

        '--applica stili
        GestoreSyncfusion.ApplicaStile(templateMerge)

        'salva il template
        templateMerge.Save(TemplateLavoro)
        ' The document is saved once, after both merges and the style pass, so the header and the
        ' pump table end up in the same file.
        templateMerge.Close()
        ' The stamp image is released only after the document has been written and closed.
        If imgTimbro IsNot Nothing Then imgTimbro.Dispose()
    End Sub

End Class
