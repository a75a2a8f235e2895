' Writes the worksheet sections that describe the zones listed in
' involucroCalcolato.ZoneNON_e_SerreSolari_INV, using the Syncfusion XlsIO sheet and workbook held
' by the class. Two routines build a table body for one such zone at the current row nRiga, then
' add a TOTALE row and a blank spacer row. The other two find a text marker in the sheet, insert
' as many rows as they will fill, or write "Assenti" when there is nothing to show. All of them
' share class-level cursor state (nRiga, nCol, Cella, letteraFINE, NRighe, the marker position)
' and read boolRISC to pick heating or cooling results. Every routine runs under On Error Resume
' Next, so a failing statement leaves its cell unwritten and execution continues with the next
' one.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.ClGlobal
Imports Syncfusion.XlsIO
Imports System.Windows.Forms
Imports System.Linq

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    '------------------------------------------------------------------------------------------------------
    ' FOGLIO DI LAVORO RELAZIONE TECNICA (PARTE 11300)
    '------------------------------------------------------------------------------------------------------
#Region "FOGLIO DI LAVORO RELAZIONE TECNICA (PARTE 11300)"

#Region "STAMPA ZNR_SERRE"


    ''' <summary>
    ''' Prints one row per dispersion of the given zone whose Verso is external or ground, then a
    ''' TOTALE row. On entry nRiga must be the row where the table body starts. Each row is inserted
    ''' before it is written, so content below is pushed down rather than overwritten. On exit nRiga
    ''' points two rows past the TOTALE row, just after the blank spacer row.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_DispersioniDettaglio_RigheTabella(nColonneTabella As Integer, ByRef ZNR_SERRA As clZonaConfinante)
        On Error Resume Next

        'Ciclo in tutte le dispersioni
        For Each scanDisp As clDispersione_11300 In ZNR_SERRA.collDispersioni

            Dim DaStampare As Boolean = False

            ' Both sides are lowercased, so the match ignores case. Any other direction leaves
            ' DaStampare False and the dispersion is skipped.
            Select Case scanDisp.Verso.ToLower
                Case VERSO_DaEnumAStringa(E_VERSO.Esterno).ToLower
                    DaStampare = True
                Case VERSO_DaEnumAStringa(E_VERSO.Terreno).ToLower
                    DaStampare = True
            End Select

            If DaStampare Then

                ' Turns the column count into a single end letter. For example, 12 gives Chr(76) =
                ' "L". The result is a single letter only for counts 1 to 26.
                letteraFINE = Chr(64 + nColonneTabella)

                ' Inizio Lettura in colonna A - inserisci una riga in testa 
                nCol = 1
                ' FormatAsBefore copies the format of the row above, and the style set just after
                ' it then overrides the A-to-end range.
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

                'Coloro la riga appena inserita
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                'Codice
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = scanDisp.Codice

                'IDelemento
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = scanDisp.Elemento_Disperdente

                'Tipologia Struttura
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Resolves the structure from its type and ID through the project properties, then
                ' prints its typology as text.
                sheet.Range(Cella).Text = clProprietaProgetto.Stringa_TipologiaStruttura(involucroCalcolato.progettoCorrente.IstanzaProprieta.RecuperaStruttura(scanDisp.tipoStrutt, scanDisp.IDStruttura, False))

                'Area netta ( senza finestra)
                nCol += 2
                ' The step of two leaves column 4 empty. Starting from column 1, the cells used
                ' are 1, 2, 3, 5, 6, 8, 11 and 12.
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = scanDisp.AreaNetta

                'Trasmittanza
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = scanDisp.U

                ' Verso
                nCol += 2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = scanDisp.Verso

                'Htue
                nCol += 3
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Column 11 is reached after Verso in column 8 plus a step of three. The TOTALE
                ' row below writes the zone total into this same column.
                sheet.Range(Cella).Number = scanDisp.OutINV.Htue

                'Fij
                nCol += 1  ' Non immessa già, ossia = 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' The factor is printed as a dash instead of a value, both here and in the TOTALE
                ' row.
                sheet.Range(Cella).Text = "-"


                'Passo alla prima colonna disponibile
                nCol += 1

                'Conteggio Righe elementi disperdenti
                nRiga += 1

            End If

        Next

        ' letteraFINE is assigned only inside the loop. If no dispersion qualified, this row is
        ' styled with whatever end letter the class held from earlier.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        'Coloro la riga appena inserita
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        'Inserisco il totale
        nCol = 2
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "TOTALE"


        'HTUE
        nCol += 9
        Cella = XLS_AggiornaCella(nCol, nRiga)
        ' Starting at column 2 and adding 9 gives column 11, the Htue column of the rows above.
        ' The total is read from the zone's own result object and is not summed from the printed
        ' rows.
        sheet.Range(Cella).Number = ZNR_SERRA.outINV_ZNR_Serra.Htue

        'FIJ
        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "-"

        ' Passo alla prima colonna disponibile
        nCol += 1

        ' Conteggio Righe elementi disperdenti
        nRiga += 1

        ' Inserts a spacer row in the "Normale" style to separate this table from what follows.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        'Coloro la riga appena inserita
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        nRiga += 1

    End Sub

    ''' <summary>
    ''' For the given zone, prints one row per heated zone that has ventilation flows involving it,
    ''' then a TOTALE row and a spacer. The row and cursor rules are the same as in the dispersion
    ''' table above. The description goes in column 1, Qve in column 3 and Hviu in column 4.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_VentilazioneDaZonaClimatizzata(nColonneTabella As Integer, ByRef ZNR_SERRA As clZonaConfinante)
        On Error Resume Next

        Dim HasVentilazione As Boolean


        'Ciclo in tutte le zone riscaldate
        For Each scanZonaRiscaldata As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

            '1) Verifica che esistano una portata di ventilazione che passa attraverso lo ZNR

            HasVentilazione = False
            ' boolRISC decides whether the heating or the cooling ventilation service is tested.
            ' The results printed below follow the same choice.
            If boolRISC Then

                ' A heated zone qualifies if it has indirect flows toward this zone or direct
                ' flows through it. Either one is enough.
                If scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, ZNR_SERRA.Id) _
                     OrElse scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, ZNR_SERRA.Id) Then
                    HasVentilazione = True
                End If

            Else

                If scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, ZNR_SERRA.Id) _
                     OrElse scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, ZNR_SERRA.Id) Then
                    HasVentilazione = True
                End If

            End If

            If (HasVentilazione) Then

                letteraFINE = Chr(64 + nColonneTabella)

                ' Inizio Lettura in colonna A - inserisci una riga in testa 
                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

                'Coloro la riga appena inserita
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                'Descrizione zona riscaldata
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = scanZonaRiscaldata.Descrizione

                'Qve
                nCol += 2

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' The per-zone result is looked up by zone Id separately for each cell. If the
                    ' lookup finds nothing, the property access fails, On Error Resume Next
                    ' swallows the error and the cell stays empty.
                    sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SERRA.Id).Qve_Risc_2013)
                Else
                    sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SERRA.Id).Qve_Raff_2013)
                End If

                'Hviu
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SERRA.Id).Hviu_Risc_2013)
                Else
                    sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SERRA.Id).Hviu_Raff_2013)
                End If


                ' Passo alla prima colonna disponibile

                nCol += 1

                ' Conteggio Righe elementi disperdenti
                nRiga += 1

            End If
        Next

        ' As in the dispersion table, letteraFINE keeps its earlier value if no heated zone
        ' qualified.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        'Coloro la riga appena inserita
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        'Inserisco il totale
        nCol = 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "TOTALE"

        ' Column 1 plus 3 gives column 4, which lines Hviu up with the Hviu column of the rows.
        nCol += 3

        'Hviu
        Cella = XLS_AggiornaCella(nCol, nRiga)
        If boolRISC Then
            ' The total comes from the zone's aggregate Hviu for the chosen service and is not
            ' summed from the printed rows.
            sheet.Range(Cella).Number = ZNR_SERRA.outINV_ZNR_Serra.Hviu_Risc_2013
        Else
            sheet.Range(Cella).Number = ZNR_SERRA.outINV_ZNR_Serra.Hviu_Raff_2013
        End If

        ' Passo alla prima colonna disponibile
        nCol += 1

        ' Conteggio Righe elementi disperdenti
        nRiga += 1

        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        'Coloro la riga appena inserita
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        ' Leaves nRiga just past the spacer row.
        nRiga += 1


    End Sub

    ''' <summary>
    ''' Fills the table anchored at the text marker "[LogTInterna]" with one row per zone. Each row
    ''' holds the description and twelve monthly temperatures for the heating or cooling season.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_TemperaturaInterna(ByVal boolZNR As Boolean) ' ZNR o Serre Solari
        On Error Resume Next

        ' The marker cell fixes the table position. If the marker is absent, nothing is written.
        Dim LogTZNR_Interna As IRange = sheet.FindFirst("[LogTInterna]", ExcelFindType.Text) 'boolRISC - boolRAFF - boolZNR_boolSerra

        If Not LogTZNR_Interna Is Nothing Then

            nCol_LOG = LogTZNR_Interna.Column
            nRiga_LOG = LogTZNR_Interna.Row
            Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
            sheet.Range(Cella).Text = ""

            ' SE ZERO SCRIVO ASSENTI ED ESCO
            NRighe = 0

            ' Every zone in the list gets a row, whatever its data.
            NRighe = involucroCalcolato.ZoneNON_e_SerreSolari_INV.Count


            'Questo ciclo lo faccio SEMPRE e cmq anche per le zone "inesistenti"
            If NRighe > 1 Then

                ' The marker row itself is reused as one row, so only NRighe - 1 rows are
                ' inserted. The block starting at the marker row then spans exactly NRighe rows.
                sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)

            End If

            ' Se non ci sono zone riscaldate
            If NRighe = 0 Then
                ' Builds the address directly from the marker position. For example, column 2 and
                ' row 15 give "B15". Like letteraFINE, this works only for columns 1 to 26.
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
                sheet.Range(Cella).Text = "Assenti"
                Exit Sub
            End If

            nRiga = nRiga_LOG
            ' Fourteen columns cover the description and its skipped neighbour plus the twelve
            ' months. With the marker in column A, the months fill C to N.
            nColonneTabella = 14

            letteraFINE = Chr(64 + nColonneTabella)


            'Ricerco le zone ZNR
            For Each ZNR_SERRA As clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV

                ' Inizio Lettura in colonna A - inserisci una riga in testa 
                nCol = nCol_LOG
                ' No row is inserted here, because room was already made above. Only the style is
                ' applied.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                'Descrizione
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = ZNR_SERRA.Descrizione

                ' Incremento colonna prossima lettura
                nCol += 2

                'TetaU
                For MeseIesimo As Int16 = 0 To 11

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' Months for which MeseOK is False show "-" instead of a temperature.
                    ' MeseIesimo runs 0 to 11 and indexes both MeseOK and the monthly arrays.
                    If MeseOK(MeseIesimo) Then
                        If boolRISC Then
                            sheet.Range(Cella).Value = (ZNR_SERRA.outINV_ZNR_Serra.TetaU_Risc(MeseIesimo))
                        Else
                            sheet.Range(Cella).Value = (ZNR_SERRA.outINV_ZNR_Serra.TetaU_Raff(MeseIesimo))
                        End If
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If

                    ' Passo alla prima colonna disponibile
                    nCol += 1

                Next

                ' Conteggio Righe elementi disperdenti
                nRiga += 1

            Next


        End If


    End Sub

    ''' <summary>
    ''' Fills the table anchored at "[LogFattoreCorrezioneScambioTermicoTra]" with one row per pair
    ''' of a zone and a related heated zone. Rows are grouped by zone, in list order. The routine
    ''' makes two passes: the first counts the rows, the second writes them.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_FattoreCorrezioneScambioTermicoTra(ByVal boolZNR As Boolean) ' ZNR 
        On Error Resume Next

        Dim HasVentilazione As Boolean

        ' If the marker is absent, nothing is written.
        Dim LogFattoreCorrezione As IRange = sheet.FindFirst("[LogFattoreCorrezioneScambioTermicoTra]", ExcelFindType.Text) 'boolRISC - boolRAFF

        If Not LogFattoreCorrezione Is Nothing Then

            nCol_LOG = LogFattoreCorrezione.Column
            nRiga_LOG = LogFattoreCorrezione.Row
            Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
            sheet.Range(Cella).Text = ""

            ' SE ZERO SCRIVO ASSENTI ED ESCO
            NRighe = 0

            ' This counting pass must use exactly the same test as the writing pass below.
            ' Otherwise, the number of inserted rows will not match the number of rows written.
            For Each scan_ric_interna As clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV

                For Each scanZonaRiscaldata As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                    '1) Verifica che esistano una portata di ventilazione che passa attraverso lo ZNR
                    If boolRISC Then
                        ' A pair counts if the heated zone has indirect or direct ventilation
                        ' flows for the chosen service, or dispersions toward the zone. Flows are
                        ' matched by zone Id, while dispersions are matched by zone Descrizione.
                        If scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, scan_ric_interna.Id) _
                            OrElse scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, scan_ric_interna.Id) _
                            OrElse scanZonaRiscaldata.HoDispersioniVersoQuestaZNR_SerraSolare(scan_ric_interna.Descrizione) Then
                            NRighe += 1
                        End If
                    Else
                        If scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, scan_ric_interna.Id) _
                            OrElse scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, scan_ric_interna.Id) _
                            OrElse scanZonaRiscaldata.HoDispersioniVersoQuestaZNR_SerraSolare(scan_ric_interna.Descrizione) Then
                            NRighe += 1
                        End If
                    End If
                Next
            Next

            'Questo ciclo lo faccio SEMPRE e cmq anche per le zone "inesistenti"
            If NRighe > 1 Then

                ' As in the temperature table, the marker row counts as the first of the NRighe
                ' rows.
                sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)

            End If

            ' Se non ci sono zone riscaldate
            If NRighe = 0 Then
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
                sheet.Range(Cella).Text = "Assenti"
                Exit Sub
            End If

            nRiga = nRiga_LOG
            nColonneTabella = 10

            letteraFINE = Chr(64 + nColonneTabella)

            'Ricerco le zone riscaldate e in questo caso quelle con Ventilazione
            For Each ZNR_SerraSolare As clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV
                ' The second pass repeats the counting test for each pair and writes a row only
                ' where that test passes.
                For Each scanZonaRiscaldata As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                    HasVentilazione = False

                    If boolRISC Then
                        If scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, ZNR_SerraSolare.Id) _
                            OrElse scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, ZNR_SerraSolare.Id) _
                            OrElse scanZonaRiscaldata.HoDispersioniVersoQuestaZNR_SerraSolare(ZNR_SerraSolare.Descrizione) Then
                            ' Despite its name, the flag is also set when there are only
                            ' dispersions and no ventilation.
                            HasVentilazione = True
                        End If
                    Else
                        If scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, ZNR_SerraSolare.Id) _
                            OrElse scanZonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento, ZNR_SerraSolare.Id) _
                            OrElse scanZonaRiscaldata.HoDispersioniVersoQuestaZNR_SerraSolare(ZNR_SerraSolare.Descrizione) Then
                            HasVentilazione = True
                        End If
                    End If


                    If (HasVentilazione) Then


                        ' Inizio Lettura in colonna A - inserisci una riga in testa 
                        nCol = nCol_LOG
                        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        'Descrizione zona riscaldata
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = scanZonaRiscaldata.Descrizione


                        ' Incremento colonna prossima lettura
                        nCol += 2

                        'NOME ZONA NON CLIMATIZZATA OPPURE ZONA INTERNA
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        ' The zone name sits two columns after the heated zone's description.
                        sheet.Range(Cella).Text = ZNR_SerraSolare.Descrizione


                        'Htiu
                        nCol += 4

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        ' Htiu is printed for both heating and cooling. The next three values
                        ' switch on boolRISC.
                        sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SerraSolare.Id).Htiu)


                        'Hviu
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)

                        If boolRISC Then
                            sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SerraSolare.Id).Hviu_Risc_2013)
                        Else
                            sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SerraSolare.Id).Hviu_Raff_2013)
                        End If


                        'HT
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        If boolRISC Then
                            sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SerraSolare.Id).Hiu_Risc_2013)
                        Else
                            sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SerraSolare.Id).Hiu_Raff_2013)
                        End If


                        'Presenza di dispersioni attraverso Zone non climatizzate
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        If boolRISC Then
                            ' Each value comes from a fresh lookup by zone Id, so a missing result
                            ' leaves that cell empty under On Error Resume Next. This table adds
                            ' no TOTALE or spacer row, and nRiga ends just past the last written
                            ' row.
                            sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SerraSolare.Id).bprimo_trl_Risc_2013)
                        Else
                            sheet.Range(Cella).Value = (scanZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SerraSolare.Id).bprimo_trl_Raff_2013)
                        End If

                        ' Passo alla prima colonna disponibile
                        nCol += 1

                        ' Conteggio Righe elementi disperdenti
                        nRiga += 1

                    End If

                Next
            Next

        End If

    End Sub

#End Region

#End Region

End Class
