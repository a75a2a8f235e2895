' Builds an estimate job from the rows of grigliaComputi and the grouping data, sends it to the
' remote estimate service, polls the job until it finishes and can then open the resulting
' estimate page. Grouping items are renamed before the job is built and renamed back after the
' upload, so RinominaRaggruppatori(True) and RinominaRaggruppatori(False) must stay paired around
' the send. When the miteAttivo field is set, limit amounts and per-row WBS elements are added to
' the job. After the upload a second job then computes MITE totals, which are written to a text
' file in pFolderTemp. Both jobs are polled once a second on the calling thread, and any exception
' in the body is caught and only logged.
Imports System.Globalization
Imports System.Guid
Imports System.IO
Imports System.Security
Imports System.Web
Imports LOGICAL_STR_TeamSystem
Imports LOGICAL_STR_TeamSystem.JSON
Imports LOGICAL_ControlliBase.Helper
Imports LOGICAL_ControlliBase.Helper.Eccezione
Imports LOGICAL_ControlliBase.Form.LogicalFormStatus
Imports LOGICAL_STR_TeamSystem.Costanti.Url
Imports TERMOLOG.Strumenti.frmYouTube
Imports LOGICAL_STR_TeamSystem.JSON.BaseType




Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    '**********************************QUESTO METODO SERVE PER SINCRONIZZARE I DATI DEL COMPUTO SU CIC [CREA, AGGIORNA]
    Private Sub caricaSuCIC(
        Optional ApriPaginaWeb As Boolean = True)

        Try
            Dim rinominaFusi As Boolean = True

            'BONIFICA RAGGRUPPATORI

            logga("Rinomino i raggruppatori")
            ' Renames the grouping items for the upload; the matching call with False after the
            ' polling loop puts the names back.
            RinominaRaggruppatori(True)

            Dim nje As New LOGICAL_STR_TeamSystem.CPM.Job

            ' Options must exist before the With block below, which fills it in place.
            nje.Options = New LOGICAL_STR_TeamSystem.CPM.JSON.Options()


            'inizializzo nje   
            Dim miguid As String = pGuidComputo.Replace("-", "")
            With nje.Options

                .Author = "TRM"
                .Version = "0.1"
                .LanguageId = t.LanguageId
                .CompanyId = menmonicAzienda
                .ProjectId = pNomeProgetto

                ' A GUID with its hyphens removed has 32 characters, so only the first 16 become
                ' the EstimateId; shorter values are used whole.
                If miguid.Length > 16 Then
                    .EstimateId = miguid.Substring(0, 16)
                Else
                    .EstimateId = miguid
                End If
                .ModelId = Nothing 'obsoleta

                .ProjectDescription = pNomeProgettoCompleto
                .EstimateDescription = pNomePreventivo

                rinominaFusi = True
                ' This is the job-level VAT; each measurement sets its own VatPerc from the grid's
                ' IvaPerc column further down.
                .VatPerc = 10
                .ModelTypeId = 1

            End With

            Dim codiceCategoria As String
            Dim descrCategoria As String

            Dim codiceUnita As String
            Dim descrUnita As String


            ' The category and unit lookups, the custom properties and the whole MITE section are
            ' built only when groups has been loaded and holds at least one item.
            If Not IsNothing(groups) AndAlso groups.Values.Count > 0 Then
                logga("Recupero id raggruppatori")


                'RECUPERO GRUPPO CATEGORIA
                For i As Integer = 0 To groups.Values.Count - 1
                    ' Matching is case-insensitive through ToUpper. Since the loop does not stop
                    ' on a match, the last group whose description matches wins.
                    If groups.Values(i).Description.ToUpper = "OPERA" OrElse groups.Values(i).Description.ToUpper = "CATEGORIA" OrElse groups.Values(i).Description.ToUpper = "TIPO INTERVENTO" Then
                        codiceCategoria = groups.Values(i).GroupId
                        descrCategoria = groups.Values(i).MnemonicId
                        logga("ID/mnemonic raggruppatore CATEGORIA: " & codiceCategoria & "/" & descrCategoria)
                    End If

                    'RECUPERO UNITÀ
                    If groups.Values(i).Description.ToUpper = "LOTTO" OrElse groups.Values(i).Description.ToUpper = "UNITÀ" OrElse groups.Values(i).Description.ToUpper = "UNITÀ IMMOBILIARE" Then
                        codiceUnita = groups.Values(i).GroupId
                        descrUnita = groups.Values(i).MnemonicId
                        logga("ID/mnemonic raggruppatore UNITÀ: " & codiceUnita & "/" & descrUnita)
                    End If
                Next


                logga("Recupero elementi raggruppatore CATEGORIA")

                ' The items of the category group are fetched once here and later scanned to
                ' resolve the LimitAmountId of each massimale key that is already known.
                Dim customProps = t.GetItemsRaggruppatore(codiceCategoria)


                'INIZIO MITE

                If miteAttivo Then
                    Dim listaLimitAmounts As New List(Of LOGICAL_STR_TeamSystem.CPM.JSON.MiteLimitAmount)

                    logga("Ricavo le informazioni MITE")

                    Dim miteAttivo As Boolean

                    ' In collective mode the MITE records come from each grid row's MITE tag;
                    ' otherwise only the first element of the miteLimitAmountID, miteUnitPrice,
                    ' miteUM and miteQtà lists is used.
                    If pModalitàCollettivo Then
                        'l'array di info MITE sarà messo in parallelo con la classe di massimali usata per regime semplificato
                        Dim listaIdCommessa As New List(Of String)

                        For i As Integer = 1 To grigliaComputi.RowCount
                            ' The tag holds '&'-separated fields: 0 id, 1 unit price, 2 unit, 3
                            ' description (read later for the WBS description), 4 quantity. For
                            ' example, "W1&12.5&m2&Scavo&40" gives id W1, price 12.5, unit m2 and
                            ' quantity 40.
                            If grigliaComputi.Item(i, Colonne.MITE).Tag <> "" Then
                                Dim parti() As String = grigliaComputi.Item(i, Colonne.MITE).Tag.ToString.Split("&")

                                ' Rows are deduplicated by id, so only the first row carrying a
                                ' given id supplies its price, unit and quantity.
                                If listaIdCommessa.Contains(parti(0)) = False Then
                                    listaIdCommessa.Add(parti(0))
                                    Dim record As New LOGICAL_STR_TeamSystem.CPM.JSON.MiteLimitAmount
                                    record.MiteLimitAmountId = parti(0)
                                    ' Val reads the leading number with a period as decimal
                                    ' separator and gives 0 when the text does not start with a
                                    ' number.
                                    record.UnitPrice = Val(parti(1))
                                    record.Unit = parti(2)
                                    record.Quantity = Val(parti(4))
                                    listaLimitAmounts.Add(record)
                                End If
                            End If
                        Next
                        miteAttivo = listaLimitAmounts.Count > 0
                    Else
                        ' Outside collective mode MITE counts as active only when the first id in
                        ' the list is non-empty.
                        miteAttivo = miteLimitAmountID.Count > 0 AndAlso miteLimitAmountID.Item(0) <> ""
                        If miteAttivo Then
                            Dim record As Object = New LOGICAL_STR_TeamSystem.CPM.JSON.MiteLimitAmount
                            record.MiteLimitAmountId = miteLimitAmountID.Item(0)
                            record.UnitPrice = miteUnitPrice.Item(0)
                            record.Unit = miteUM.Item(0)
                            record.Quantity = Val(miteQtà.Item(0))
                            listaLimitAmounts.Add(record)
                        End If
                    End If
                    ' Bonus is created whenever the miteAttivo field is set, even if the limit
                    ' amounts below end up not being filled.
                    nje.Bonus = New LOGICAL_STR_TeamSystem.CPM.JSON.Bonus
                    ' AndAlso binds tighter than OrElse, so this reads as miteAttivo OrElse
                    ' (dizMassimali has entries AndAlso both group codes are non-empty).
                    If miteAttivo OrElse Not IsNothing(dizMassimali) AndAlso dizMassimali.Count > 0 AndAlso codiceUnita <> "" AndAlso codiceCategoria <> "" Then
                        logga("Setto i massimali")
                        ' The array bound is Count - 1, so a dictionary with 3 massimali gives
                        ' slots 0 to 2, one per entry in iteration order.
                        nje.Bonus.LimitAmounts = New LOGICAL_STR_TeamSystem.CPM.JSON.LimitAmount(dizMassimali.Count - 1) {}

                        nje.Bonus.RealEstateUnitsGroupId = "LOTTO"
                        nje.Bonus.LimitAmountGroupId = "OPERA"

                        ' The MITE group id is set only when at least one MITE record was
                        ' collected.
                        If listaLimitAmounts.Count > 0 Then
                            nje.Bonus.MiteLimitAmountGroupId = "WBS"
                        End If

                        Dim contaMassimale As Integer = 0
                        For Each k In dizMassimali
                            nje.Bonus.LimitAmounts(contaMassimale) = New LOGICAL_STR_TeamSystem.CPM.JSON.LimitAmount
                            ' plistaRagg(1) holds the known OPERA codes. An unknown key is created
                            ' remotely under the category group and added to the dictionary, so
                            ' rows using that code later are treated as known.
                            If Not plistaRagg(1).ContainsKey(k.Key) Then
                                Dim straccio = t.CreateItemRaggruppatoreOneShot(codiceCategoria, k.Key, dammiDescrizioneRaggruppatore(k.Key))
                                plistaRagg(1).Add(k.Key, dammiDescrizioneRaggruppatore(k.Key))
                                nje.Bonus.LimitAmounts(contaMassimale).LimitAmountId = straccio.Values.CustomProperty.Values(0).MnemonicId
                            Else
                                'sto ciclando tutti i CustomProperty
                                For i As Integer = 0 To customProps.Count - 1
                                    If customProps.Values.CustomProperty.Values(i).MnemonicId = k.Key Then
                                        'la cp in esame è quella relativa al raggruppatore corrente della cp corrispondente al submassimale corrente
                                        nje.Bonus.LimitAmounts(contaMassimale).LimitAmountId = customProps.Values.CustomProperty.Values(i).MnemonicId
                                    End If
                                Next
                            End If

                            ' contaMassimale advances once per dictionary entry, keeping each
                            ' amount in the slot created for its key.
                            nje.Bonus.LimitAmounts(contaMassimale).Amount = k.Value
                            contaMassimale += 1
                        Next

                        If listaLimitAmounts.Count > 0 Then
                            logga("Setto i dati MITE")
                            ' MiteLimitAmounts gets one fresh element per collected record, each
                            ' copied field by field from listaLimitAmounts.
                            ReDim nje.Bonus.MiteLimitAmounts(listaLimitAmounts.Count - 1)
                            For i = 0 To listaLimitAmounts.Count - 1
                                nje.Bonus.MiteLimitAmounts(i) = New LOGICAL_STR_TeamSystem.CPM.JSON.MiteLimitAmount
                                nje.Bonus.MiteLimitAmounts(i).MiteLimitAmountId = listaLimitAmounts(i).MiteLimitAmountId
                                nje.Bonus.MiteLimitAmounts(i).Quantity = listaLimitAmounts(i).Quantity
                                nje.Bonus.MiteLimitAmounts(i).UnitPrice = listaLimitAmounts(i).UnitPrice
                                nje.Bonus.MiteLimitAmounts(i).Unit = listaLimitAmounts(i).Unit
                            Next
                        End If
                    End If
                    'FINE CONDIZIONE modalita mite attivo

                End If

            End If

            ' This count must select exactly the same rows as the fill loop below, because the
            ' Measurements array is sized from it. A row qualifies when its Radio cell has no
            ' control and it is not a total row.
            Dim RigheValide As Integer = 0

            For i As Integer = 1 To grigliaComputi.RowCount
                If IsNothing(grigliaComputi.Item(i, Colonne.Radio).Control) AndAlso Not èRigaTotale(i) Then
                    ' A false Radio tag always counts. In collective mode a true tag also counts
                    ' when the CodiceTKC text is blank, mirroring the Continue For tests in the
                    ' fill loop.
                    If CBool(grigliaComputi.Item(i, Colonne.Radio).Tag) = False Then
                        RigheValide = RigheValide + 1
                    End If
                    'in modalità collettivo le righe senza codice sono tutte da contare come righe valide
                    If pModalitàCollettivo = True AndAlso CBool(grigliaComputi.Item(i, Colonne.Radio).Tag) = True AndAlso grigliaComputi.Item(i, Colonne.CodiceTKC).Text.Trim = "" Then
                        RigheValide = RigheValide + 1
                    End If
                End If
            Next
            Dim indiceMeasurement As Integer = 0
            ' With zero valid rows the upper bound is -1, which makes an empty array rather than
            ' failing.
            nje.Measurements = New LOGICAL_STR_TeamSystem.CPM.JSON.Measurement(RigheValide - 1) {}

            logga("Setto le voci di preventivo")
            For i As Integer = 1 To grigliaComputi.RowCount
                If IsNothing(grigliaComputi.Item(i, Colonne.Radio).Control) AndAlso Not èRigaTotale(i) Then
                    'in modalità colelttivo tutte le righe senza codice raggruppatore oltre a quelle con codice raggruppatore
                    'vengono computate
                    If pModalitàCollettivo = True Then
                        If CBool(grigliaComputi.Item(i, Colonne.Radio).Tag) = True AndAlso grigliaComputi.Item(i, Colonne.CodiceTKC).Text.Trim <> "" Then
                            Continue For
                        End If
                    Else
                        If CBool(grigliaComputi.Item(i, Colonne.Radio).Tag) Then
                            Continue For
                        End If
                    End If

                    nje.Measurements(indiceMeasurement) = New LOGICAL_STR_TeamSystem.CPM.JSON.Measurement
                    With nje.Measurements(indiceMeasurement)
                        .CatalogId = grigliaComputi.Item(i, Colonne.Catalogo).Text
                        .ProductId = grigliaComputi.Item(i, Colonne.ID).Text
                        ' A blank VAT cell is written back into the grid as "0", so the grid
                        ' itself changes, and CDbl then parses it with the current culture.
                        If grigliaComputi.Item(i, Colonne.IvaPerc).Text.Trim = "" Then
                            grigliaComputi.Item(i, Colonne.IvaPerc).Text = "0"
                        End If
                        Dim ok As Boolean = True

                        .VatPerc = CDbl(grigliaComputi.Item(i, Colonne.IvaPerc).Text)


                        ' A WBS element is attached only to rows whose Lavoro tag is true and
                        ' whose MITE tag is non-empty. In collective mode id and description come
                        ' from fields 0 and 3 of that row's tag; otherwise from the first MITE
                        ' list entries.
                        If miteAttivo AndAlso CBool(grigliaComputi.Item(i, Colonne.Lavoro).Tag) AndAlso grigliaComputi.Item(i, Colonne.MITE).Tag.ToString.Trim <> "" Then
                            If pModalitàCollettivo Then
                                .WorkBreakdownElementId = grigliaComputi.Item(i, Colonne.MITE).Tag.ToString.Split("&")(0)
                                .WorkBreakdownElementDescription = grigliaComputi.Item(i, Colonne.MITE).Tag.ToString.Split("&")(3)
                            Else
                                .WorkBreakdownElementId = miteLimitAmountID.Item(0)
                                .WorkBreakdownElementDescription = miteDesc.Item(0)
                            End If

                        Else
                            .WorkBreakdownElementId = Nothing
                            .WorkBreakdownElementDescription = Nothing
                        End If


                        Dim bIsoColl As Boolean = True

                        .CustomProperties = New LOGICAL_STR_TeamSystem.CPM.JSON.CustomProperties


                        ' Each custom property is built only when plistaRagg, its dictionary and
                        ' the cell tag all exist. A code found in the dictionary takes its stored
                        ' description, while a free code takes the cell's value as description.
                        If Not IsNothing(plistaRagg) AndAlso Not IsNothing(plistaRagg(0)) AndAlso Not IsNothing(grigliaComputi.Item(i, colonne.Lotto).Tag) Then
                            If plistaRagg(0).ContainsKey(grigliaComputi.Item(i, colonne.Lotto).Tag) Then
                                .CustomProperties.LOTTO = New LOGICAL_STR_TeamSystem.CPM.JSON.CustomProperty With {.Description = plistaRagg(0).Item(grigliaComputi.Item(i, colonne.Lotto).Tag), .MnemonicId = grigliaComputi.Item(i, colonne.Lotto).Tag}
                            Else
                                .CustomProperties.LOTTO = New LOGICAL_STR_TeamSystem.CPM.JSON.CustomProperty With {.Description = grigliaComputi.Item(i, colonne.Lotto).CellValue, .MnemonicId = grigliaComputi.Item(i, colonne.Lotto).Tag}
                            End If
                        End If

                        If Not IsNothing(plistaRagg) AndAlso Not IsNothing(plistaRagg(1)) AndAlso Not IsNothing(grigliaComputi.Item(i, colonne.Opera).Tag) Then
                            'devo controllare se il codice è già presente
                            'sto usando codici già presenti: è una cp nota
                            If plistaRagg(1).ContainsKey(grigliaComputi.Item(i, colonne.Opera).Tag) Then
                                .CustomProperties.OPERA = New LOGICAL_STR_TeamSystem.CPM.JSON.CustomProperty With {.Description = plistaRagg(1).Item(grigliaComputi.Item(i, colonne.Opera).Tag), .MnemonicId = grigliaComputi.Item(i, colonne.Opera).Tag}
                            Else
                                'sto usando un codice libero
                                .CustomProperties.OPERA = New LOGICAL_STR_TeamSystem.CPM.JSON.CustomProperty With {.Description = grigliaComputi.Item(i, colonne.Opera).CellValue, .MnemonicId = grigliaComputi.Item(i, colonne.Opera).Tag}
                            End If

                        End If

                        ' plistaRagg(2) plays the same role for MAPPALE that index 0 plays for
                        ' LOTTO and index 1 for OPERA.
                        If Not IsNothing(plistaRagg) AndAlso Not IsNothing(plistaRagg(2)) AndAlso Not IsNothing(grigliaComputi.Item(i, colonne.Mappale).Tag) Then
                            If plistaRagg(2).ContainsKey(grigliaComputi.Item(i, colonne.Mappale).Tag) Then
                                .CustomProperties.MAPPALE = New LOGICAL_STR_TeamSystem.CPM.JSON.CustomProperty With {.Description = plistaRagg(2).Item(grigliaComputi.Item(i, colonne.Mappale).Tag), .MnemonicId = grigliaComputi.Item(i, colonne.Mappale).Tag}
                            Else
                                .CustomProperties.MAPPALE = New LOGICAL_STR_TeamSystem.CPM.JSON.CustomProperty With {.Description = grigliaComputi.Item(i, colonne.Mappale).CellValue, .MnemonicId = grigliaComputi.Item(i, colonne.Mappale).Tag}
                            End If
                        End If

                        ' Each measurement carries a single added measure whose factors multiply
                        ' to the row quantity.
                        .Measures = New LOGICAL_STR_TeamSystem.CPM.JSON.Measure(0) {}
                        .Measures(0) = New LOGICAL_STR_TeamSystem.CPM.JSON.Measure()
                        With nje.Measurements(indiceMeasurement).Measures(0)
                            .Operation = "+"
                            .Comment = "Quantità"

                            'setto Measurements.Measures.Height,Length e SimilarPart coi dati scomposti di quantità
                            Dim stringaScomposta As String = grigliaComputi.Item(i, colonne.ScomposizioneQtà).Tag.ToString.Trim
                            ' The breakdown tag is "similar|depth|height|length", split into four
                            ' parts, and "|||" counts as empty. Periods are removed as thousands
                            ' separators, so "1.200|2|3|4" gives SimilarPart "1200", Depth "2",
                            ' Height "3" and Length "4".
                            If stringaScomposta <> "" AndAlso stringaScomposta.Split("|").Count = 4 AndAlso stringaScomposta.Trim <> "|||" Then
                                .SimilarPart = stringaScomposta.Split("|")(0).Replace(".", "").Trim
                                .Depth = stringaScomposta.Split("|")(1).Replace(".", "").Trim
                                .Length = stringaScomposta.Split("|")(3).Replace(".", "").Trim
                                .Height = stringaScomposta.Split("|")(2).Replace(".", "").Trim
                            Else
                                ' Without a breakdown, the whole quantity goes into SimilarPart,
                                ' parsed with itIT, and the other three factors are "1".
                                .SimilarPart = Double.Parse(grigliaComputi.Item(i, colonne.Quantita).Text.Trim, itIT)
                                .Depth = "1"
                                .Length = "1"
                                .Height = "1"
                            End If

                        End With
                    End With
                    'necessario
                    indiceMeasurement = indiceMeasurement + 1

                End If
            Next

            logga("Preparo caricamento su CiC")
            Dim dataRecuperato As LOGICAL_STR_TeamSystem.CPM.JSON.Estimate

            ' The estimate is read before the upload; the browser step re-reads it after a
            ' successful upload when MITE is not active.
            dataRecuperato = recuperaPreventivo(pNomeProgetto, pNomePreventivo)
            Dim infoDocumentoIstanziato As LOGICAL_STR_TeamSystem.CPM.JSON.DocumentJSON

            Dim AprireURL As Boolean = False

            'IL CUORE!!
            Using status As New RensaTra.frmStatusX(False, False)
                status.Maximum = 100
                status.Value = 0
                status.Text = "Aggiornamento cloud in corso..."

                logga("Carico su CiC")
                ' The upload runs as a remote job whose JobId is polled below.
                Dim stato = t.SendPreventivo(nje)

                Dim statoJob As LOGICAL_STR_TeamSystem.CPM.JobState
                ' Polling happens every second. A null state or a non-null Message ends the loop
                ' through Exit Do, which skips the Loop While test, so statoJob.Completed is never
                ' read on a null state.
                Do
                    Threading.Thread.Sleep(1000)
                    statoJob = t.CheckJobState(stato.JobId)
                    If statoJob Is Nothing Then
                        ' contaErrori is a field. It grows on each failed upload and is reset to 0
                        ' only on a completed one.
                        contaErrori += 1
                        logga("Errore di caricamento (stato nullo), tentativo: " & contaErrori)
                        Exit Do
                    Else
                        If statoJob.Message IsNot Nothing Then
                            contaErrori += 1
                            logga("Errore di caricamento (stato.message nullo), tentativo: " & contaErrori)
                            Exit Do
                        Else
                            If statoJob.Completed Then
                                logga("Caricamento completato")

                                If miteAttivo Then

                                    logga("Preparo calcolo totale mite")
                                    ' The estimate is re-read after upload so that the EstimateId
                                    ' used for the document, and later for the page address,
                                    ' reflects the saved estimate.
                                    dataRecuperato = recuperaPreventivo(pNomeProgetto, pNomePreventivo)

                                    infoDocumentoIstanziato = t.istantiateDocument(dataRecuperato.EstimateId, Guid.NewGuid.ToString, Guid.NewGuid.ToString)

                                    Dim stringaDoc = infoDocumentoIstanziato.Values.Document.Values(0).Data.Value

                                    ' These replacements switch the two flags on only when the
                                    ' JSON text matches exactly, including the single space after
                                    ' each colon; any other spacing leaves the flags unchanged.
                                    stringaDoc = stringaDoc.Replace("""IsMiTECalculation"": false", """IsMiTECalculation"": true")
                                    stringaDoc = stringaDoc.Replace("""IsSafetyBurden"": false", """IsSafetyBurden"": true")

                                    logga("Calcolo totale mite")
                                    ' The summary report is a separate job, polled in the inner
                                    ' loop with its own state, so it does not affect the outer
                                    ' loop's exit condition.
                                    Dim stato2 = t.EstimateCustomPropertiesSummaryReport(stringaDoc)

                                    Using status2 As New RensaTra.frmStatusX(False, False)
                                        status2.Maximum = 100
                                        status2.Value = 0
                                        status2.Text = "Aggiornamento cloud in corso..."

                                        ' The MITE job has its own state, so the upload loop
                                        ' still ends on the completed state of the upload job.
                                        Dim statoMite As LOGICAL_STR_TeamSystem.CPM.JobState
                                        Do
                                            Threading.Thread.Sleep(1000)
                                            statoMite = t.CheckJobState(stato2.JobId)
                                            If statoMite Is Nothing Then
                                                logga("Errore calcolo totale mite (stato nullo)")
                                                Exit Do
                                            Else
                                                If statoMite.Message IsNot Nothing Then
                                                    logga("Errore calcolo totale mite (stato.message nullo)")
                                                    Exit Do
                                                Else
                                                    If statoMite.Completed Then
                                                        logga("Calcolo totale mite completato")
                                                        status2.Value = 100
                                                    Else
                                                        status2.Value = statoMite.ProgressPercentage
                                                        status2.Text = statoMite.Description
                                                    End If
                                                End If
                                            End If
                                        Loop While Not statoMite.Completed

                                        ' The result is read only when the MITE job ended without
                                        ' a message and returned results; a failed MITE job only
                                        ' logs and does not stop the upload from being reported as
                                        ' complete.
                                        If statoMite IsNot Nothing AndAlso statoMite.Message Is Nothing AndAlso statoMite.Result IsNot Nothing AndAlso Not IsNothing(statoMite.Result.risultati) Then
                                            Dim riskult = statoMite.Result.risultatiJSON()
                                            If Not IsNothing(riskult) AndAlso riskult.Count > 0 Then
                                                logga("Scrivo su file i dati MITE appena calcolati")
                                                Dim sw As StreamWriter
                                                ' The file is named after pGuidComputo and is
                                                ' overwritten on each run, since append is False.
                                                sw = My.Computer.FileSystem.OpenTextFileWriter(Path.Combine(pFolderTemp, "mite_" & pGuidComputo & ".txt"), False)
                                                For i = 0 To riskult.Count - 1
                                                    For j = 0 To riskult(i).EstimateMeasurementSummary.Count - 1
                                                        ' Summary entries without a WBS mnemonic are
                                                        ' skipped. Each written line is "mnemonic|amount",
                                                        ' and Str puts a leading space before non-negative
                                                        ' numbers and uses a period, so 12.5 becomes "
                                                        ' 12.5".
                                                        If IsNothing(riskult(i).EstimateMeasurementSummary(j).WorkBreakdownElement_MnemonicId) Then Continue For
                                                        sw.WriteLine(riskult(i).EstimateMeasurementSummary(j).WorkBreakdownElement_MnemonicId & "|" & Str(riskult(i).EstimateMeasurementSummary(j).EstimateMeasurementSummary_NetAmount_1))
                                                    Next
                                                Next
                                                sw.Close()
                                            End If
                                        Else
                                            logga("Dati MITE calcolati ma non leggibili")
                                        End If

                                    End Using


                                End If

                                ' The page is not opened here. AprireURL defers it until the
                                ' status form is closed and the grouping names are restored.
                                If ApriPaginaWeb Then

                                    Dim testoWeb As String

                                    ' With noUI set, the message box is skipped but the page still
                                    ' opens; usaCPM only changes the wording.
                                    If Not noUI Then
                                        If usaCPM Then
                                            testoWeb = "Caricamento completato, ora verrai reindirizzato su CPM"
                                        Else
                                            testoWeb = "Caricamento completato, ora verrai reindirizzato su Computi in cloud"
                                        End If
                                        LOGICAL_ControlliBase.Helper.LogicalMessageBox.LogicalMessageBox.Show_Info(testoWeb)
                                    End If
                                    AprireURL = True
                                End If
                                status.Value = 100
                                contaErrori = 0
                            Else
                                status.Value = statoJob.ProgressPercentage
                                status.Text = statoJob.Description
                            End If
                        End If
                    End If
                Loop While Not statoJob.Completed
            End Using

            Dim seRinomino = True

            logga("Ripristino nomi raggruppatori")
            ' This runs only when the body reached this point without an exception, because the
            ' Catch below does not restore the names.
            RinominaRaggruppatori(False)

            If AprireURL Then

                logga("Invoco apertura browser")

                ' When MITE is active, dataRecuperato was already refreshed after the upload, so
                ' it is fetched again only in the other case.
                If Not miteAttivo Then dataRecuperato = recuperaPreventivo(pNomeProgetto, pNomePreventivo)

                If Not IsNothing(dataRecuperato) Then

                    Dim url As String

                    ' A fixed page address is used for the demo base URL; any other base URL
                    ' builds the address from dammiLinkCIC plus the estimate path and the
                    ' EstimateId.
                    If pBASEURL = "https://strcicdemo.azurewebsites.net" Then
                        url = "https://cicdemo.example/apps/estimate/estimateMeasurementWd/" & dataRecuperato.EstimateId

                    Else
                        url = dammiLinkCIC() & "apps/estimate/estimateMeasurementWd/" & dataRecuperato.EstimateId

                    End If
                    Dim labr As New TERMOLOG.Strumenti.frmYouTube
                    labr.Text = "TERMOLOG Computi in Cloud"
                    labr.TopMost = False
                    labr.url = url
                    ' The page is shown in a modal dialog owned by the parent form, so this call
                    ' returns only when the dialog is closed.
                    labr.ShowDialog(Me.ParentForm)


                End If
            End If

            ' groups is loaded here only if it was still Nothing, leaving it ready for the next
            ' synchronisation.
            If IsNothing(groups) Then caricaElementiRaggruppatori()

            logga("Sincronizzazione OK")
        Catch ex As Exception
            ' Any exception ends the method quietly, written to the console and the log, so
            ' callers get no sign that the sync failed.
            Console.WriteLine(ex.Message)
            logga(ex.Message)
        End Try

    End Sub


End Class
End Namespace
