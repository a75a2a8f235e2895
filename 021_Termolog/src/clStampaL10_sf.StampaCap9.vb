' Builds the chapter 9 report of the L10 schema 1-2-3 by copying a fixed Word template to the
' working path and filling it through Syncfusion DocIO nested-group mail merges. The first merge
' fills designer data, a regional legal phrase and commitment text, the document date and an
' optional stamp image. For the Piemonte region only, it collects per-unit verification results,
' then merges a transmittance table and a roof table. Each of these is followed by a marker group
' that is either kept with one row or removed for lack of rows. A final "Piemonte" group stays
' only if either table had data, and the document is then saved over the working file.
Imports Syncfusion.XlsIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.IO
Imports System.Drawing
Imports System.Collections.Generic
Imports TXTextControl
Imports System.Math
Imports TERMOLOG.Tabelle
Imports TERMOLOG.Archivi
Imports Termolog.VerificheDiLegge
Imports TERMOLOG.Strumenti

Partial Public Class clStampaL10_sf

    ''' <summary>
    ''' TemplateLavoro is both the copy destination and the file saved at the end; dizionario
    ''' supplies text fields, dizionarioim supplies image paths, and GUID_Certificazione selects the
    ''' verification used for centralized heating.
    ''' </summary>
    Public Sub stampaCap9(ByRef TemplateLavoro As String,
                            ByVal dizionario As Dictionary(Of String, String),
                            ByVal dizionarioim As Dictionary(Of String, String),
                            ByVal GUID_Certificazione As String)

        ' With this handler, each statement that throws is skipped and the next runs, so the
        ' method goes on to save the document with whatever merges succeeded.
        On Error Resume Next
        Dim file_wd As String
        file_wd = Path.Combine(Programma.Folder_Templates, "L10_Schema123_CAP_09_sf.doc")
        ' Overwrite is allowed, so a previous output at TemplateLavoro is replaced by a fresh
        ' template each time.
        File.Copy(file_wd, TemplateLavoro, True)

        Dim doc As New WordDocument()
        doc.Open(TemplateLavoro, FormatType.Doc)
        ' RemoveEmptyGroup drives the keep-or-remove logic below: any group whose table has zero
        ' rows is deleted from the document, while a single row keeps it.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        ' With the mapping list cleared, merge field names must match the DataTable column names
        ' exactly.
        doc.MailMerge.MappedFields.Clear()

        Dim listLoopDoc As New ArrayList
        Dim loopCollection As DictionaryEntry
        ' The DataSet variable is replaced before each later merge, so every group is merged from
        ' a DataSet holding only its own table.
        Dim dsListaSchema123 As New DataSet

        'schema2
        dsListaSchema123.Tables.Add("Schema2_CAP09")

        dsListaSchema123.Tables("Schema2_CAP09").Columns.Add("Progettista", GetType(String))
        dsListaSchema123.Tables("Schema2_CAP09").Columns.Add("Albo", GetType(String))
        dsListaSchema123.Tables("Schema2_CAP09").Columns.Add("Num", GetType(String))
        dsListaSchema123.Tables("Schema2_CAP09").Columns.Add("Schema1Cap9_1", GetType(String))
        dsListaSchema123.Tables("Schema2_CAP09").Columns.Add("Schema3Cap9_2", GetType(String))
        dsListaSchema123.Tables("Schema2_CAP09").Columns.Add("Data_doc", GetType(String))
        ' The stamp column holds an Image object, so the merge can place a picture rather than
        ' text in that field.
        dsListaSchema123.Tables("Schema2_CAP09").Columns.Add("Timbro", GetType(System.Drawing.Image))

        listLoopDoc.Clear()
        ' Each entry names the group to merge; the empty value means no relation expression links
        ' it to another table.
        loopCollection = New DictionaryEntry("Schema2_CAP09", String.Empty)
        listLoopDoc.Add(loopCollection)

        Dim strProgettista As String = String.Empty
        Dim strAlbo As String = String.Empty
        Dim strNum As String = String.Empty

        ' Missing designer keys leave the matching fields as empty strings instead of failing.
        If dizionario.ContainsKey("PROGETTISTA") Then strProgettista = dizionario("PROGETTISTA")
        If dizionario.ContainsKey("ALBO") Then strAlbo = dizionario("ALBO")
        If dizionario.ContainsKey("NUM") Then strNum = dizionario("NUM")

        Dim fraseSchema123 As String = String.Empty
        Dim ImpegnoSchema123 As String = String.Empty

        ' The template decree picks the legal reference and the commitment text; any other decree,
        ' including the Trento case, leaves both strings empty.
        Select Case Me.DecretoTemplate
            Case Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
                fraseSchema123 = "dall'articolo 27 della Legge regionale 11 dicembre 2006 - n. 24 e s.m.i."
                ' CR+LF between the lettered items puts each item on its own line in the merged
                ' text.
                ImpegnoSchema123 = "a) il progetto relativo alle opere di cui sopra è rispondente alle prescrizioni contenute nel decreto attuativo della DGR 3868 del 17.7.2015;" & Chr(13) & Chr(10) & "b) i dati e le informazioni contenuti nella relazione tecnica sono conformi a quanto contenuto o desumibile dagli elaborati progettuali"

            Case Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                fraseSchema123 = "dall'articolo 15, commi 1 e 2, del decreto legislativo 192/2005"
                ImpegnoSchema123 = "a) il  progetto  relativo  alle  opere  di  cui  sopra  è  rispondente  alle  prescrizioni  contenute  dal  decreto legislativo 192/2005 nonché dal decreto di cui all’articolo 4, comma 1 del decreto legislativo 192/2005;" & Chr(13) & Chr(10) & "b) il progetto relativo alle opere di cui sopra rispetta gli obblighi di integrazione delle fonti rinnovabili secondo i principi minimi e le decorrenze    di cui all’allegato 3, paragrafo 1, lettera c), del decreto legislativo 3 marzo 2011, n.28 e s.m.i.;" & Chr(13) & Chr(10) & "c) i dati e le informazioni contenuti nella relazione tecnica sono conformi a quanto contenuto o desumibile dagli elaborati progettuali"

            Case Archivi.clProgetto.eDECRETO.legge90_VALLE_AOSTA
                fraseSchema123 = "dall'articolo 62, comma1 della l.r. 13/2015"
                ImpegnoSchema123 = "a) il  progetto  relativo  alle  opere  di  cui  sopra  è  rispondente  alle  prescrizioni  contenute  nell’allegato alla d.G.r. 272/2016;" & Chr(13) & Chr(10) & "b) il progetto relativo alle opere di cui sopra rispetta gli obblighi di integrazione delle fonti rinnovabili riportati al punto 9.4 dell’allegato alla d.G.r. 272/2016;" & Chr(13) & Chr(10) & "c) i dati e le informazioni contenuti nella relazione tecnica sono conformi a quanto contenuto o desumibile dagli elaborati progettuali"

            Case Archivi.clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
        End Select
        Dim imgTimbro As System.Drawing.Image = Nothing

        'cerco immagine timbro e la carico
        If dizionarioim.ContainsKey("TIMBRO") Then
            ' The stamp is loaded only when the key exists and its path is non-empty; otherwise
            ' the image field gets Nothing.
            If dizionarioim("TIMBRO") <> "" Then imgTimbro = Immagini.CaricaImmagine(dizionarioim("TIMBRO"))
        End If

        ' This key is read without a ContainsKey check, unlike the designer fields above.
        Dim data_doc As String = dizionario("DATA_DOC")
        ' Values are passed by position, so their order must match the seven columns declared for
        ' Schema2_CAP09.
        dsListaSchema123.Tables("Schema2_CAP09").Rows.Add(strProgettista,
                                             strAlbo,
                                             strNum,
                                             fraseSchema123,
                                             ImpegnoSchema123,
                                             data_doc,
                                             imgTimbro)

        ' One row means this group is merged once; the later groups are merged into the same open
        ' document.
        doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

        '------------------

        Dim VS As Boolean = False

        ' Only Piemonte projects get the verification tables; for every other region VS stays
        ' False, and the final Piemonte group is removed.
        If p_prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.PIEMONTE Then

            Dim dizionarioVERIFICHE As New Dictionary(Of String, clVerificheLegge90)
            ' Centralized heating produces a single verification under an empty key, so the
            ' unit-name column and the roof description prefix stay blank.
            If p_ed.CENTRALIZZATO_Riscaldamento Then

                Dim ver As clVerificheLegge90 = Me.VerificheLegge90(GUID_Certificazione)
                dizionarioVERIFICHE.Add("", ver)

            Else

                For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                    Dim x = p_ed.UnitàImmobiliari(i)

                    ' On SuperBonus projects, units not flagged for the intervention get no row in
                    ' either table.
                    If p_prog.SuperBonus AndAlso x.Dati_Aggiuntivi.InterventoSuperBonus = False Then Continue For

                    Dim ver As clVerificheLegge90 = Me.VerificheLegge90(x.GUID)

                    ' Keys are unit names. A second unit with the same name gets a numbered
                    ' suffix, so that unit still gets its row.
                    Dim nomeChiave As String = x.Nome
                    ' For example, three units named "A" are stored as "A", "A (2)" and "A (3)".
                    Dim n As Integer = 2
                    While dizionarioVERIFICHE.ContainsKey(nomeChiave)
                        nomeChiave = x.Nome & " (" & n.ToString() & ")"
                        n += 1
                    End While
                    dizionarioVERIFICHE.Add(nomeChiave, ver)

                    x = Nothing
                Next

            End If

            Dim trasmittanzaPRESENTATA As Boolean = False

            ' The transmittance group has one row per unit, with value, limit and outcome for each
            ' of four element groups.
            dsListaSchema123 = New DataSet
            ' VERIFICA TRASMITTANZA
            dsListaSchema123.Tables.Add("Ver_TRAS")

            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Nome_UI", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Valore_Ver_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Limite_Ver_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Verificato_Ver_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Valore_Pav_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Limite_Pav_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Verificato_Pav_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Valore_Cop_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Limite_Cop_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Verificato_Cop_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Valore_Serr_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Limite_Serr_TRAS", GetType(String))
            dsListaSchema123.Tables("Ver_TRAS").Columns.Add("Verificato_Serr_TRAS", GetType(String))

            listLoopDoc.Clear()
            loopCollection = New DictionaryEntry("Ver_TRAS", String.Empty)
            listLoopDoc.Add(loopCollection)

            ' Dictionary enumeration order decides row order in the printed table.
            For Each nomeU In dizionarioVERIFICHE.Keys
                Dim u = dizionarioVERIFICHE(nomeU)
                ' Units with no verification are skipped, and they do not count toward
                ' trasmittanzaPRESENTATA.
                If u Is Nothing Then Continue For

                trasmittanzaPRESENTATA = True
                ' Indices 0 to 3 fill the Ver, Pav, Cop and Serr column groups in that order, so
                ' each verification must carry at least four elements; "N3" formats to three
                ' decimals using the current culture's separators.
                dsListaSchema123.Tables("Ver_TRAS").Rows.Add(nomeU,
                                                u.Piemonte_Trasmittanza.ElementiVerificati(0).Valore.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(0).Limite.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(0).Verificato_ToString,
                                                u.Piemonte_Trasmittanza.ElementiVerificati(1).Valore.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(1).Limite.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(1).Verificato_ToString,
                                                u.Piemonte_Trasmittanza.ElementiVerificati(2).Valore.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(2).Limite.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(2).Verificato_ToString,
                                                u.Piemonte_Trasmittanza.ElementiVerificati(3).Valore.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(3).Limite.ToString("N3"),
                                                u.Piemonte_Trasmittanza.ElementiVerificati(3).Verificato_ToString)
            Next

            ' The CancellaTrasmittanza group is kept or dropped with the table: one row keeps it,
            ' and no rows lets RemoveEmptyGroup delete it.
            If trasmittanzaPRESENTATA Then

                'agisce solo sulla prima occorrenza incontrata
                doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

                dsListaSchema123 = New DataSet
                dsListaSchema123.Tables.Add("CancellaTrasmittanza")
                dsListaSchema123.Tables("CancellaTrasmittanza").Columns.Add("rifNorma", GetType(String))

                listLoopDoc.Clear()
                loopCollection = New DictionaryEntry("CancellaTrasmittanza", String.Empty)
                listLoopDoc.Add(loopCollection)

                ' The single row fills rifNorma with the level text chosen by the project's
                ' first-level flag, e.g. "2° livello" when that flag is False.
                dsListaSchema123.Tables("CancellaTrasmittanza").Rows.Add(IIf(p_prog.PrimoLivello_Piemonte, "1° livello", "2° livello"))

                'agisce solo sulla prima occorrenza incontrata
                doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

            Else

                dsListaSchema123 = New DataSet

                dsListaSchema123.Tables.Add("CancellaTrasmittanza")
                dsListaSchema123.Tables("CancellaTrasmittanza").Columns.Add("nullo", GetType(String))

                listLoopDoc.Clear()
                loopCollection = New DictionaryEntry("CancellaTrasmittanza", String.Empty)
                listLoopDoc.Add(loopCollection)

                ' This table gets no rows, so the merge removes the CancellaTrasmittanza group.
                doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

            End If


            'VERIFICA MANTO COPERTURA
            Dim copertura As Boolean = False
            dsListaSchema123 = New DataSet
            dsListaSchema123.Tables.Add("Copertura")
            dsListaSchema123.Tables("Copertura").Columns.Add("elemento_verifica", GetType(String))
            dsListaSchema123.Tables("Copertura").Columns.Add("valore", GetType(String))
            dsListaSchema123.Tables("Copertura").Columns.Add("Limite", GetType(String))
            dsListaSchema123.Tables("Copertura").Columns.Add("um", GetType(String))
            dsListaSchema123.Tables("Copertura").Columns.Add("Verificato_copertura", GetType(String))

            listLoopDoc.Clear()
            loopCollection = New DictionaryEntry("Copertura", String.Empty)
            listLoopDoc.Add(loopCollection)

            ' Unlike transmittance, roof rows come only from units whose roof check is required,
            ' one row per checked element.
            For Each nomeU In dizionarioVERIFICHE.Keys

                Dim u = dizionarioVERIFICHE(nomeU)
                If u Is Nothing Then Continue For

                If u.Piemonte_Copertura.VerificaRichiesta Then
                    copertura = True
                    'ciclo su tutti gli elementi verificati
                    For Each item As clElementoVerificato In u.Piemonte_Copertura.ElementiVerificati
                        Dim a As String = item.Descrizione
                        ' With a named unit, an element described as "Manto" becomes "Unit1 -
                        ' Manto"; the empty key from centralized heating leaves the description
                        ' unchanged.
                        If Not String.IsNullOrEmpty(nomeU) Then a = nomeU & " - " & a
                        dsListaSchema123.Tables("Copertura").Rows.Add(a,
                                                    item.Valore.ToString("N3"),
                                                    item.Limite.ToString("N3"),
                                                    item.Um,
                                                    item.Verificato_ToString)

                    Next

                End If

            Next

            ' The roof flag works like trasmittanzaPRESENTATA: it is set only when at least one
            ' unit required the check.
            If copertura Then
                'agisce solo sulla prima occorrenza incontrata
                doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

                dsListaSchema123 = New DataSet
                dsListaSchema123.Tables.Add("CancellaMantoCopertura")
                dsListaSchema123.Tables("CancellaMantoCopertura").Columns.Add("nullo", GetType(String))

                listLoopDoc.Clear()
                loopCollection = New DictionaryEntry("CancellaMantoCopertura", String.Empty)
                listLoopDoc.Add(loopCollection)

                ' A single blank row is enough to keep the CancellaMantoCopertura group, since it
                ' has only the placeholder column.
                dsListaSchema123.Tables("CancellaMantoCopertura").Rows.Add("")

                'agisce solo sulla prima occorrenza incontrata
                doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

            Else

                dsListaSchema123 = New DataSet

                dsListaSchema123.Tables.Add("CancellaMantoCopertura")
                dsListaSchema123.Tables("CancellaMantoCopertura").Columns.Add("nullo", GetType(String))

                listLoopDoc.Clear()
                loopCollection = New DictionaryEntry("CancellaMantoCopertura", String.Empty)
                listLoopDoc.Add(loopCollection)

                ' With no rows added, this merge deletes the CancellaMantoCopertura group.
                doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

            End If

            ' VS is True if either table received data; it decides the fate of the Piemonte group
            ' after this block.
            VS = trasmittanzaPRESENTATA OrElse copertura

        End If

        ' This last merge runs for every region, so the Piemonte group is always kept or removed
        ' here.
        dsListaSchema123 = New DataSet

        dsListaSchema123.Tables.Add("Piemonte")
        dsListaSchema123.Tables("Piemonte").Columns.Add("nullo", GetType(String))

        listLoopDoc.Clear()
        loopCollection = New DictionaryEntry("Piemonte", String.Empty)
        listLoopDoc.Add(loopCollection)

        ' No row, whether from another region or from a Piemonte project with no data, leaves the
        ' table empty and removes the group.
        If VS Then dsListaSchema123.Tables("Piemonte").Rows.Add("")

        'agisce solo sulla prima occorrenza incontrata
        doc.MailMerge.ExecuteNestedGroup(dsListaSchema123, listLoopDoc)

        ' The result is saved in Doc format over the copied template, then the document is closed.
        doc.Save(TemplateLavoro)
        doc.Close()
        ' The stamp is disposed only after saving, because the DataTable row keeps using the image
        ' until the merge and save are done.
        If imgTimbro IsNot Nothing Then imgTimbro.Dispose()

    End Sub

End Class
