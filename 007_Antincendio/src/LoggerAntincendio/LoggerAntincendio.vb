' Builds the output documents of a fire-prevention pratica by running print classes and collecting
' the file paths they report. CompilaAttività sends the work to CompilaAttività74 or
' CompilaAttività75. Each of these prints a cover, then one document per level-1 section of the
' shared clPratica.Archivio. CompilaPIN picks one print class per PIN form. For PIN_4 it uses
' CompilaPIN_Deroghe, which uses SettaDeroghe to refill the shared
' clPratica.ArchivioPIN.PIN4_DEROGA before each body page is printed, then merges all parts into
' one PDF. The remaining helpers fill a materials table, build a person line, mail-merge photo
' attachments and open a PDF from the Folder_Antincendio folder.
Imports TERMOLOG

Namespace LoggerAntincendio
Public Module LoggerAntincendio
    ''' <summary>
    ''' Any activity type other than Att_74 and Att_75 gives an empty list. An exception also gives
    ''' an empty list, after it is logged rather than rethrown. frms may be Nothing, in which case
    ''' no progress is reported.
    ''' </summary>
    Public Function CompilaAttività(ByVal att As Archivi.Antincendio.Pratica.TIPO_ATTIVITA, Optional ByRef frms As RensaTra.frmStatusX = Nothing) As List(Of String)
        Try
            Select Case att
                Case Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74
                    Return CompilaAttività74(frms)
                Case Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_75
                    Return CompilaAttività75(frms)
            End Select
            Return New List(Of String)
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
            Return New List(Of String)
        End Try
    End Function

    ''' <summary>
    ''' Returns paths in print order: the cover first, then one document per level-1 section in the
    ''' order Sezioni enumerates them. A path is listed only if its file exists after printing, so a
    ''' print class that writes nothing is skipped. If an exception occurs partway, the paths
    ''' gathered so far are still returned.
    ''' </summary>
    Public Function CompilaAttività74(Optional ByRef frms As RensaTra.frmStatusX = Nothing) As List(Of String)
        Dim listaDoc As New List(Of String)
        Try
            ' Every step calls Avanza with 0 as its first argument, so only the caption changes
            ' from step to step.
            If Not frms Is Nothing Then frms.Avanza(0, "Copertina")
            Dim nomeFile As String
            Dim st As New clStampaCopertina
            st.Stampa()
            nomeFile = st.nomeFileFinale
            If IO.File.Exists(nomeFile) Then
                listaDoc.Add(nomeFile)
            End If
            For Each sez As Archivi.Antincendio.Sezione In clPratica.Archivio.Sezioni.Where(Function(x) x.Livello = 1)
                ' This reset is needed because a section code that matches no case must not
                ' re-list the previous file. On the first pass, for example, nomeFile would
                ' otherwise still hold the cover path and add it a second time.
                nomeFile = String.Empty
                Select Case sez.Codice
                    Case "2"
                        If Not frms Is Nothing Then frms.Avanza(0, "Disposizioni comuni")
                        Dim st2 As New clStampa74_2
                        Call st2.Stampa()
                        nomeFile = st2.nomeFileFinale
                    Case "3"
                        If Not frms Is Nothing Then frms.Avanza(0, "Climatizzazione e produzione di acqua calda")
                        Dim st3 As New clStampa74_3
                        Call st3.Stampa()
                        nomeFile = st3.nomeFileFinale
                    Case "4"
                        If Not frms Is Nothing Then frms.Avanza(0, "Generatori di aria calda")
                        Dim st4 As New clStampa74_4
                        Call st4.Stampa()
                        nomeFile = st4.nomeFileFinale
                    Case "5"
                        If Not frms Is Nothing Then frms.Avanza(0, "Nastri e moduli a tubi radianti")
                        Dim st5 As New clStampa74_5
                        Call st5.Stampa()
                        nomeFile = st5.nomeFileFinale
                    Case "6"
                        If Not frms Is Nothing Then frms.Avanza(0, "Forni ed altri laboratori artigiani")
                        Dim st6 As New clStampa74_6
                        Call st6.Stampa()
                        nomeFile = st6.nomeFileFinale
                    Case "7"
                        If Not frms Is Nothing Then frms.Avanza(0, "Impianti per la cottura di alimenti")
                        Dim st7 As New clStampa74_7
                        Call st7.Stampa()
                        nomeFile = st7.nomeFileFinale
                    Case "8"
                        If Not frms Is Nothing Then frms.Avanza(0, "Apparecchi di riscaldamento di tipo A")
                        Dim st8 As New clStampa74_8
                        Call st8.Stampa()
                        nomeFile = st8.nomeFileFinale
                End Select
                ' For codes outside "2" to "8", nomeFile is empty and File.Exists returns False,
                ' so nothing is added.
                If IO.File.Exists(nomeFile) Then
                    listaDoc.Add(nomeFile)
                End If
            Next

        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
        Return listaDoc
    End Function

    ''' <summary>
    ''' Follows the same flow as CompilaAttività74, but the section codes are the strings "V.6.3" to
    ''' "V.6.7". A level-1 section with any other code, such as "V.6.2", contributes no document.
    ''' </summary>
    Public Function CompilaAttività75(Optional ByRef frms As RensaTra.frmStatusX = Nothing) As List(Of String)
        Dim listaDoc As New List(Of String)
        Try
            If Not frms Is Nothing Then frms.Avanza(0, "Copertina")
            Dim nomeFile As String
            Dim st As New clStampaCopertina
            st.Stampa()
            nomeFile = st.nomeFileFinale
            If IO.File.Exists(nomeFile) Then
                listaDoc.Add(nomeFile)
            End If
            For Each sez As Archivi.Antincendio.Sezione In clPratica.Archivio.Sezioni.Where(Function(x) x.Livello = 1)
                ' This reset keeps the previous section's path from being added again when the
                ' code matches no case.
                nomeFile = String.Empty
                Select Case sez.Codice
                    Case "V.6.3"
                        If Not frms Is Nothing Then frms.Avanza(0, "Classificazioni")
                        Dim st3 As New clStampa75_6_3
                        Call st3.Stampa()
                        nomeFile = st3.nomeFileFinale
                    Case "V.6.4"
                        If Not frms Is Nothing Then frms.Avanza(0, "Valutazione del rischio di incendio")
                        Dim st4 As New clStampa75_6_4
                        Call st4.Stampa()
                        nomeFile = st4.nomeFileFinale
                    Case "V.6.5"
                        If Not frms Is Nothing Then frms.Avanza(0, "Strategia antincendio")
                        Dim st5 As New clStampa75_6_5
                        Call st5.Stampa()
                        nomeFile = st5.nomeFileFinale
                    Case "V.6.6"
                        If Not frms Is Nothing Then frms.Avanza(0, "Valutazione del rischio di esplosione")
                        Dim st6 As New clStampa75_6_6
                        Call st6.Stampa()
                        nomeFile = st6.nomeFileFinale
                    Case "V.6.7"
                        If Not frms Is Nothing Then frms.Avanza(0, "Metodi")
                        Dim st7 As New clStampa75_6_7
                        Call st7.Stampa()
                        nomeFile = st7.nomeFileFinale
                End Select
                If IO.File.Exists(nomeFile) Then
                    listaDoc.Add(nomeFile)
                End If
            Next

        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
        Return listaDoc
    End Function

    ''' <summary>
    ''' Returns the path reported by the chosen print class without checking that the file exists,
    ''' unlike the activity functions. Unhandled types, cases with no body and exceptions all end in
    ''' String.Empty.
    ''' </summary>
    Public Function CompilaPIN(ByVal pin As Archivi.Antincendio.Pratica.TIPO_PIN) As String
        Try
            Select Case pin
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_1
                    Dim st1 As New clPIN1_Stampa
                    Call st1.Stampa()
                    Return st1.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2
                    Dim st2 As New clPIN2_Stampa
                    Call st2.Stampa()
                    Return st2.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_1
                    Dim st21 As New clPIN2_1_Stampa
                    Call st21.Stampa()
                    Return st21.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_2
                    Dim st22 As New clPIN2_2_Stampa
                    Call st22.Stampa()
                    Return st22.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_3
                    Dim st23 As New clPIN2_3_Stampa
                    Call st23.Stampa()
                    Return st23.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_4
                    Dim st24 As New clPIN2_4_Stampa
                    Call st24.Stampa()
                    Return st24.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_5
                    Dim st25 As New clPIN2_5_Stampa
                    Call st25.Stampa()
                    Return st25.nomeFileFinale
                ' VB Select Case does not fall through. These five cases, like PIN_3_2 and PIN_3_3
                ' below, have no body and reach the String.Empty return rather than printing
                ' PIN_3.
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_3_ISPEZIONE_STAMPA
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_3_BASSO_RISCHIO_STAMPA
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_3_NO_BASSO_RISCHIO_STAMPA
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_5_FOTO_STAMPA
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_5_IDRA_STAMPA
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_3
                    Dim st3 As New clPIN3_Stampa
                    Call st3.Stampa()
                    Return st3.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_3_1
                    Dim st31 As New clPIN3_1_Stampa
                    Call st31.Stampa()
                    Return st31.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_3_2
                    'SI STAMPANO QUELLI SELEZIONATI
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_3_3
                    'SI STAMPANO QUELLI SELEZIONATI
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_4
                    ' PIN_4 is the only case whose result is merged from several printed parts.
                    Return CompilaPIN_Deroghe()
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_5
                    Dim st5 As New clPIN5_Stampa
                    Call st5.Stampa()
                    Return st5.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_6
                    Dim st6 As New clPIN6_Stampa
                    Call st6.Stampa()
                    Return st6.nomeFileFinale
                Case Archivi.Antincendio.Pratica.TIPO_PIN.PIN_7
                    Dim st7 As New clPIN7_Stampa
                    Call st7.Stampa()
                    Return st7.nomeFileFinale
            End Select
            Return String.Empty
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Prints a head part, one body part per pair of derogations and a tail part, then merges them
    ''' into one PDF in the temp folder. Under On Error Resume Next, any failing statement is
    ''' skipped and execution continues with the next one. The path is still returned in that case.
    ''' </summary>
    Private Function CompilaPIN_Deroghe() As String
        On Error Resume Next
        Dim listaDoc As New List(Of String)
        Dim st0 As New clPin4_Stampa(clPin4_Stampa.E_ParteStampaPIN4.E_TESTA, 0)
        Call st0.Stampa()
        listaDoc.Add(st0.nomeFileFinale)
        Dim nomeFile As String
        ' Steps by 2 because each body part holds two derogations. With 5 derogations, ind takes
        ' 0, 2 and 4, giving the pairs (0,1), (2,3) and (4, none). With none, the loop does not
        ' run and only the head and tail are merged.
        For ind As Int32 = 0 To clPratica.Archivio.Deroghe.Count - 1 Step 2
            Dim st As New clPin4_Stampa(clPin4_Stampa.E_ParteStampaPIN4.E_CORPO, ind)
            ' Both the constructor argument and numero_struttura carry the index of the first
            ' derogation on the page.
            st.numero_struttura = ind
            ' This test must come before Deroghe(ind + 1) is read. On the last page of an odd
            ' count, ind + 1 equals Count and would be out of range.
            If (ind + 1) > clPratica.Archivio.Deroghe.Count - 1 Then
                'SE NON CI SONO 2 DEROGHE DA STAMPARE NELLA STESSA RIGA
                Call SettaDeroghe(clPratica.Archivio.Deroghe(ind), Nothing)
            Else
                'CI SONO 2 DEROGHE
                Call SettaDeroghe(clPratica.Archivio.Deroghe(ind), clPratica.Archivio.Deroghe(ind + 1))
            End If
            ' SettaDeroghe runs before this call, so the shared PIN4_DEROGA fields hold this
            ' page's pair at the moment Stampa runs.
            Call st.Stampa()
            listaDoc.Add(st.nomeFileFinale)
        Next
        Dim st2 As New clPin4_Stampa(clPin4_Stampa.E_ParteStampaPIN4.E_CODA, 0)
        Call st2.Stampa()
        listaDoc.Add(st2.nomeFileFinale)
        ' The merge target is the same fixed path in the temp folder on every call.
        nomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "PIN_4_2018Deroga.pdf")
        clStampaPDFBase.unisciPDF(listaDoc, nomeFile)
        ' The loop starts at 1, so after merging, the body and tail parts are deleted while the
        ' head part at index 0 stays on disk.
        For ind As Int32 = 1 To listaDoc.Count - 1
            IO.File.Delete(listaDoc.Item(ind))
        Next
        Return nomeFile
    End Function

    ''' <summary>
    ''' Copies one or two derogations into the first- and second-column fields of the shared
    ''' PIN4_DEROGA record. Disposizione joins the pratica's Disposizione and the derogation's Comma
    ''' with a space, so "X" and "3" become "X 3". deroga1 is dereferenced without a check and so
    ''' must not be Nothing.
    ''' </summary>
    Private Sub SettaDeroghe(ByVal deroga1 As Archivi.Antincendio.Deroga, ByVal deroga2 As Archivi.Antincendio.Deroga)
        With clPratica.ArchivioPIN.PIN4_DEROGA
            .Deroga_Nattivita = clPratica.Archivio.Pratica.Codice
            .Deroga_Disposizione = clPratica.Archivio.Pratica.Disposizione & " " & deroga1.Comma
            .Deroga_Articolo = deroga1.Articolo
            .Deroga_Descrizione = deroga1.Descrizione
            .Deroga_Caratteristiche = deroga1.Caratteristiche
            .Deroga_Valutazione = deroga1.ValutazioneRischio
            .Deroga_Misure = deroga1.MisureTecniche

            If Not IsNothing(deroga2) Then
                .Deroga2_Nattivita = clPratica.Archivio.Pratica.Codice
                .Deroga2_Disposizione = clPratica.Archivio.Pratica.Disposizione & " " & deroga2.Comma
                .Deroga2_Articolo = deroga2.Articolo
                .Deroga2_Descrizione = deroga2.Descrizione
                .Deroga2_Caratteristiche = deroga2.Caratteristiche
                .Deroga2_Valutazione = deroga2.ValutazioneRischio
                .Deroga2_Misure = deroga2.MisureTecniche
            Else
                ' The second-column fields are cleared so a lone last derogation does not print
                ' beside the second derogation left in the shared record by the previous page.
                .Deroga2_Nattivita = ""
                .Deroga2_Disposizione = ""
                .Deroga2_Articolo = ""
                .Deroga2_Descrizione = ""
                .Deroga2_Caratteristiche = ""
                .Deroga2_Valutazione = ""
                .Deroga2_Misure = ""

            End If
        End With
    End Sub

    ''' <summary>
    ''' Logs any exception and returns String.Empty. Otherwise it returns the path reported by the
    ''' print class, without checking that the file exists.
    ''' </summary>
    Public Function CompilaCaricoIncendio(ByVal caricoIncendio As Archivi.Antincendio.CaricoIncendio) As String
        Try
            Dim st As New clStampaCaricoIncendio(caricoIncendio)
            Call st.Stampa()
            Return st.nomeFileFinale
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Writes one row per analysis item into the table returned by Tables.GetItem, starting at row
    ''' 2. Columns 1 to 8 hold the text, the unit's enum description and six numbers formatted "N2",
    ''' which gives two decimals in the current culture. An empty collection leaves the table
    ''' unchanged.
    ''' </summary>
    Public Sub CompilaElencoMateriali(ByVal txTemp As TXTextControl.TextControl, ByVal analisi As Archivi.Antincendio.CaricoIncendioAnalisiCollection)
        Try
            Dim tabelle As TXTextControl.Table = txTemp.Tables.GetItem
            Dim riga As Int32
            riga = 2
            'PER OGNI GRUPPO
            If analisi.Count > 0 Then
                ' Only Count - 1 rows are added because row 2 must already exist. With 3 items, 2
                ' rows are added and rows 2, 3 and 4 are written.
                tabelle.Rows.Add(TXTextControl.TableAddPosition.After, analisi.Count - 1)
                For Each dato As Archivi.Antincendio.CaricoIncendioAnalisi In analisi
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 1, dato.Text)
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 2, LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(dato.UM))
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 3, dato.Quantità.ToString("N2"))
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 4, dato.PotereCalorifico.ToString("N2"))
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 5, dato.m.ToString("N2"))
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 6, dato.psi.ToString("N2"))
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 7, dato.Frattile.ToString("N2"))
                    Call Archivi.StampaGenerica.ScriviCella_TabelleVariabili(txTemp, tabelle, riga, 8, dato.Totale.ToString("N2"))
                    riga = riga + 1
                Next
            End If
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds "Intestazione_COMPLETA - Indirizzo" and appends " C.F.: " plus cf when cf is not
    ''' empty. If the record cannot be retrieved, it returns String.Empty. Under On Error Resume
    ''' Next, a failing step is skipped and whatever has been built so far is returned.
    ''' </summary>
    Public Function datiPersona_Nome_Indirizzo_CF(ByVal id As Int32) As String
        On Error Resume Next
        Dim dato As String = String.Empty
        Dim ana As New Archivi.Elementi.clAnagrafica
        If ana.RetrieveFromDbSqlce(id, False) Then
            With ana
                dato = .Intestazione_COMPLETA
                dato = dato & " - " & .Indirizzo
                If .cf <> "" Then
                    dato = dato & " C.F.: " & .cf
                End If
            End With
        End If
        Return dato
    End Function

    ''' <summary>
    ''' Adds the path of Temp_&lt;categoria&gt;.docx, saved in the temp folder, to ListaDocs. If the
    ''' template file is missing, it returns without adding anything. An exception before the Add is
    ''' logged and also adds nothing.
    ''' </summary>
    Public Sub CompilaAllegatoFotografico_Categoria(ByVal categoria As String, ByVal capitolo As Integer, ByRef ListaDocs As List(Of String))
        Try
            Dim template As String = IO.Path.Combine(Strumenti.Programma.Folder_Antincendio, "Template_Elaborato_Fotografico_categoria.docx")
            If Not IO.File.Exists(template) Then
                Exit Sub
            End If
            Dim nomeTemp As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Temp_" & categoria & ".docx")
            Using doc As Syncfusion.DocIO.DLS.WordDocument = TERMOLOG.Strumenti.GestoreSyncfusion.NewWordDocument
                TERMOLOG.Strumenti.GestoreSyncfusion.CaricaFile(doc, template)
                ' In the Syncfusion group merge, the table name "Foto" and its column names are
                ' matched against the group and merge field names in the template.
                Dim dt As New DataTable("Foto")
                dt.Columns.Add("titolofoto", GetType(String))
                dt.Columns.Add("foto", GetType(Image))
                dt.Columns.Add("descrizionefoto", GetType(String))
                ' Only photos of this category are used, sorted by Ordine, so row order in the
                ' document follows Ordine.
                For Each foto As Archivi.Antincendio.AllegatoFotografico In (From x As Archivi.Antincendio.AllegatoFotografico In Archivi.Antincendio.clArchivioAntincendio.TabelleRelazione.AllegatiFotografici Where x.Categoria = categoria Order By x.Ordine)
                    ' CompilaAllegatoFotografico returns its values in the same order as the
                    ' columns: title, image, description.
                    dt.Rows.Add(CompilaAllegatoFotografico(foto))
                Next

                doc.MailMerge.ExecuteGroup(dt)

                Dim nomi As String() = {"CodiceCapitolo", "Categoria"}
                ' capitolo is an Integer and is converted to String implicitly by the array
                ' initializer.
                Dim dati As String() = {capitolo, categoria}
                ' The plain merge runs after the group merge and fills the CodiceCapitolo and
                ' Categoria fields once for the whole document.
                doc.MailMerge.Execute(nomi, dati)
                TERMOLOG.Strumenti.GestoreSyncfusion.SalvaFile(doc, nomeTemp)
                ListaDocs.Add(nomeTemp)
            End Using
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' If loading or resizing fails, the inner Catch logs the error and img stays as it was,
    ''' possibly Nothing. The row is then still returned with its name and description. A Nothing
    ''' allegato or an outer exception gives an empty array.
    ''' </summary>
    Public Function CompilaAllegatoFotografico(ByVal allegato As Archivi.Antincendio.AllegatoFotografico) As Object()
        Try
            If allegato Is Nothing Then Return New Object() {}

            Dim img As System.Drawing.Image = Nothing
            Try
                img = TERMOLOG.Strumenti.Immagini.CaricaImmagine(allegato.Immagine)
                ' Images wider than 18 cm, converted to pixels, are resized to exactly that pixel
                ' width. Narrower images keep their size.
                If img.Width > RensaTra.Convertitore.Convertitore.CentrimetriToPixel(18) Then
                    img = TERMOLOG.Strumenti.Immagini.Ridimensiona(img, CInt(RensaTra.Convertitore.Convertitore.CentrimetriToPixel(18)))
                End If
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
            End Try
            Return New Object() {allegato.Nome, img, allegato.Descrizione}

        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try

        Return New Object() {}
    End Function

    Public Sub AvviaDecretoAntincendio(ByVal attivita As String, Optional ByVal pagina As Integer = 0)
        Dim path As String = IO.Path.Combine(Strumenti.Programma.Folder_Antincendio, attivita & ".pdf")
        If pagina > 0 Then path = path & "#page=" & pagina
        Dim pdfViewer As New LOGICAL_ControlliBase.Controlli.LogicalPDFViewer("file://" & path)
        pdfViewer.Show()
    End Sub


End Module
End Namespace
