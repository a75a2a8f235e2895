' These routines produce sworn-statement documents by running Syncfusion DocIO mail merges over
' Word templates. Each one copies a template from the program's templates folder onto the working
' path and opens that copy. It then merges a one-row "Asseverazione" table holding the
' technician's data, the client, the building and an optional stamp image. The hybrid-system and
' common-parts routines add a second repeating group built from the class's pScenari, p_ed and
' p_prog members. The table and column names in each DataSet must match the group and field names
' inside the template, and every routine applies styling, saves the copy over itself and closes
' it.
Imports System.IO
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Partial Public Class clStampaAsseverazione

    ''' <summary>
    ''' Builds the hybrid-system document, which adds a "PDC" table listing the condensing boilers
    ''' and heat pumps of each new heating plant to the shared header data.
    ''' </summary>
    Sub Stampa_SistemiIbridi(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)
        Dim pathTemplate As String = Path.Combine(Programma.Folder_Templates(), "Asseverazione_PDC_ibrido.doc")
        ' Overwrites any existing file at TemplateLavoro, so every run starts from a clean
        ' template copy; all later edits are saved back to this same path.
        File.Copy(pathTemplate, TemplateLavoro, True)

        Dim document As New WordDocument()
        document.Open(TemplateLavoro, FormatType.Doc)
        ' The Finally block closes the document even if a merge, a cast or the save throws, so the
        ' working file is not left open.
        Try
        ' Group regions with no rows are removed, paragraphs left empty are dropped and unfilled
        ' fields are cleared, so groups with no data vanish from the output instead of leaving
        ' blank placeholders.
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        ' With no mapped fields, merge fields bind only by exact name to the DataTable columns
        ' below.
        document.MailMerge.MappedFields.Clear()

        ' Each entry pairs a group name, used both as the template region name and as the
        ' DataTable name, with an empty command string, so the merge applies no relational filter.
        Dim Gruppi As New ArrayList
        Dim cppGroup As DictionaryEntry

        Dim dati As New DataSet
        dati.Tables.Add("Asseverazione")
        ' Column order matters: Rows.Add below passes its sixteen values by position, so adding,
        ' removing or reordering a column here means changing that call too.
        dati.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        ' The only non-string column, so the stamp can be merged as a picture; it holds Nothing
        ' when the technician has no stored image.
        dati.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

        Gruppi.Clear()
        cppGroup = New DictionaryEntry("Asseverazione", String.Empty)
        Gruppi.Add(cppGroup)
        Dim ImmaginePersonale As Image = Nothing
        ' The image is loaded only when the stored value is non-empty; otherwise Timbro stays
        ' Nothing and the field is cleared by ClearFields.
        If anag.Immagine.Length > 0 Then
            ImmaginePersonale = Immagini.CaricaImmagine(anag.Immagine)
        End If
        ' IIf reads both RagioneSociale and Titolo_Nome_e_Cognome before choosing, and uses the
        ' company name when Impresa is true. The building address is composed as, for example,
        ' "Via Roma" + " 12" + ", Milano (MI)" giving "Via Roma 12, Milano (MI)". Data_doc is
        ' today's date in the current culture's short format.
        dati.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString(), anag.indirizzo_studio + " " + anag.CivicoStudio,
                                              anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                              IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo + " " + p_prog.NCivico + ", " + p_prog.istanzaComune.Nome + " (" + p_prog.istanzaComune.Provincia + ")", DateTime.Now.ToShortDateString(), ImmaginePersonale)
        ' The header group is merged first; the PDC merge below reuses the same document and reads
        ' a separate DataSet.
        document.MailMerge.ExecuteNestedGroup(dati, Gruppi)

        ' Second dataset for the repeating generator table; its row values, not the template,
        ' decide which generators appear.
        Dim daticentrale As New DataSet
        daticentrale.Tables.Add("PDC")
        daticentrale.Tables("PDC").Columns.Add("Nome_Marca_Modello_PDC_gen", GetType(String))
        daticentrale.Tables("PDC").Columns.Add("Pnom", GetType(String))
        daticentrale.Tables("PDC").Columns.Add("PDC_COP", GetType(String))
        daticentrale.Tables("PDC").Columns.Add("Eta_100", GetType(String))
        ' Gruppi is cleared and refilled, so the second merge processes only the PDC region and
        ' leaves the already merged header alone.
        Gruppi.Clear()
        cppGroup = New DictionaryEntry("PDC", String.Empty)
        Gruppi.Add(cppGroup)

        ' Only scenarios computed under SuperBonus and of intervention type PROGETTO contribute
        ' rows, and every substitution of generator type within them is examined.
        For i1 = 0 To pScenari.Count - 1
            If pScenari(i1).CalcolatoInSuperBonus Then
                If pScenari(i1).TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO OrElse pScenari(i1).TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO OrElse pScenari(i1).TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then

                    For i = 0 To pScenari(i1).Sostituzioni.Count - 1
                        If pScenari(i1).Sostituzioni(i).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                            ' Substitutions without a new-plant GUID are skipped; otherwise the
                            ' plant is looked up in the building's thermal plants by that GUID.
                            If pScenari(i1).Sostituzioni(i).GUIDCentraleNuova <> "" Then
                                Dim Cie = p_ed.CentraliTermiche.Find(pScenari(i1).Sostituzioni(i).GUIDCentraleNuova)
                                ' ok marks that at least one condensing fossil-fuel generator was
                                ' found and ok2 that at least one heat pump serving heating or hot
                                ' water was found; both are reset for each plant.
                                Dim ok As Boolean = False, ok2 As Boolean = False


                                Dim pdc As New clCollezioneGeneratoreBase_XML
                                Dim bCldacond As New clCollezioneGeneratoreBase_XML
                                ' The loop bound comes from generatori_XML, but the category is
                                ' read from generatori_DB at the same index k, so the two lists
                                ' must stay aligned and generatori_DB must be at least as long.
                                For k = 0 To Cie.generatori_XML.Count - 1
                                    If Cie.generatori_DB(k).Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                                        ' The cast throws InvalidCastException if an item of the
                                        ' gas or fossil category is not a
                                        ' clGeneratore_Gas_CombustibileFossile; non-condensing
                                        ' units of this category are not listed.
                                        If CType(Cie.generatori_XML(k), clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                                            ok = True
                                            bCldacond.Add(Cie.generatori_XML(k))
                                        End If
                                    End If
                                    If Cie.generatori_DB(k).Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse Cie.generatori_DB(k).Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                        ' Heat pumps that serve neither heating (Serve_H) nor hot
                                        ' water (Serve_W) are left out of both the table and the
                                        ' ok2 test.
                                        If Cie.generatori_XML(k).Serve_H OrElse Cie.generatori_XML(k).Serve_W Then
                                            ok2 = True
                                            pdc.Add(Cie.generatori_XML(k))
                                        End If
                                    End If
                                Next
                                ' A plant adds rows only when it holds both kinds, which is what
                                ' makes it hybrid here; a plant with only boilers or only heat
                                ' pumps adds nothing. No de-duplication is done, so a plant
                                ' reached by several substitutions or scenarios is listed again
                                ' each time.
                                If ok And ok2 Then
                                    For Each iCld In bCldacond
                                        ' Boiler rows fill Pnom and Eta_100 and put "-" under COP;
                                        ' an Eta100 of 0.98 becomes 98 and is written "98.00" with
                                        ' the culture's separators.
                                        daticentrale.Tables("PDC").Rows.Add(iCld.NomeGeneratore & " " & iCld.Marca & " " & iCld.Modello, iCld.Pn(False, False).ToString("N2"), "-", (iCld.Eta100 * 100).ToString("N2"))
                                    Next
                                    For Each iGen In pdc
                                        Dim cop As Double = Double.MinValue
                                        Dim Pn As Double = Double.MinValue
                                        ' The generator must be an Archivi.clPompaDiCalore, or the
                                        ' cast throws; only the nominal COP and power are read
                                        ' from it.
                                        Dim iGen_PDC As Archivi.clPompaDiCalore = CType(iGen, Archivi.clPompaDiCalore)
                                        cop = iGen_PDC.CopGueNominale
                                        Pn = iGen_PDC.Pn(False, False)
                                        iGen_PDC = Nothing
                                        ' Pn and cop go into string columns as raw Doubles, so the
                                        ' DataTable's conversion, not an N2 format, decides their
                                        ' text; Eta_100 is "-" for heat pumps.
                                        daticentrale.Tables("PDC").Rows.Add(iGen.NomeGeneratore & " " & iGen.Marca & " " & iGen.Modello, Pn, cop, "-")
                                    Next
                                End If

                            End If
                        End If
                    Next
                End If
            End If

        Next
        ' If no plant qualified, the table is empty and RemoveEmptyGroup removes the whole PDC
        ' region from the document.
        document.MailMerge.ExecuteNestedGroup(daticentrale, Gruppi)


        ' Styling runs after every merge so it acts on the final merged content, and before Save
        ' so the saved file includes it.
        GestoreSyncfusion.ApplicaStile(document)
        document.Save(TemplateLavoro)
        ' The stamp image is disposed only after the save, because the merged document may still
        ' refer to it until it is written.
        If ImmaginePersonale IsNot Nothing Then ImmaginePersonale.Dispose()
        Finally
            document.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the micro-cogeneration document, which holds only the shared header group; unlike the
    ''' hybrid routine, it has no Try/Finally around the document.
    ''' </summary>
    Sub Stampa_Microcogenerazione(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)
        Dim pathTemplate As String = Path.Combine(Programma.Folder_Templates(), "Asseverazione_Microcogeneratore.doc")
        File.Copy(pathTemplate, TemplateLavoro, True)

        Dim document As New WordDocument()
        document.Open(TemplateLavoro, FormatType.Doc)
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim Gruppi As New ArrayList
        Dim cppGroup As DictionaryEntry

        Dim dati As New DataSet
        dati.Tables.Add("Asseverazione")
        dati.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

        Gruppi.Clear()
        cppGroup = New DictionaryEntry("Asseverazione", String.Empty)
        Gruppi.Add(cppGroup)
        Dim ImmaginePersonale As Image = Nothing
        If anag.Immagine.Length > 0 Then
            ImmaginePersonale = Immagini.CaricaImmagine(anag.Immagine)
        End If
        dati.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString(), anag.indirizzo_studio + " " + anag.CivicoStudio,
                                              anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                              IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo + " " + p_prog.NCivico + ", " + p_prog.istanzaComune.Nome + " (" + p_prog.istanzaComune.Provincia + ")", DateTime.Now.ToShortDateString(), ImmaginePersonale)
        ' This single merge fills the whole document; any group region in this template other than
        ' "Asseverazione" receives no data.
        document.MailMerge.ExecuteNestedGroup(dati, Gruppi)

        GestoreSyncfusion.ApplicaStile(document)
        document.Save(TemplateLavoro)
        ' The document is closed before the image is disposed, and a failure earlier in the method
        ' skips both calls.
        document.Close()
        If ImmaginePersonale IsNot Nothing Then ImmaginePersonale.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the building-automation (BACS) document in the same way as the micro-cogeneration
    ''' one, with only the header group merged.
    ''' </summary>
    Sub Stampa_BuildingAutomation(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)
        Dim pathTemplate As String = Path.Combine(Programma.Folder_Templates(), "Asseverazione_BACS.doc")
        File.Copy(pathTemplate, TemplateLavoro, True)

        Dim document As New WordDocument()
        document.Open(TemplateLavoro, FormatType.Doc)
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim Gruppi As New ArrayList
        Dim cppGroup As DictionaryEntry

        Dim dati As New DataSet
        dati.Tables.Add("Asseverazione")
        dati.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

        Gruppi.Clear()
        cppGroup = New DictionaryEntry("Asseverazione", String.Empty)
        Gruppi.Add(cppGroup)
        Dim ImmaginePersonale As Image = Nothing
        If anag.Immagine.Length > 0 Then
            ImmaginePersonale = Immagini.CaricaImmagine(anag.Immagine)
        End If
        dati.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString(), anag.indirizzo_studio + " " + anag.CivicoStudio,
                                              anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                              IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo + " " + p_prog.NCivico + ", " + p_prog.istanzaComune.Nome + " (" + p_prog.istanzaComune.Provincia + ")", DateTime.Now.ToShortDateString(), ImmaginePersonale)
        document.MailMerge.ExecuteNestedGroup(dati, Gruppi)


        GestoreSyncfusion.ApplicaStile(document)
        document.Save(TemplateLavoro)
        document.Close()
        If ImmaginePersonale IsNot Nothing Then ImmaginePersonale.Dispose()
    End Sub


    ''' <summary>
    ''' Builds the common-parts document, which adds a table of every replaced building structure
    ''' with its transmittance before and after the work.
    ''' </summary>
    Sub Stampa_PartiComuni70(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)
        Dim pathTemplate As String = Path.Combine(Programma.Folder_Templates(), "Asseverazione_partiComuni70.doc")
        File.Copy(pathTemplate, TemplateLavoro, True)

        Dim document As New WordDocument()
        document.Open(TemplateLavoro, FormatType.Doc)
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim Gruppi As New ArrayList
        Dim cppGroup As DictionaryEntry

        Dim dati As New DataSet
        dati.Tables.Add("Asseverazione")
        dati.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        dati.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        dati.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

        Gruppi.Clear()
        cppGroup = New DictionaryEntry("Asseverazione", String.Empty)
        Gruppi.Add(cppGroup)
        Dim ImmaginePersonale As Image = Nothing
        If anag.Immagine.Length > 0 Then
            ImmaginePersonale = Immagini.CaricaImmagine(anag.Immagine)
        End If
        dati.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString(), anag.indirizzo_studio + " " + anag.CivicoStudio,
                                              anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                              IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo + " " + p_prog.NCivico + ", " + p_prog.istanzaComune.Nome + " (" + p_prog.istanzaComune.Provincia + ")", DateTime.Now.ToShortDateString(), ImmaginePersonale)
        document.MailMerge.ExecuteNestedGroup(dati, Gruppi)


        ' Table and group name "ElementoED_U" must match the repeating region in the template; the
        ' four columns are filled by position in the loop below.
        Dim tabelEdifici As New DataSet
        tabelEdifici.Tables.Add("ElementoED_U")
        tabelEdifici.Tables("ElementoED_U").Columns.Add("ElementoED_U", GetType(String))
        tabelEdifici.Tables("ElementoED_U").Columns.Add("TipoED_U", GetType(String))
        tabelEdifici.Tables("ElementoED_U").Columns.Add("U_anteOpera", GetType(String))
        tabelEdifici.Tables("ElementoED_U").Columns.Add("U_postOpera", GetType(String))

        Gruppi.Clear()
        cppGroup = New DictionaryEntry("ElementoED_U", String.Empty)
        Gruppi.Add(cppGroup)


        ' Unlike the hybrid routine, this loop does not filter on intervention type: every
        ' scenario computed under SuperBonus contributes all of its structure substitutions.
        For i1 = 0 To pScenari.Count - 1
            If pScenari(i1).CalcolatoInSuperBonus Then
                For i = 0 To pScenari(i1).Sostituzioni.Count - 1
                    If pScenari(i1).Sostituzioni(i).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                        ' Uprima and Udopo are shown with three decimals, so 0.28 becomes "0.280"
                        ' in the current culture's format; the structure kind is turned into a
                        ' label by dammiTipoStruttura.
                        tabelEdifici.Tables("ElementoED_U").Rows.Add(pScenari(i1).Sostituzioni(i).DescDopo, dammiTipoStruttura(pScenari(i1).Sostituzioni(i).TipoStruttura), pScenari(i1).Sostituzioni(i).Uprima.ToString("N3"), pScenari(i1).Sostituzioni(i).Udopo.ToString("N3"))
                    End If
                Next
            End If
        Next
        ' With no structure substitutions the table is empty, and RemoveEmptyGroup drops the
        ' region.
        document.MailMerge.ExecuteNestedGroup(tabelEdifici, Gruppi)

        GestoreSyncfusion.ApplicaStile(document)
        document.Save(TemplateLavoro)
        document.Close()
        If ImmaginePersonale IsNot Nothing Then ImmaginePersonale.Dispose()
    End Sub
    ''' <summary>
    ''' Maps a structure kind to the Italian label shown in the TipoED_U column of the common-parts
    ''' table.
    ''' </summary>
    Private Function dammiTipoStruttura(tipostu As Sostituzione.E_TIPO_STRUTTURAS) As String
        Select Case tipostu
            Case Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                Return "Cassonetto"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                Return "Copertura"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                Return "Finestra"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                Return "Parete"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                Return "Pavimento"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                Return "Ponte termico"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                Return "Porta"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                Return "Soffitto"
            Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                Return "Struttura verso terreno"
            ' Any kind not listed yields an empty string, which leaves the TipoED_U cell blank
            ' rather than raising an error.
            Case Else
                Return ""
        End Select
    End Function


End Class
