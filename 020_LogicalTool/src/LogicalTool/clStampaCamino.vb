' Produces two Word documents for the open-fireplace power calculation by copying a .doc template
' to the temp folder and filling it with Syncfusion DocIO mail merge. Both functions read the
' shared clCamino.InfoAggiuntiveStampa and clCamino.CalcoloPotenza data, plus two clAnagrafica
' records loaded by ID. Each builds a DataSet whose table name matches a merge group in the
' template and runs ExecuteNestedGroup. The report runs two successive merges on one document,
' while the statement runs one. Each returns the saved temp path, or an empty string if anything
' throws.
Imports TERMOLOG.Archivi.Elementi
Imports Syncfusion.DocIO.DLS
Imports System.IO

Namespace LogicalTool
''' <summary>
''' Holds no state. Both Shared functions are independent and each writes its own fixed temp file,
''' so a repeated call replaces the earlier output.
''' </summary>
Public Class clStampaCamino

    Public Shared Function stampaRelazione() As String
        Try
            ' The temp name is fixed, so each run overwrites the previous report. If that file is
            ' locked by another program, the copy or the save throws and the function returns an
            ' empty string.
            Dim NomeFileTemp As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2(), "Relazione camino.doc")
            Dim NomeFileTemplate As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione camino.doc")

            ' Merging into the copy leaves the template unchanged for the next run. The True
            ' argument allows an existing temp file to be overwritten.
            File.Copy(NomeFileTemplate, NomeFileTemp, True)

            Dim word As New WordDocument()
            word.Open(NomeFileTemp, Syncfusion.DocIO.FormatType.Doc)
            ' These flags make the merge drop groups and paragraphs that end up empty and clear
            ' fields left without data, so no unfilled placeholders remain. Emptying MappedFields
            ' means no custom mapping is applied, so template field names must equal the column
            ' names below.
            word.MailMerge.RemoveEmptyGroup = True
            word.MailMerge.RemoveEmptyParagraphs = True
            word.MailMerge.ClearFields = True
            word.MailMerge.MappedFields.Clear()


            ' gruppi lists the groups for ExecuteNestedGroup. Each entry's key is both a table
            ' name in the DataSet and a group name in the template.
            Dim gruppi As New ArrayList
            Dim g As DictionaryEntry
            Dim dataSet As DataSet

            'Copertina --------------------------------------------------------
            dataSet = New DataSet

            ' Column names must match the template's merge fields. A field whose name matches no
            ' column is left blank by ClearFields.
            dataSet.Tables.Add("copertina")
            dataSet.Tables("copertina").Columns.Add("Comune", GetType(String))
            dataSet.Tables("copertina").Columns.Add("Provincia", GetType(String))
            dataSet.Tables("copertina").Columns.Add("Indirizzoedificio", GetType(String))
            dataSet.Tables("copertina").Columns.Add("committente", GetType(String))
            dataSet.Tables("copertina").Columns.Add("Progettista", GetType(String))
            dataSet.Tables("copertina").Columns.Add("Data", GetType(String))

            ' Creo il riferimento con la mail merge,
            ' ricordarsi che i DictionaryEntry con la value vuota ("") 
            ' non vengono stampate se nel documento child non c'è il campo 
            gruppi.Clear()
            ' Only the cover group is merged in this pass. gruppi is cleared first so no group
            ' from another pass is merged again.
            g = New DictionaryEntry("copertina", String.Empty)
            gruppi.Add(g)

            'Tecnico  
            Dim tecnico As New clAnagrafica
            ' Both contacts are read from the local database by the IDs that Registra stored. The
            ' cover shows the owner as committente and the technician as Progettista.
            tecnico.RetrieveFromDbSqlce(Camino.clCamino.InfoAggiuntiveStampa.IDTecnico, False)

            'Proprietario
            Dim proprietario As New clAnagrafica()
            proprietario.RetrieveFromDbSqlce(Camino.clCamino.InfoAggiuntiveStampa.IDProprietario, False)

            ' Rows.Add fills columns by position, so the argument order must follow the column
            ' order above. Address and house number are joined with a space: Indirizzo "Via X" and
            ' NrCivico "12" give "Via X 12", and an empty number leaves a trailing space. The date
            ' uses the current culture's short format.
            dataSet.Tables("copertina").Rows.Add(Camino.clCamino.InfoAggiuntiveStampa.Comune, _
                                                 Camino.clCamino.InfoAggiuntiveStampa.Provincia, _
                                                 Camino.clCamino.InfoAggiuntiveStampa.Indirizzo & " " & Camino.clCamino.InfoAggiuntiveStampa.NrCivico, _
                                                 proprietario.Titolo_Nome_e_Cognome, _
                                                 tecnico.Titolo_Nome_e_Cognome, _
                                                 Date.Now.ToShortDateString())
            ' This merge fills the cover group in place. The second merge below works on the same
            ' document, so both results end up in one file.
            word.MailMerge.ExecuteNestedGroup(dataSet, gruppi)

            'Camino ------------------------------------------------------------
            dataSet = New DataSet
            dataSet.Tables.Add("camino")
            dataSet.Tables("camino").Columns.Add("Comune", GetType(String))
            dataSet.Tables("camino").Columns.Add("Provincia", GetType(String))
            dataSet.Tables("camino").Columns.Add("Indirizzo", GetType(String))
            dataSet.Tables("camino").Columns.Add("Altitudine", GetType(String))
            dataSet.Tables("camino").Columns.Add("Descrizione_edificio", GetType(String))
            dataSet.Tables("camino").Columns.Add("Aperto_Chiuso", GetType(String))
            dataSet.Tables("camino").Columns.Add("Liquido_Solido", GetType(String))
            dataSet.Tables("camino").Columns.Add("Sezione", GetType(String))
            dataSet.Tables("camino").Columns.Add("Altezza", GetType(String))
            dataSet.Tables("camino").Columns.Add("Curve", GetType(String))
            dataSet.Tables("camino").Columns.Add("Lunghezza", GetType(String))
            ' The corrected values S and H go to SezioneRicorretta and AltezzaRicorretta, beside
            ' the raw AreaCanna and Altezza.
            dataSet.Tables("camino").Columns.Add("SezioneRicorretta", GetType(String))
            dataSet.Tables("camino").Columns.Add("AltezzaRicorretta", GetType(String))
            ' All three power columns show "-" whenever PotenzaFocolare is NaN, whatever the kW
            ' and useful values are. IIf evaluates both branches, so the formatting calls still
            ' run in that case, but a NaN formats without throwing.
            dataSet.Tables("camino").Columns.Add("PotenzaKcal", GetType(String))
            dataSet.Tables("camino").Columns.Add("PotenzakW", GetType(String))
            dataSet.Tables("camino").Columns.Add("PotenzaUtile", GetType(String))

            gruppi.Clear()
            g = New DictionaryEntry("camino", String.Empty)
            gruppi.Add(g)

            'Camino  
            dataSet.Tables("camino").Rows.Add(Camino.clCamino.InfoAggiuntiveStampa.Comune, _
                                              Camino.clCamino.InfoAggiuntiveStampa.Provincia, _
                                              Camino.clCamino.InfoAggiuntiveStampa.Indirizzo & " " & Camino.clCamino.InfoAggiuntiveStampa.NrCivico, _
                                              Camino.clCamino.CalcoloPotenza.AltitudineSlm, _
                                              Camino.clCamino.InfoAggiuntiveStampa.Descrizione, _
                                              Camino.clCamino.CalcoloPotenza.tipoCaminettoString, _
                                              Camino.clCamino.CalcoloPotenza.tipoCombustibileString, _
                                              Camino.clCamino.CalcoloPotenza.AreaCanna.ToString("N2"), _
                                              Camino.clCamino.CalcoloPotenza.Altezza.ToString("N2"), _
                                              Camino.clCamino.CalcoloPotenza.Curve, _
                                              Camino.clCamino.CalcoloPotenza.Lunghezza.ToString("N2"), _
                                              Camino.clCamino.CalcoloPotenza.S.ToString("N2"), _
                                              Camino.clCamino.CalcoloPotenza.H.ToString("N2"), _
                                              IIf(Single.IsNaN(Camino.clCamino.CalcoloPotenza.PotenzaFocolare), "-", Camino.clCamino.CalcoloPotenza.PotenzaFocolare.ToString("N2")), _
                                              IIf(Single.IsNaN(Camino.clCamino.CalcoloPotenza.PotenzaFocolare), "-", Camino.clCamino.CalcoloPotenza.PotenzaFocolarekW.ToString("N2")), _
                                              IIf(Single.IsNaN(Camino.clCamino.CalcoloPotenza.PotenzaFocolare), "-", Camino.clCamino.CalcoloPotenza.PotenzaUtileFocolare.ToString("N2")))

            ' The row merged here formats numbers with N2, meaning two decimals with the current
            ' culture's separators: 1234.5 becomes "1,234.50" under en-US. Curve and AltitudineSlm
            ' are passed unformatted and become text through the String columns.
            word.MailMerge.ExecuteNestedGroup(dataSet, gruppi)

            ' Saves over the temp copy and releases the document before the path is returned for
            ' the caller to open.
            word.Save(NomeFileTemp)
            word.Close()

            Return NomeFileTemp
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Follows the same copy, open, merge and save steps as stampaRelazione. It runs a single merge
    ''' over one Asseverazione group, which combines the technician's professional details, the
    ''' owner and the fireplace data.
    ''' </summary>
    Public Shared Function stampaAsseverazione() As String
        Try
            ' Fixed temp name, so each run overwrites the previous statement.
            Dim NomeFileTemp As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2(), "Asseverazione_camino_aperto.doc")
            Dim NomeFileTemplate As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Asseverazione_camino_aperto.doc")

            File.Copy(NomeFileTemplate, NomeFileTemp, True)

            Dim word As New WordDocument()
            word.Open(NomeFileTemp, Syncfusion.DocIO.FormatType.Doc)
            word.MailMerge.RemoveEmptyGroup = True
            word.MailMerge.RemoveEmptyParagraphs = True
            word.MailMerge.ClearFields = True
            word.MailMerge.MappedFields.Clear()


            Dim gruppi As New ArrayList
            Dim g As DictionaryEntry
            Dim dataSet As DataSet

            'Asseverazione
            dataSet = New DataSet
            dataSet.Tables.Add("Asseverazione")
            ' The DatiStudio columns come from the technician record, and the Committente columns
            ' from the owner record.
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_CF", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_NatoA", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_NatoPROV", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_NatoData", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_Indirizzo", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_Alboprof", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_AlboprofN", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_Cell", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("DatiStudio_Email", GetType(String))

            dataSet.Tables("Asseverazione").Columns.Add("Committente", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Committente_CF", GetType(String))

         
            dataSet.Tables("Asseverazione").Columns.Add("Descrizione", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Indirizzoedificio", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Comune", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Provincia", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Indirizzo", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Aperto_Chiuso", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Liquido_Solido", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Potenza_focolare", GetType(String))
            dataSet.Tables("Asseverazione").Columns.Add("Potenza_Nominale", GetType(String))
           
            dataSet.Tables("Asseverazione").Columns.Add("Data_doc", GetType(String))
            ' Timbro is the only column typed Image rather than String.
            dataSet.Tables("Asseverazione").Columns.Add("Timbro", GetType(Image))


            ' Creo il riferimento con la mail merge,
            ' ricordarsi che i DictionaryEntry con la value vuota ("") 
            ' non vengono stampate se nel documento child non c'è il campo 
            gruppi.Clear()
            g = New DictionaryEntry("Asseverazione", String.Empty)
            gruppi.Add(g)

            'Asseverazione  
            Dim img As Image = Nothing

            'Tecnico
            Dim tecnico As New clAnagrafica()
            tecnico.RetrieveFromDbSqlce(Camino.clCamino.InfoAggiuntiveStampa.IDTecnico, False)

            'Proprietario
            Dim proprietario As New clAnagrafica()
            proprietario.RetrieveFromDbSqlce(Camino.clCamino.InfoAggiuntiveStampa.IDProprietario, False)

            ' The values bind by position to the 23 columns above. Indirizzoedificio and Indirizzo
            ' both receive the same address-plus-number text. Potenza_focolare gets the kW value
            ' and Potenza_Nominale the useful power, and both become "-" when PotenzaFocolare is
            ' NaN. img is still Nothing here, so Timbro receives no image.
            dataSet.Tables("Asseverazione").Rows.Add(tecnico.Titolo_Nome_e_Cognome, _
                                                     tecnico.cf, _
                                                     tecnico.Comune_Nascita.Nome, _
                                                     tecnico.Comune_Nascita.Provincia, _
                                                     tecnico.data_nascita.ToShortDateString, _
                                                     tecnico.indirizzo_studio & " " & tecnico.CivicoStudio, _
                                                     tecnico.iscrizionealboprofessionale, _
                                                     tecnico.Niscrizionealboprofessionale, _
                                                     tecnico.tel_studio, _
                                                     tecnico.email, _
                                                     proprietario.Titolo_Nome_e_Cognome, _
                                                     proprietario.cf, _
                                                     Camino.clCamino.InfoAggiuntiveStampa.Descrizione, _
                                                     Camino.clCamino.InfoAggiuntiveStampa.Indirizzo & " " & Camino.clCamino.InfoAggiuntiveStampa.NrCivico, _
                                                     Camino.clCamino.InfoAggiuntiveStampa.Comune, _
                                                     Camino.clCamino.InfoAggiuntiveStampa.Provincia, _
                                                     Camino.clCamino.InfoAggiuntiveStampa.Indirizzo & " " & Camino.clCamino.InfoAggiuntiveStampa.NrCivico, _
                                                     Camino.clCamino.CalcoloPotenza.tipoCaminettoString, _
                                                     Camino.clCamino.CalcoloPotenza.tipoCombustibileString, _
                                                     IIf(Single.IsNaN(Camino.clCamino.CalcoloPotenza.PotenzaFocolare), "-", Camino.clCamino.CalcoloPotenza.PotenzaFocolarekW.ToString("N2")), _
                                                     IIf(Single.IsNaN(Camino.clCamino.CalcoloPotenza.PotenzaFocolare), "-", Camino.clCamino.CalcoloPotenza.PotenzaUtileFocolare.ToString("N2")), _
                                                     Date.Now.ToShortDateString, _
                                                     img)
           

            ' This is a single pass, because only the Asseverazione group is in gruppi and its one
            ' row fills the template group once.
            word.MailMerge.ExecuteNestedGroup(dataSet, gruppi)

            word.Save(NomeFileTemp)
            word.Close()

            Return NomeFileTemp
        Catch ex As Exception
            ' Failure is handled as in stampaRelazione: the message goes to the console and the
            ' caller gets an empty path, so its File.Exists check skips opening.
            Console.WriteLine(ex.Message)
            Return ""
        End Try
    End Function
End Class
End Namespace
