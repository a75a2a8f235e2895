Imports System.Math
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    Private Sub XLS_Ombreggiamenti_ZNR_SERRE_Dettaglio(ByVal boolZNR As Boolean)
        ' With On Error Resume Next a failing statement is skipped and the next one runs. If
        ' the marker is not found, nCol_LOG and nRiga_LOG keep whatever values they held
        ' before.
        On Error Resume Next
        ' The 20 columns are the 8 descriptive columns written per row (code, element, net
        ' area, beta, gamma, angle, shading type, description) plus one per month, 8 + 12 =
        ' 20.
        nColonneRange = 20
        nRigheRange = 3

        ' The template sheet must contain this marker text. Its cell is the top left of the
        ' block that is copied for each zone.
        Dim rngFind As IRange = Me.sheet.FindFirst("[LogOmbreggiaturaDettaglio]", ExcelFindType.Text)

        nCol_LOG = rngFind.Column
        nRiga_LOG = rngFind.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        ' The marker is cleared before any copy is made, so copies of the block do not carry
        ' the marker text.
        Me.sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ' Example: a marker in column 1, row 10 gives a source block from "A10" to "T12",
        ' which is 20 columns by 3 rows. The single-letter arithmetic holds only while
        ' nCol_LOG + 19 stays within column Z.
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim nZone As Integer = 0
        For Each ZNR_SERRA As clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV

            Dim ZNR_da_Considerare_Ombreggiamenti As Boolean = False

            ' True selects unheated zones that count solar gains and False selects sunspaces.
            ' Zones that are neither are skipped.
            If boolZNR AndAlso ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then
                ZNR_da_Considerare_Ombreggiamenti = True
            ElseIf Not boolZNR AndAlso ZNR_SERRA.EUnaSerraSolare Then
                ZNR_da_Considerare_Ombreggiamenti = True
            End If

            If ZNR_da_Considerare_Ombreggiamenti Then

                'Carico l'elenco delle dispersioni disperdenti e vedo se ce n'è almeno una che può ricevere un apporto solare diretto o indiretto (lo stabilisce la funzione ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso)

                Dim DispersioneOK As Boolean = False
                For Each disp As clDispersione_11300 In ZNR_SERRA.collDispersioni
                    If ((disp.collApporti.Count > 0) And clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(disp)) Then
                        DispersioneOK = True
                        Exit For
                    End If
                Next

                ' A zone gets a block only when at least one of its elements can receive solar
                ' gain, and nZone counts only such zones. The template block is filled in
                ' place by the first of them and copied for each later one. If none qualifies,
                ' the template stays with its marker cell cleared.
                If DispersioneOK Then

                    Dim DescrizioneZR As String = ZNR_SERRA.Descrizione

                    If nZone > 0 Then
                        'Copio il blocco log originale x la ennesima ulteriore zona climatica
                        Me.XLS_CopiaRange()
                    End If

                    ' Each block is written from the marker position held in nCol_LOG and
                    ' nRiga_LOG.
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    'Scrivo nome zona riscaldata
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    Me.sheet.Range(Cella).Text = DescrizioneZR
                    ' Table rows start right after the 3-row header of the block.
                    nRiga += nRigheRange

                    'Aggiungo righe tabella ZONE --------------------------------------------------------------
                    Me.XLS_Ombreggiamenti_ZNR_SERRE_Dettaglio_RigheTabella(nColonneRange, ZNR_SERRA)
                    '------------------------------------------------------------------------------------------

                    nZone += 1
                End If
            End If
        Next
    End Sub
    Private Sub XLS_Ombreggiamenti_ZR_Dettaglio()
        On Error Resume Next
        nColonneRange = 20
        nRigheRange = 3

        Dim rngFind As IRange = Me.sheet.FindFirst("[LogOmbreggiaturaDettaglio]", ExcelFindType.Text)

        nCol_LOG = rngFind.Column
        nRiga_LOG = rngFind.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        Me.sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim nZone As Integer = 0
        For Each ZR As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

            For Each locale As clLocale_11300 In ZR.collLocali

                'Carico l'elenco delle dispersioni disperdenti e vedo se ce n'è almeno una che può ricevere un apporto solare diretto o indiretto (lo stabilisce la funzione ApportoSolare_dispersioneDiZR_Possibile_e_Incluso)

                Dim DispersioneOK As Boolean = False
                For Each disp As clDispersione_11300 In locale.collDispersioni
                    ' Unlike the test for unheated zones, this one also depends on
                    ' progettoCorrente and on boolRISC.
                    If ((disp.collApporti.Count > 0) And clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, boolRISC)) Then
                        DispersioneOK = True
                        Exit For
                    End If
                Next

                If DispersioneOK Then

                    ' Heated zones are listed per room, not per zone. Each qualifying room
                    ' gets its own block titled with unit name, zone and room, so nZone counts
                    ' rooms.
                    Dim DescrizioneZR As String = Me.Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & locale.Descrizione

                    If nZone > 0 Then
                        'Copio il blocco log originale x la ennesima ulteriore zona climatica
                        Me.XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    'Scrivo nome zona riscaldata
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    Me.sheet.Range(Cella).Text = DescrizioneZR
                    nRiga += nRigheRange

                    'Aggiungo righe tabella ZONE --------------------------------------------------------------
                    Me.XLS_Ombreggiamenti_ZR_Dettaglio_RigheTabella(nColonneRange, locale)
                    '------------------------------------------------------------------------------------------

                    nZone += 1
                End If

            Next
        Next
    End Sub
    Private Sub XLS_Ombreggiamenti_ZNR_SERRE_Dettaglio_RigheTabella(ByVal nColonneTabella As Integer, ByRef ZNR_SERRA As clZonaConfinante)

        On Error Resume Next

        'Ciclo le dispersioni e controllo se possono ricevere apporti solari diretti o indiretti
        For Each disp As clDispersione_11300 In ZNR_SERRA.collDispersioni

            Dim DispersioneOK As Boolean = False
            ' This repeats the test used to decide whether the zone gets a block, so rows are
            ' written only for the elements that made it qualify.
            If disp.collApporti.Count > 0 And clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(disp) Then
                DispersioneOK = True
            End If

            If DispersioneOK Then
                'Se la dispersione può ricevere apporti solari (anche indiretti) aggiungo una riga (o più!) in tabella
                'Le tipologie possibili di apporto sono:
                ' - Ostruzione esterna (anche autoportante): Viene considerato il max angolo degli apporti di questa tipologia.
                '   Es.: se sono stati selezionati 2 ostruzioni esterne con angolo 12.32 e 13.11, viene caricato solo il secondo (angolo max).
                '   Se il campo angolo risulta vuoto (angolo = 0) allora viene considerato abbastanza alto da schermare la dispersione.
                '   Se l'angolo indicato dall'utente rimane basso rimane invariato.
                ' - Aggetto orizzontale: Anche qui viene considerato solo l'angolo maggiore, nel caso in cui questo sia maggiore o uguale di 90 viene considerata una schermatura totale.
                ' - Aggetto vetricale (laterale) sinistro:
                '   Viene considerato il max angolo degli apporti di questa tipologia.
                '   Se l'angolo  > 90 allora viene assegnato il valore 0 per il Fhor mentre Ffin rimane invariato
                '   Se l'angolo < 90 allora il parametro Ffin viene impostato = 0
                '   In pratica, se l'angolo maggiore è maggiore di 90, il fattore di riduzione Ffin = 0 e viceversa se è < 90
                ' - Aggetto vetricale (laterale) destro (come sopra)
                Dim primaDispersione As Boolean = True
                ' Each element yields up to four rows in the fixed order obstruction,
                ' horizontal overhang, left fin, right fin. primaDispersione is True only for
                ' the first row written, and nRiga moves down by one for each row written.
                If ((disp.collApporti.CiSono_OstruzioniEsterne() OrElse disp.collApporti.CiSono_Alberi()) AndAlso Not disp.collApporti Is Nothing AndAlso disp.collApporti.Count > 0) Then
                    'Ostruzioni
                    Me.XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, disp, clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, primaDispersione)
                    primaDispersione = False
                    nRiga += 1
                End If
                If (disp.collApporti.CiSono_AggettiOrizzontali AndAlso Not disp.collApporti Is Nothing AndAlso disp.collApporti.Count > 0) Then
                    'Aggetti Orizzontali
                    Me.XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, disp, clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE, primaDispersione)
                    primaDispersione = False
                    nRiga += 1
                End If
                If (disp.collApporti.CiSono_AggettiVerticali_Sinistri() AndAlso (Not disp.collApporti Is Nothing AndAlso disp.collApporti.Count > 0)) Then
                    'Aggetti Verticali Sinistri
                    Me.XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, disp, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, primaDispersione)
                    primaDispersione = False
                    nRiga += 1
                End If
                If (disp.collApporti.CiSono_AggettiVerticali_Destri AndAlso (Not disp.collApporti Is Nothing AndAlso disp.collApporti.Count > 0)) Then
                    'Aggetti Verticali Destri
                    Me.XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, disp, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO, primaDispersione)
                    primaDispersione = False
                    nRiga += 1
                End If
            End If
        Next

        'aggiungo una riga x separare la scheda successiva
        Me.sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        Me.sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = Me.workbook.Styles("Normale")
        nRiga += 1

    End Sub
    Private Sub XLS_Ombreggiamenti_Dettaglio_RigaTabella(ByVal nColonneTabella As Integer, ByRef disp As clDispersione_11300, ByVal TipoApporto As clApportoSolare.e_TIPOAPPORTO, ByVal primoAggetto As Boolean)

        On Error Resume Next

        ' With 20 columns this gives "T", the last column each inserted row is styled up to.
        ' Chr(64 + n) yields a single letter, so this holds for 1 to 26 columns only.
        letteraFINE = Chr(64 + nColonneTabella)

        'Riga semplice
        nCol = 1

        ' Rows are inserted, not overwritten, so everything below, including later copies of
        ' the block, shifts down by one row each time.
        Me.sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        Me.sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = Me.workbook.Styles("rigaBIANCAStyle")

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        ' Code, element, area, beta and gamma are written only on the first row of an element.
        ' Later rows of the same element, one per further shading type, leave these cells
        ' blank so the element is named once.
        Me.sheet.Range(Cella).Text = IIf(primoAggetto, disp.Codice, "")
        nCol += 1

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        Me.sheet.Range(Cella).Text = IIf(primoAggetto, disp.Elemento_Disperdente, "")
        nCol += 1

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        If primoAggetto Then
            Me.sheet.Range(Cella).Number = disp.AreaNetta
        Else
            Me.sheet.Range(Cella).Text = ""
        End If
        nCol += 1

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        If primoAggetto Then
            Me.sheet.Range(Cella).Number = disp.beta
        Else
            Me.sheet.Range(Cella).Text = ""
        End If
        nCol += 1

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        If primoAggetto Then
            Me.sheet.Range(Cella).Number = disp.gamma
        Else
            Me.sheet.Range(Cella).Text = ""
        End If
        nCol += 1

        Dim ValoreAngolo As Double = 0
        Dim strDescrizione As String = ""
        'Colonna Angolo: Nel caso di una ostruzione indicare il solo primo valore (il più alto tra quelli delle ostruzioni relative a tale dispersione)
        'Nel caso di Aggetto orizzontale, indicare il solo primo valore (il più alto tra quelli degli aggetti  orizzontali relativi a tale dispersione)
        'Lo stesso vale per gli Aggetti verticali sinistri e destri
        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        Select Case TipoApporto
            ' Trees and external obstructions share one row. The caller passes
            ' Ostruzioni_Esterne when either is present, and the angle shown is the largest
            ' across both kinds.
            Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, clApportoSolare.e_TIPOAPPORTO.ALBERO
                For i = 0 To disp.collApporti.Count - 1
                    ' The comparison is strict and starts from 0. With equal angles the first
                    ' one keeps its description, and if no angle is above 0 the cell shows 0
                    ' and the description stays empty. Example: angles 12.32 and 13.11 give
                    ' 13.11 with the description of that item.
                    If (disp.collApporti(i).Angolo > ValoreAngolo) AndAlso (disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA OrElse disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.ALBERO) Then
                        ValoreAngolo = disp.collApporti(i).Angolo
                        strDescrizione = disp.collApporti(i).descrizione
                    End If
                Next
                Me.sheet.Range(Cella).Number = ValoreAngolo
            Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                For i = 0 To disp.collApporti.Count - 1
                    If (disp.collApporti(i).Angolo > ValoreAngolo) AndAlso (disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE) Then
                        ValoreAngolo = disp.collApporti(i).Angolo
                        strDescrizione = disp.collApporti(i).descrizione
                    End If
                Next
                Me.sheet.Range(Cella).Number = ValoreAngolo
            Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                For i = 0 To disp.collApporti.Count - 1
                    If (disp.collApporti(i).Angolo > ValoreAngolo) AndAlso (disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO) Then
                        ValoreAngolo = disp.collApporti(i).Angolo
                        strDescrizione = disp.collApporti(i).descrizione
                    End If
                Next
                Me.sheet.Range(Cella).Number = ValoreAngolo
            Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                For i = 0 To disp.collApporti.Count - 1
                    If (disp.collApporti(i).Angolo > ValoreAngolo) AndAlso (disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO) Then
                        ValoreAngolo = disp.collApporti(i).Angolo
                        strDescrizione = disp.collApporti(i).descrizione
                    End If
                Next
                Me.sheet.Range(Cella).Number = ValoreAngolo
        End Select
        nCol += 1

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        Select Case TipoApporto
            Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                Me.sheet.Range(Cella).Text = "Ostruzione esterna"
            Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                Me.sheet.Range(Cella).Text = "Aggetto orizzontale"
            Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                Me.sheet.Range(Cella).Text = "Aggetto vetricale sinistro"
            Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                Me.sheet.Range(Cella).Text = "Aggetto vetricale destro"
        End Select
        nCol += 1

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        Me.sheet.Range(Cella).Text = strDescrizione
        nCol += 1

        Dim Mese As Short
        For Mese = 0 To 11

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' Months flagged False in MeseOK get "-" instead of a factor. Mese runs 0 to 11
            ' and indexes both MeseOK and the monthly arrays.
            If MeseOK(Mese) Then

                Select Case TipoApporto
                    Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                        Me.sheet.Range(Cella).Number = disp.OutINV.Fhor(Mese)
                    Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                        Me.sheet.Range(Cella).Number = disp.OutINV.Fov(Mese)
                    ' Left and right fins both read Ffin, so their two rows show the same
                    ' monthly factors. Fhor feeds the obstruction row and Fov the horizontal
                    ' overhang row.
                    Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                        Me.sheet.Range(Cella).Number = disp.OutINV.Ffin(Mese)
                End Select

            Else
                Me.sheet.Range(Cella).Text = "-"
            End If

            nCol += 1
        Next

    End Sub
    Private Sub XLS_Ombreggiamenti_ZNR_SERRE(ByVal boolZNR As Boolean)

        On Error Resume Next

        Dim frmNome As String = "Ombreggiamenti zone confinanti"
        frm.Avanza(1)
        frm.Stato = frmNome

        If boolZNR Then
            ' Sheet positions are fixed in the template and shifted by nSheets_RunTime: 16 for
            ' unheated zones, 22 for sunspaces.
            Me.sheet = Me.workbook.Worksheets(16 + Me.nSheets_RunTime)
        Else
            Me.sheet = Me.workbook.Worksheets(22 + Me.nSheets_RunTime)
        End If

        Me.XLS_Titolo_Generico(frmNome)

        'Aggiorno scheda dettaglio ----------------------------------------------------------------------------------------------------------------------
        Me.XLS_Ombreggiamenti_ZNR_SERRE_Dettaglio(boolZNR)
        'Aggiorno scheda dettaglio ----------------------------------------------------------------------------------------------------------------------

        'Aggiorno scheda complessivo ----------------------------------------------------------------------------------------------------------------------
        Me.XLS_Ombreggiamenti_ZNR_SERRE_Complessivo(boolZNR)
        'Aggiorno scheda complessivo ----------------------------------------------------------------------------------------------------------------------

    End Sub
    Private Sub XLS_Ombreggiamenti_ZR()

        On Error Resume Next

        Dim frmNome As String = "Ombreggiamenti zone riscaldate"
        frm.Avanza(1)
        frm.Stato = frmNome

        ' Heated-zone shading sits at position 5, shifted by nSheets_RunTime like the other
        ' sheets.
        Me.sheet = Me.workbook.Worksheets(5 + Me.nSheets_RunTime)
        Me.XLS_Titolo_Generico(frmNome)

        'Aggiorno scheda dettaglio ----------------------------------------------------------------------------------------------------------------------
        Me.XLS_Ombreggiamenti_ZR_Dettaglio()
        'Aggiorno scheda dettaglio ----------------------------------------------------------------------------------------------------------------------

        'Aggiorno scheda complessivo ----------------------------------------------------------------------------------------------------------------------
        Me.XLS_Ombreggiamenti_ZR_Complessivo()
        'Aggiorno scheda complessivo ----------------------------------------------------------------------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Valuta utenze zona e parametri ventilazione necessari x definire portata effettiva
    ''' parametro in MEDIA nei mesi di vent
    ''' nVS è per scegliere il ricircolo o no in base a se effettuare riscald o raffr: nVS = 0 sono tra ottobre e marzo. Per semplicità uso solo nVS = 1 (primi 5 mesi. Nei TXT vengono riportate solo mese di ultimo progetto)
    ''' </summary>
    ''' <param name="ZR"></param>
    ''' <remarks></remarks>
    Private Sub XLS_Ventilazione_Effettiva_Locale(ByVal ZR As clZonaRiscaldata_11300)

        On Error Resume Next

        ' This block is 5 columns by 3 rows, and every indirect-flow block inserted below uses
        ' the same size.
        nColonneRange = 5
        nRigheRange = 3

        Dim rngFind As IRange = Me.sheet.FindFirst("[LogPortataVentilazioneEffettiva_Locale]", ExcelFindType.Text)

        nCol_LOG = rngFind.Column
        nRiga_LOG = rngFind.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        Me.sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        'Ciclo le utenze riscaldamento presenti nella zona e vedo se ce n'è almeno una che ha portata, diretta o indiretta
        Dim LocaliAutorizzati As Boolean = False
        ' This first pass only decides whether the block is needed at all. The same service
        ' lookup is repeated below to write the rows.
        For Each locale As clLocale_11300 In ZR.collLocali

            Dim servizioVS As clLocale_Ventilazione_Servizio

            If Me.boolRISC Then
                servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
            Else
                servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If

            If servizioVS.boolHoPortataDiretta OrElse servizioVS.boolHoPortateIndirette Then
                LocaliAutorizzati = True
                Exit For
            End If
        Next

        If LocaliAutorizzati Then

            Dim nLocali As Integer = 0
            For Each locale As clLocale_11300 In ZR.collLocali

                Dim servizioVS As clLocale_Ventilazione_Servizio
                If Me.boolRISC Then
                    servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                Else
                    servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                End If

                If servizioVS.boolHoPortataDiretta OrElse servizioVS.boolHoPortateIndirette Then

                    ' The first block of a room is titled for the direct flow even when the
                    ' room has only indirect flows.
                    Dim nomeLocale As String = locale.Descrizione & " - Portata diretta"

                    If nLocali > 0 Then
                        'Copio il blocco log originale x la ennesima ulteriore zona climatica
                        Me.XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    'Scrivo nome riscaldata
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    Me.sheet.Range(Cella).Text = nomeLocale
                    nRiga += nRigheRange

                    'Scrivo portata diretta
                    Me.XLS_Ventilazione_Effettiva_Locale_PortateDirette_RigheTabella(nColonneRange, servizioVS, locale)

                    'Aggiungo righe tabella portate indirette
                    For Each portata As clLocale_Ventilazione_PortataIndiretta In servizioVS.collPortateIndirette

                        nomeLocale = locale.Descrizione & " - Portata indiretta"
                        ' Indirect flows of other types get no suffix.
                        Select Case portata.Tipologia
                            Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
                                nomeLocale &= " (Zona non riscaldata o Serra solare)"
                            Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.MURO_TROMBE
                                nomeLocale &= " - (Muro Trombe)"
                        End Select

                        'inserisco in automatico le righe necessarie
                        Me.nRiga_LOG = nRiga

                        Me.primaCella_Range_DEST = Chr(64 + Me.nCol_LOG) & nRiga.ToString
                        Me.ultimaCella_Range_DEST = Chr(64 + Me.nCol_LOG + (Me.nColonneRange - 1)) & (nRiga + (nRigheRange - 1)).ToString

                        Me.sheet.InsertRow(nRiga, nRigheRange, ExcelInsertOptions.FormatAsBefore)

                        Me.XLS_Aggiorna_Range_SOURCE()
                        Me.XLS_Aggiorna_Range_DEST()
                        Me.Range_SOURCE.CopyTo(Me.Range_DEST)

                        nCol = nCol_LOG
                        nRiga = nRiga_LOG

                        'Scrivo nome locale
                        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        Me.sheet.Range(Cella).Text = nomeLocale
                        nRiga += nRigheRange

                        'Aggiungo righe tabella portate indirette 
                        Me.XLS_Ventilazione_Effettiva_Locale_PortateIndirette_RigheTabella(servizioVS.boolVentilazioneMeccanica, nColonneRange, portata, locale)
                    Next

                    nLocali += 1
                End If
            Next
        Else
            'NON VI SONO LOCALI AUTORIZZATI
            'CANCELLO IL BLOCCO LOG
            Me.sheet.DeleteRow(nRiga_LOG - 2, nRigheRange + 3)
        End If
    End Sub
    ''' <summary>
    ''' nVS è per scegliere il ricircolo o no in base a se effettuare riscald o raffr: nVS = 0 sono tra ottobre e marzo. Per semplicità uso solo nVS = 1 (primi 5 mesi. nei TXT vengono riportate solo mese di ultimo progetto)
    ''' </summary>
    ''' <param name="ZR"></param>
    ''' <remarks></remarks>
    Private Sub XLS_Ventilazione_EffettivaRiferimento_Locale(ByVal ZR As clZonaRiscaldata_11300)

        On Error Resume Next

        ' This block is 9 columns wide, with one block per qualifying room and no separate
        ' blocks for indirect flows.
        nColonneRange = 9
        nRigheRange = 3

        Dim rngFind As IRange = Me.sheet.FindFirst("[LogPortataVentilazioneEffettivaRiferimento_Locale]", ExcelFindType.Text)

        nCol_LOG = rngFind.Column
        nRiga_LOG = rngFind.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        Me.sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        'Ciclo le utenze riscaldamento presenti nella zona e vedo se ce n'è almeno una che ha portata, diretta o indiretta
        Dim LocaliAutorizzati As Boolean = False
        For Each locale As clLocale_11300 In ZR.collLocali

            Dim servizioVS As clLocale_Ventilazione_Servizio
            If Me.boolRISC Then
                servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
            Else
                servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
            End If

            If servizioVS.boolHoPortataDiretta OrElse servizioVS.boolHoPortateIndirette Then
                LocaliAutorizzati = True
                Exit For
            End If
        Next

        If LocaliAutorizzati Then

            Dim nLocali As Integer = 0
            For Each locale As clLocale_11300 In ZR.collLocali

                Dim servizioVS As clLocale_Ventilazione_Servizio
                If Me.boolRISC Then
                    servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                Else
                    servizioVS = locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                End If

                If servizioVS.boolHoPortataDiretta OrElse servizioVS.boolHoPortateIndirette Then

                    Dim nomeLocale As String = locale.Descrizione

                    If nLocali > 0 Then
                        'Copio il blocco log originale x la ennesima ulteriore zona climatica
                        Me.XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    'Scrivo nome locale
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    Me.sheet.Range(Cella).Text = nomeLocale
                    nRiga += nRigheRange

                    'Aggiungo righe tabella portate indirette
                    Me.XLS_Ventilazione_EffettivaRiferimento_Locale_RigheTabella(nColonneRange, servizioVS, locale)
                    nLocali += 1

                End If
            Next
        Else
            'NON VI SONO LOCALI AUTORIZZATI
            'CANCELLO IL BLOCCO LOG
            Me.sheet.DeleteRow(nRiga_LOG - 2, nRigheRange + 3)
        End If
    End Sub

End Class
