' Produces three filled-in Word documents, each from its own .doc template. Each print method
' copies its template from the templates folder to the caller's path, fills the copy with two
' Syncfusion DocIO mail merges, and saves it over that copy. The constructor loads the scenario
' list of one building unit once, and every print method reads that same list, so each document
' reflects the scenarios as they were when the instance was created. The first merge fills a
' single-row Asseverazione group with technician, client and project data. The second fills an
' ElementoED_U group with one row per qualifying replacement, and the filter differs per method.
Imports System.IO
Imports Syncfusion.DocIO.DLS
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.WordTX
Imports System.ComponentModel
Imports Termolog.Archivi.Applicazione
Imports Termolog.DiagnosiStrutture
Imports Termolog.Strumenti



Partial Public Class clStampaAsseverazione

    ''' <summary>
    ''' These three fields are read from Archivi.ClGlobal once, when the instance is built. If the
    ''' global references are later replaced, the fields still point to the earlier objects, while
    ''' GUID_UI reads the globals afresh on every access.
    ''' </summary>
    Dim p_ed As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio
    Dim p_prog As Archivi.clProgetto = Archivi.ClGlobal.prog
    ''' <summary>
    ''' Field initializers run before the constructor body, so foldertemp is already set when
    ''' caricaScenari passes it to Scenari.
    ''' </summary>
    Dim foldertemp As String = Archivi.ClGlobal.folderTemp


    ''' <summary>
    ''' Filled only by caricaScenari and shared read-only by all three print methods.
    ''' </summary>
    Dim pScenari As Archivi.Certificazione.Scenari

    Dim pNomeDB As String = Programma.Nome_dbRelazioneCorrente(foldertemp)

    Dim verifiche_STRUTTURE As Archivi.ElencoStrutturePerVerifica
    ''' <summary>
    ''' Loading happens here, so creating the instance is enough to make the print methods usable.
    ''' </summary>
    Public Sub New()
        caricaScenari()
    End Sub

    ''' <summary>
    ''' Picks the building unit whose scenarios are loaded.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            ' With exactly one unit and SuperBonus off, that unit's own GUID is used. In every
            ' other case, including zero units or several units, prog.UIBonusFiscali is used
            ' instead.
            If Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                If Archivi.ClGlobal.prog.SuperBonus Then
                    Return Archivi.ClGlobal.prog.UIBonusFiscali
                Else
                    Return Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID
                End If
            Else
                Return Archivi.ClGlobal.prog.UIBonusFiscali

            End If
        End Get
    End Property
    ''' <summary> Carico gli scenari in memoria </summary>
    Private Sub caricaScenari()
        ' Any earlier list is replaced, and the new one belongs to the unit chosen by GUID_UI
        ' inside the temporary folder.
        pScenari = New Archivi.Certificazione.Scenari(GUID_UI, foldertemp)
        pScenari.Carica(True, "")

    End Sub
    ''' <summary>
    ''' Fills the structure-insulation template. TemplateLavoro is both the copy destination and the
    ''' final output path, and it is not reassigned here.
    ''' </summary>
    Public Sub Stampa_CoibentazioneStrutture(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)

        Dim Template As String = System.IO.Path.Combine(Programma.Folder_Templates, "Asseverazione_coibentazioneStrutture.doc")
        ' Passing True replaces any file already at TemplateLavoro. All later edits touch only
        ' this copy, never the template in Folder_Templates.
        File.Copy(Template, TemplateLavoro, True)
        Dim wx As New Syncfusion.DocIO.DLS.WordDocument
        ' The file is opened in the legacy Doc format, matching the template's .doc extension.
        wx.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        ' A group region with no rows is removed rather than left empty. The next two settings
        ' drop paragraphs emptied by the merge and clear fields that received no value.
        wx.MailMerge.RemoveEmptyGroup = True
        wx.MailMerge.RemoveEmptyParagraphs = True
        wx.MailMerge.ClearFields = True
        ' With no mapping entries, merge fields are matched to data columns by identical name.
        wx.MailMerge.MappedFields.Clear()

        ' Each entry names a group region with an empty command string. The list is reused for
        ' both merges and cleared before each one.
        Dim gruppiArray As New ArrayList
        Dim gruppo As DictionaryEntry

        Dim dsEmbedded As New DataSet
        ' Column names must equal the merge field names in the template. Rows.Add below is
        ' positional, so its values must follow this column order.
        dsEmbedded.Tables.Add("Asseverazione")
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))


        dsEmbedded.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))

        dsEmbedded.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        ' Timbro is typed Image so that the merge can place a picture rather than text.
        dsEmbedded.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

        gruppiArray.Clear()
        gruppo = New DictionaryEntry("Asseverazione", String.Empty)
        gruppiArray.Add(gruppo)

        Dim im As Image = Nothing
        ' The stamp image is loaded only when anag.Immagine is non-empty; otherwise im stays
        ' Nothing.
        If anag.Immagine.Length > 0 Then
            im = Immagini.CaricaImmagine(anag.Immagine)
        End If

        ' The values follow the column order. The client is RagioneSociale when Impresa is set,
        ' otherwise the title and name. The building address is assembled so that Indirizzo "Via
        ' Roma", NCivico "5", comune "Torino", provincia "TO" give "Via Roma 5, Torino (TO)".
        ' Dates use the current culture's short format.
        dsEmbedded.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome,
                                      anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString,
                                          anag.indirizzo_studio & " " & anag.CivicoStudio, anag.iscrizionealboprofessionale,
                                          anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                          IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione,
                                          p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", Date.Now.ToShortDateString, im)

        ' The first merge fills the single-row header group before the repeating group is built.
        wx.MailMerge.ExecuteNestedGroup(dsEmbedded, gruppiArray)

        '<<ElementoED_U>>

        dsEmbedded = New DataSet

        ' A fresh DataSet is used so the second merge sees only the ElementoED_U table.
        dsEmbedded.Tables.Add("ElementoED_U")
        dsEmbedded.Tables("ElementoED_U").Columns.Add("ElementoED_U", GetType(String))
        dsEmbedded.Tables("ElementoED_U").Columns.Add("TipoED_U", GetType(String))
        dsEmbedded.Tables("ElementoED_U").Columns.Add("U_anteOpera", GetType(String))
        dsEmbedded.Tables("ElementoED_U").Columns.Add("U_postOpera", GetType(String))


        gruppiArray.Clear()
        gruppo = New DictionaryEntry("ElementoED_U", String.Empty)
        gruppiArray.Add(gruppo)

        'Recupero 
        For j = 0 To pScenari.Count - 1
            ' Only scenarios flagged CalcolatoInSuperBonus contribute. With no scenarios, or none
            ' flagged, the table stays empty and the group is removed.
            If pScenari(j).CalcolatoInSuperBonus Then
                ' Only scenarios whose TipoDiIntervento is REN1 pass this test.
                If pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 OrElse pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 OrElse pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 Then
                    For w = 0 To pScenari(j).Sostituzioni.Count - 1
                        ' Only replacements of structures count; other replacement kinds are
                        ' skipped.
                        If pScenari(j).Sostituzioni(w).Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                            ' Walls, roofs, structures facing the ground and floors are kept;
                            ' other structure types are skipped.
                            If pScenari(j).Sostituzioni(w).TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE OrElse pScenari(j).Sostituzioni(w).TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA OrElse pScenari(j).Sostituzioni(w).TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO OrElse pScenari(j).Sostituzioni(w).TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO Then

                                ' One row is added per kept replacement, in scenario order and
                                ' then replacement order. "N3" gives three decimals with the
                                ' current culture's separators, so 1234.5 prints as "1.234,500"
                                ' under Italian settings.
                                dsEmbedded.Tables("ElementoED_U").Rows.Add(pScenari(j).Sostituzioni(w).DescDopo, dammiTipoStruttura(pScenari(j).Sostituzioni(w).TipoStruttura), pScenari(j).Sostituzioni(w).Uprima.ToString("N3"), pScenari(j).Sostituzioni(w).Udopo.ToString("N3"))
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' Each row repeats the ElementoED_U region once. An empty table makes the region disappear
        ' because RemoveEmptyGroup is set.
        wx.MailMerge.ExecuteNestedGroup(dsEmbedded, gruppiArray)


        GestoreSyncfusion.ApplicaStile(wx)

        ' The result overwrites the working copy, so the caller finds the finished document at
        ' TemplateLavoro.
        wx.Save(TemplateLavoro)
        wx.Close()
        ' The image is disposed only after saving, so it stays valid through both the merge and
        ' the save.
        If im IsNot Nothing Then im.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same steps as Stampa_CoibentazioneStrutture but uses the facade template. Its
    ''' repeating group has no type column and lists walls only.
    ''' </summary>
    Public Sub Stampa_BonusFacciate(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)
        Dim Template As String = System.IO.Path.Combine(Programma.Folder_Templates, "Asseverazione_bonusFacciate.doc")
        ' This overwrites any existing file at TemplateLavoro, leaving the template untouched.
        File.Copy(Template, TemplateLavoro, True)
        Dim wx As New Syncfusion.DocIO.DLS.WordDocument
        wx.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        ' These are the same merge settings as above: empty groups and paragraphs are removed and
        ' unfilled fields are cleared.
        wx.MailMerge.RemoveEmptyGroup = True
        wx.MailMerge.RemoveEmptyParagraphs = True
        wx.MailMerge.ClearFields = True
        wx.MailMerge.MappedFields.Clear()

        Dim gruppiArray As New ArrayList
        Dim gruppo As DictionaryEntry

        Dim dsEmbedded As New DataSet
        ' Column names must match this template's merge fields, and the positional Rows.Add below
        ' relies on this order.
        dsEmbedded.Tables.Add("Asseverazione")
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        dsEmbedded.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))

        dsEmbedded.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

        gruppiArray.Clear()
        gruppo = New DictionaryEntry("Asseverazione", String.Empty)
        gruppiArray.Add(gruppo)

        Dim im As Image = Nothing
        ' With an empty anag.Immagine no stamp is loaded and im stays Nothing.
        If anag.Immagine.Length > 0 Then
            im = Immagini.CaricaImmagine(anag.Immagine)
        End If

        dsEmbedded.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome,
                                      anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString,
                                          anag.indirizzo_studio & " " & anag.CivicoStudio, anag.iscrizionealboprofessionale,
                                          anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                   IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione,
                                          p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", Date.Now.ToShortDateString, im)

        ' The header merge runs first, on its own DataSet.
        wx.MailMerge.ExecuteNestedGroup(dsEmbedded, gruppiArray)

        '<<ElementoED_U>>

        dsEmbedded = New DataSet

        dsEmbedded.Tables.Add("ElementoED_U")
        ' There are only three columns here, without TipoED_U, so the row values below are
        ' description, U before and U after.
        dsEmbedded.Tables("ElementoED_U").Columns.Add("ElementoED_U", GetType(String))
        dsEmbedded.Tables("ElementoED_U").Columns.Add("U_anteOpera", GetType(String))
        dsEmbedded.Tables("ElementoED_U").Columns.Add("U_postOpera", GetType(String))


        gruppiArray.Clear()
        gruppo = New DictionaryEntry("ElementoED_U", String.Empty)
        gruppiArray.Add(gruppo)

        'Recupero 
        For j = 0 To pScenari.Count - 1
            ' Only scenarios flagged CalcolatoInSuperBonus are read.
            If pScenari(j).CalcolatoInSuperBonus Then
                ' Only scenarios whose TipoDiIntervento is REN1 pass this test.
                If pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 OrElse pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 OrElse pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 Then
                    For w = 0 To pScenari(j).Sostituzioni.Count - 1
                        If pScenari(j).Sostituzioni(w).Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                            ' Unlike the insulation document, only E_PARETE structures are kept.
                            If pScenari(j).Sostituzioni(w).TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE Then

                                ' Values are formatted with three decimals, for example 0.3
                                ' becomes "0,300" under Italian settings.
                                dsEmbedded.Tables("ElementoED_U").Rows.Add(pScenari(j).Sostituzioni(w).DescDopo, pScenari(j).Sostituzioni(w).Uprima.ToString("N3"), pScenari(j).Sostituzioni(w).Udopo.ToString("N3"))
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' If no wall qualifies, the ElementoED_U region is removed from the document.
        wx.MailMerge.ExecuteNestedGroup(dsEmbedded, gruppiArray)


        GestoreSyncfusion.ApplicaStile(wx)

        wx.Save(TemplateLavoro)
        wx.Close()
        ' The image is disposed after the document is saved and closed.
        If im IsNot Nothing Then im.Dispose()
    End Sub
    ''' <summary>
    ''' Follows the same steps for the window-replacement template. It accepts REN2 or REN1
    ''' scenarios and keeps only replacements whose structure type is serramento.
    ''' </summary>
    Public Sub Stampa_SostituzioneSerramenti(ByRef TemplateLavoro As String, anag As Archivi.Elementi.clAnagrafica, anagComm As Archivi.Elementi.clAnagrafica)


        Dim Template As String = System.IO.Path.Combine(Programma.Folder_Templates, "Asseverazione_bonusSerramenti.doc")
        ' The working copy replaces any existing file at TemplateLavoro.
        File.Copy(Template, TemplateLavoro, True)
        Dim wx As New Syncfusion.DocIO.DLS.WordDocument
        wx.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)

        wx.MailMerge.RemoveEmptyGroup = True
        wx.MailMerge.RemoveEmptyParagraphs = True
        wx.MailMerge.ClearFields = True
        wx.MailMerge.MappedFields.Clear()

        Dim gruppiArray As New ArrayList
        Dim gruppo As DictionaryEntry

        Dim dsEmbedded As New DataSet
        dsEmbedded.Tables.Add("Asseverazione")
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

        dsEmbedded.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))

        dsEmbedded.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
        dsEmbedded.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))

        gruppiArray.Clear()
        gruppo = New DictionaryEntry("Asseverazione", String.Empty)
        gruppiArray.Add(gruppo)

        Dim im As Image = Nothing
        If anag.Immagine.Length > 0 Then
            im = Immagini.CaricaImmagine(anag.Immagine)
        End If

        dsEmbedded.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome,
                                      anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString,
                                          anag.indirizzo_studio & " " & anag.CivicoStudio, anag.iscrizionealboprofessionale,
                                          anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                          IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione,
                                          p_prog.Indirizzo & " " & p_prog.NCivico & ", " & p_prog.istanzaComune.Nome & " (" & p_prog.istanzaComune.Provincia & ")", Date.Now.ToShortDateString, im)

        wx.MailMerge.ExecuteNestedGroup(dsEmbedded, gruppiArray)

        '<<ElementoED_U>>

        dsEmbedded = New DataSet

        dsEmbedded.Tables.Add("ElementoED_U")
        dsEmbedded.Tables("ElementoED_U").Columns.Add("ElementoED_U", GetType(String))
        ' Four columns match the four positional values added below, including the type text from
        ' dammiTipoStruttura.
        dsEmbedded.Tables("ElementoED_U").Columns.Add("TipoED_U", GetType(String))
        dsEmbedded.Tables("ElementoED_U").Columns.Add("U_anteOpera", GetType(String))
        dsEmbedded.Tables("ElementoED_U").Columns.Add("U_postOpera", GetType(String))


        gruppiArray.Clear()
        gruppo = New DictionaryEntry("ElementoED_U", String.Empty)
        gruppiArray.Add(gruppo)

        'Recupero 

        For j = 0 To pScenari.Count - 1
            ' Scenarios not flagged CalcolatoInSuperBonus are ignored.
            If pScenari(j).CalcolatoInSuperBonus Then
                ' Here a scenario passes when its TipoDiIntervento is REN2 or REN1.
                If pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2 OrElse pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 OrElse pScenari(j).TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 Then
                    For w = 0 To pScenari(j).Sostituzioni.Count - 1
                        ' Both tests are joined with AndAlso, so TipoStruttura is compared only
                        ' for structure replacements.
                        If pScenari(j).Sostituzioni(w).Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pScenari(j).Sostituzioni(w).TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.serramento Then
                            dsEmbedded.Tables("ElementoED_U").Rows.Add(pScenari(j).Sostituzioni(w).DescDopo, dammiTipoStruttura(pScenari(j).Sostituzioni(w).TipoStruttura), pScenari(j).Sostituzioni(w).Uprima.ToString("N3"), pScenari(j).Sostituzioni(w).Udopo.ToString("N3"))
                        End If
                    Next
                End If
            End If
        Next

        ' An empty table removes the ElementoED_U region; otherwise it repeats once per row.
        wx.MailMerge.ExecuteNestedGroup(dsEmbedded, gruppiArray)


        GestoreSyncfusion.ApplicaStile(wx)

        ' Saving overwrites the working copy, which is the output the caller receives.
        wx.Save(TemplateLavoro)
        wx.Close()
        If im IsNot Nothing Then im.Dispose()
    End Sub

End Class
