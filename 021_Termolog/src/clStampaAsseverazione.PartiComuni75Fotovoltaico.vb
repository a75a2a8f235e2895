' Fills Word asseveration templates through Syncfusion DocIO mail merge, one method per document
' type, using the professional's data (anag), the client's data (anagComm) and the class's current
' project p_prog. Each method follows the same path: it copies a template over the working file,
' opens it, sets the merge options, builds a DataSet whose table names match the template's merge
' groups, runs ExecuteNestedGroup, applies the shared style, then saves and closes in place.
' Stampa_PartiComuni75 also runs a second group filled from the class's pScenari list. The logo
' image is disposed only after the document has been saved and closed.
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports Syncfusion.DocIO.DLS

Partial Public Class clStampaAsseverazione

    ''' <summary>
    ''' TemplateLavoro is both the copy destination and the saved output; the method never reassigns
    ''' it, so the caller's path is unchanged and the finished document sits at that path.
    ''' </summary>
    Public Sub Stampa_PartiComuni75(ByRef TemplateLavoro As String, anag As clAnagrafica, anagComm As clAnagrafica)
        Dim f_name As String = Path.Combine(Programma.Folder_Templates(), "Asseverazione_partiComuni75.doc")
        ' Overwrite is True, so any file already at TemplateLavoro is replaced; a missing template
        ' makes File.Copy throw before any document is opened.
        File.Copy(f_name, TemplateLavoro, True)
        Dim wordDocument As New WordDocument()
        wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        ' With RemoveEmptyGroup, a group region that gets no rows is dropped from the output; for
        ' example, with no structure replacements, the ElementoED_U table stays empty and its
        ' region disappears.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        'Note that if this property is set to true, the merge fields presents in the MS-Word file is deleted from the file.
        wordDocument.MailMerge.ClearFields = True
        ' With no mapped fields, each merge field in the template must carry exactly the name of a
        ' DataTable column below to be filled.
        wordDocument.MailMerge.MappedFields.Clear()

        'Costruisco il vettore con i nomi delle tabelle principali 
        Dim vectorPrincipale As New ArrayList()
        ' Each entry in vectorPrincipale pairs a group's table name (the key) with an empty value;
        ' ExecuteNestedGroup uses the key to find the matching group region in the template.
        Dim entry As DictionaryEntry
        Dim DatiPrivato As New DataSet
        DatiPrivato.Tables.Add("Asseverazione")
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType([String]))

        DatiPrivato.Tables("Asseverazione").Columns.Add("Committente", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Committente_CF", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Descrizione", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Data_doc", GetType([String]))
        ' Timbro receives the logo image, so the template shows the stamp as a picture rather than
        ' text.
        DatiPrivato.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))
        ' The two faccina columns come after the sixteen values passed to Rows.Add below, so they
        ' get no value and stay empty in the merge.
        DatiPrivato.Tables("Asseverazione").Columns.Add("faccina_inverno_post", GetType(Image))
        DatiPrivato.Tables("Asseverazione").Columns.Add("faccina_estate_post", GetType(Image))

        vectorPrincipale.Clear()
        entry = New DictionaryEntry("Asseverazione", [String].Empty)
        vectorPrincipale.Add(entry)

        Dim ilLogo As Image = Nothing
        ' When Immagine is empty, no image is loaded and ilLogo stays Nothing, which leaves the
        ' Timbro cell empty.
        If (anag.Immagine.Length > 0) Then
            ilLogo = Immagini.CaricaImmagine(anag.Immagine)
        End If
        ' Values are positional and must follow the column order above. Committente takes
        ' RagioneSociale for a company and the titled full name otherwise. Example: Indirizzo "Via
        ' Roma", NCivico "5", comune "Torino", provincia "TO" give "Via Roma 5, Torino (TO)".
        ' Dates use the current culture's short format.
        DatiPrivato.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString(), anag.indirizzo_studio + " " + anag.CivicoStudio, anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email, IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo + " " + p_prog.NCivico + ", " + p_prog.istanzaComune.Nome + " (" + p_prog.istanzaComune.Provincia + ")", DateTime.Now.ToShortDateString(), ilLogo)
        ' The Asseverazione group is merged first; vectorPrincipale is then cleared and reused, so
        ' the second merge handles only ElementoED_U.
        wordDocument.MailMerge.ExecuteNestedGroup(DatiPrivato, vectorPrincipale)

        ' A separate DataSet holds the table for the repeating group of envelope elements and
        ' their transmittance before and after the work.
        Dim ED As New DataSet
        ED.Tables.Add("ElementoED_U")
        ED.Tables("ElementoED_U").Columns.Add("ElementoED_U", GetType([String]))
        ED.Tables("ElementoED_U").Columns.Add("TipoED_U", GetType([String]))
        ED.Tables("ElementoED_U").Columns.Add("U_anteOpera", GetType([String]))
        ED.Tables("ElementoED_U").Columns.Add("U_postOpera", GetType([String]))
        vectorPrincipale.Clear()
        entry = New DictionaryEntry("ElementoED_U", [String].Empty)
        vectorPrincipale.Add(entry)

        ' Only scenarios flagged CalcolatoInSuperBonus count, and within them only E_STRUTTURA
        ' replacements. Each one adds its own row, so the same element replaced in two scenarios
        ' appears twice.
        For j As Integer = 0 To pScenari.Count - 1
            If pScenari.Item(j).CalcolatoInSuperBonus Then
                For k As Integer = 0 To pScenari.Item(j).Sostituzioni.Count - 1
                    If pScenari.Item(j).Sostituzioni.Item(k).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                        ' U values use N3 in the current culture; for example, 0.2456 becomes
                        ' "0,246" under Italian settings and "0.246" under English ones.
                        ED.Tables("ElementoED_U").Rows.Add(pScenari.Item(j).Sostituzioni.Item(k).DescDopo, dammiTipoStruttura(pScenari.Item(j).Sostituzioni.Item(k).TipoStruttura), pScenari.Item(j).Sostituzioni.Item(k).Uprima.ToString("N3"), pScenari.Item(j).Sostituzioni.Item(k).Udopo.ToString("N3"))
                    End If
                Next
            End If
        Next
        'chiudo il report
        wordDocument.MailMerge.ExecuteNestedGroup(ED, vectorPrincipale)

        ' The style is applied after both merges so that it also reaches the text the merges
        ' inserted.
        GestoreSyncfusion.ApplicaStile(wordDocument)

        ' The merged result is written back over TemplateLavoro, the same path the template was
        ' copied to.
        wordDocument.Save(TemplateLavoro)
        wordDocument.Close()
        ' The image is disposed after Close, once the document no longer needs it for merging and
        ' saving.
        If ilLogo IsNot Nothing Then ilLogo.Dispose()
    End Sub
    ''' <summary>
    ''' Follows the same steps as Stampa_PartiComuni75 with its own template and only the
    ''' Asseverazione group; there are no face image columns and no scenario table.
    ''' </summary>
    Public Sub Stampa_Fotovoltaico(ByRef TemplateLavoro As String, anag As clAnagrafica, anagComm As clAnagrafica)
        Dim f_name As String = Path.Combine(Programma.Folder_Templates(), "Asseverazione_fotovoltaico.doc")
        File.Copy(f_name, TemplateLavoro, True)
        Dim wordDocument As New WordDocument()
        wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        'Note that if this property is set to true, the merge fields presents in the MS-Word file is deleted from the file.
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()

        'Costruisco il vettore con i nomi delle tabelle principali 
        Dim vectorPrincipale As New ArrayList()
        Dim entry As DictionaryEntry
        Dim DatiPrivato As New DataSet
        DatiPrivato.Tables.Add("Asseverazione")
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType([String]))

        DatiPrivato.Tables("Asseverazione").Columns.Add("Committente", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Committente_CF", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Descrizione", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Data_doc", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))
        ' The table has sixteen columns, and the Rows.Add below supplies exactly sixteen values in
        ' the same order.
        vectorPrincipale.Clear()
        entry = New DictionaryEntry("Asseverazione", [String].Empty)
        vectorPrincipale.Add(entry)

        Dim ilLogo As Image = Nothing
        ' As in the other methods, an empty Immagine leaves ilLogo as Nothing, so Timbro is empty.
        If (anag.Immagine.Length > 0) Then
            ilLogo = Immagini.CaricaImmagine(anag.Immagine)
        End If
        DatiPrivato.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString(), anag.indirizzo_studio + " " + anag.CivicoStudio, anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email, IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo + " " + p_prog.NCivico + ", " + p_prog.istanzaComune.Nome + " (" + p_prog.istanzaComune.Provincia + ")", DateTime.Now.ToShortDateString(), ilLogo)
        wordDocument.MailMerge.ExecuteNestedGroup(DatiPrivato, vectorPrincipale)
        ' There is only one merge here, so the style is applied right after it.
        GestoreSyncfusion.ApplicaStile(wordDocument)

        wordDocument.Save(TemplateLavoro)
        wordDocument.Close()
        If ilLogo IsNot Nothing Then ilLogo.Dispose()
    End Sub
    ''' <summary>
    ''' Extends the shared layout with three extra columns: the cost, a text for the kind of work
    ''' chosen by tipologiaIntervento, and MetodoCosti, which is passed through unchanged.
    ''' </summary>
    Public Sub Stampa_Congruità(ByRef TemplateLavoro As String, anag As clAnagrafica, anagComm As clAnagrafica, costo_intervento As Single, tipologiaIntervento As Integer, MetodoCosti As String)
        Dim f_name As String = Path.Combine(Programma.Folder_Templates(), "Asseverazione_Prezzi.doc")
        File.Copy(f_name, TemplateLavoro, True)
        Dim wordDocument As New WordDocument()
        wordDocument.Open(TemplateLavoro, Syncfusion.DocIO.FormatType.Doc)
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        'Note that if this property is set to true, the merge fields presents in the MS-Word file is deleted from the file.
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()

        'Costruisco il vettore con i nomi delle tabelle principali 
        Dim vectorPrincipale As New ArrayList()
        Dim entry As DictionaryEntry
        Dim DatiPrivato As New DataSet
        DatiPrivato.Tables.Add("Asseverazione")
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType([String]))

        DatiPrivato.Tables("Asseverazione").Columns.Add("Committente", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Committente_CF", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Descrizione", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Data_doc", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))
        ' These three columns come after Timbro, so their values must follow ilLogo in Rows.Add.
        DatiPrivato.Tables("Asseverazione").Columns.Add("Costo_Intervento", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Tipologia_Intervento", GetType([String]))
        DatiPrivato.Tables("Asseverazione").Columns.Add("Metodo_costi", GetType([String]))
        vectorPrincipale.Clear()
        entry = New DictionaryEntry("Asseverazione", [String].Empty)
        vectorPrincipale.Add(entry)

        Dim ilLogo As Image = Nothing
        If (anag.Immagine.Length > 0) Then
            ilLogo = Immagini.CaricaImmagine(anag.Immagine)
        End If
        ' Only values 0 to 5 select a regulatory reference text; any other value leaves stipo as
        ' "", so Tipologia_Intervento merges as an empty string.
        Dim stipo As String = ""
        ' Each case gives a full legal reference, ending in a space, that is inserted as-is into
        ' the sentence in the template.
        Select Case tipologiaIntervento
            Case 0
                stipo = "recupero del patrimonio edilizio di cui all'articolo 16-bis, comma 1, lettere a) e b), del testo unico delle imposte sui redditi, di cui al decreto del Presidente della Repubblica 22 dicembre 1986, n. 917 "
            Case 1
                stipo = "efficienza energetica di cui all’ articolo 14 del decreto-legge 4 giugno 2013, n. 63, convertito, con modificazioni, dalla legge 3 agosto 2013, n. 90 "
            Case 2
                stipo = "recupero o restauro della facciata degli edifici esistenti, ivi inclusi quelli di sola pulitura o tinteggiatura esterna, di cui all’ articolo 1, commi 219 e 220, della legge 27 dicembre 2019, n. 160 "
            Case 3
                stipo = "adozione di misure antisismiche di cui all’ articolo 16, commi da 1-bis a 1-septies del decreto-legge 4 giugno 2013, n. 63, convertito, con modificazioni, dalla legge 3 agosto 2013, n. 90 "
            Case 4
                stipo = "installazione di impianti fotovoltaici di cui all’ articolo 16-bis, comma 1, lettera h) del testo unico delle imposte sui redditi di cui al decreto del Presidente della Repubblica 22 dicembre 1986, n. 917 "
            Case 5
                stipo = "installazione di colonnine per la ricarica dei veicoli elettrici di cui all’ articolo 16-ter del decreto-legge 4 giugno 2013, n. 63, convertito, con modificazioni, dalla legge 3 agosto 2013, n. 90 "
        End Select
        ' Nineteen values in column order. costo_intervento is formatted N2 in the current
        ' culture; for example, 12345.6 becomes "12.345,60" under Italian settings.
        DatiPrivato.Tables("Asseverazione").Rows.Add(anag.Titolo_Nome_e_Cognome, anag.cf, anag.Comune_Nascita.Nome, anag.Comune_Nascita.Provincia, anag.data_nascita.ToShortDateString(),
                                                     anag.indirizzo_studio + " " + anag.CivicoStudio, anag.iscrizionealboprofessionale, anag.Niscrizionealboprofessionale, anag.tel_studio, anag.email,
                                                    IIf(anagComm.Impresa, anagComm.RagioneSociale, anagComm.Titolo_Nome_e_Cognome), anagComm.cf, p_prog.Descrizione, p_prog.Indirizzo + " " + p_prog.NCivico + ", " + p_prog.istanzaComune.Nome + " (" + p_prog.istanzaComune.Provincia + ")",
                                                    DateTime.Now.ToShortDateString(), ilLogo, costo_intervento.ToString("N2"), stipo, MetodoCosti)
        ' All data, including the cost fields, goes into the single Asseverazione group in one
        ' merge call.
        wordDocument.MailMerge.ExecuteNestedGroup(DatiPrivato, vectorPrincipale)
        GestoreSyncfusion.ApplicaStile(wordDocument)

        ' Saving over TemplateLavoro replaces the copied template with the filled document, and
        ' the logo is disposed only after Close.
        wordDocument.Save(TemplateLavoro)
        wordDocument.Close()
        If ilLogo IsNot Nothing Then ilLogo.Dispose()
    End Sub
End Class
