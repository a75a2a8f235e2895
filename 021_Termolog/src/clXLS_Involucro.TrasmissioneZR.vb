' Writes envelope heat-transmission results into an Excel sheet through Syncfusion XlsIO, as three
' kinds of table: a summary per property unit listing the rooms of each heated zone, a per-room
' detail of qualifying dispersions, and the elements of heated zones that face a given unheated
' zone or sunspace. Each table writer finds a marker text in the sheet, clears it, and records a
' template block of nColonneRange × nRigheRange cells starting there as the source range. Every
' block after the first is preceded by a call to XLS_CopiaRange. All writers share the class
' fields nCol, nRiga, Cella and letteraFINE: a row is inserted at nRiga and nRiga is advanced
' after it, so the next row lands directly below. boolRISC chooses heating (Hd_Risc(0)) or cooling
' (Hd_Raff) power in every table.
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi


Partial Public Class clXLS_Involucro
    Inherits clXLS_Base


#Region "INIT"


#End Region

#Region "Sezione A"


    ''' <summary>
    ''' Builds the per-unit summary at the "[LogTrasmissioneUI]" marker. On Error Resume Next makes
    ''' any failing statement, including a missing marker, skip to the next statement instead of
    ''' stopping the export.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZR_UI()
        On Error Resume Next

        ' Template block is 7 columns by 3 rows; the column count also fixes letteraFINE ("G") and
        ' the row count is the offset from the header to the first data row.
        nColonneRange = 7
        nRigheRange = 3

        With sheet
            Dim cellTROVATA As IRange = .FindFirst("[LogTrasmissioneUI]", ExcelFindType.Text)

            nCol_LOG = cellTROVATA.Column
            nRiga_LOG = cellTROVATA.Row

            Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)

            .Range(Cella).Text = ""

            ' Chr(64 + n) turns a column number into its letter (1 → "A"), which holds for columns
            ' 1 to 26. With the marker at column 2, row 10, the source range runs from "B10" to
            ' Chr(64+2+6) & 12 = "H12".
            primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
            ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

            ' Counts units actually printed, so only the first printed unit uses the template in
            ' place.
            Dim i As Integer = 0

            For Each UI In Edificio.UnitàImmobiliari

                Dim boolOKStampa As Boolean
                boolOKStampa = False

                ' Tutto prints every unit; Una_Unita_Immobiliare prints only the unit whose GUID
                ' equals involucroCalcolato.GUID; any other value leaves the flag False and the
                ' unit is skipped.
                Select Case involucroCalcolato.QuantoCalcolo
                    Case ClGlobal.E_QUANTO_CALCOLO.Tutto
                        boolOKStampa = True
                    Case ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                        boolOKStampa = (UI.GUID = involucroCalcolato.GUID)


                End Select

                If boolOKStampa Then

                    'Copio le "RIGHE"

                    Dim HdRiscUI As Double = 0.0
                    ' Running sums over the unit's room rows, written to the TOTALE row after the
                    ' zone loop.
                    Dim HtiuUI As Double = 0.0
                    Dim HtiaUI As Double = 0.0
                    Dim HgUI As Double = 0.0

                    Dim str_UI As String

                    str_UI = UI.Nome

                    ' Every printed unit after the first calls XLS_CopiaRange before anything is
                    ' written, using the source range recorded above.
                    If i > 0 Then
                        XLS_CopiaRange()
                    End If

                    ' Each unit's name is written at the marker cell itself, and its data rows
                    ' start nRigheRange rows below it.
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    .Range(Cella).Text = str_UI

                    nRiga += nRigheRange


                    letteraFINE = Chr(64 + nColonneRange)

                    ' Only heated zones whose GUID_UI matches the current unit contribute rows to
                    ' this unit's table.
                    For Each zR In involucroCalcolato.ZoneRiscaldate_INV


                        If zR.GUID_UI = UI.GUID Then


                            ' Reset for each zone and incremented after each room row, so the zone
                            ' description appears only on the zone's first room row and later rows
                            ' leave column A blank.
                            Dim NumeroZone As Integer = 0

                            For Each loc As Archivi.Edificio.clLocale_11300 In zR.collLocali


                                ' Row layout: A zone, C room, D power, E Htiu, F Htia, G Hg; the
                                ' += steps below move 1 → 3 → 4 → 5 → 6 → 7.
                                nCol = 1

                                '    INSERIMENTO RIGA

                                .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

                                ' Styles the whole inserted row from column A to letteraFINE, not
                                ' just the cells written.
                                .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                If NumeroZone = 0 Then
                                    .Range(Cella).Text = zR.Descrizione

                                Else

                                    .Range(Cella).Text = ""

                                End If

                                nCol += 2

                                '"Locale"
                                Cella = XLS_AggiornaCella(nCol, nRiga)

                                .Range(Cella).Text = loc.Descrizione
                                nCol += 1

                                'Potenza Locale

                                Cella = XLS_AggiornaCella(nCol, nRiga)


                                ' Heating writes the first element of Hd_Risc, cooling writes
                                ' Hd_Raff; either value goes into the same HdRiscUI sum, so the
                                ' total matches the column shown.
                                If boolRISC = True Then
                                    .Range(Cella).Number = loc.outINV.Hd_Risc(0)

                                    HdRiscUI += loc.outINV.Hd_Risc(0)
                                Else

                                    .Range(Cella).Number = loc.outINV.Hd_Raff

                                    HdRiscUI += loc.outINV.Hd_Raff

                                End If


                                nCol += 1

                                'Coeff.Trasm.


                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Number = loc.outINV.Htiu

                                HtiuUI += loc.outINV.Htiu

                                nCol += 1

                                'Coeff.Disp.Att.disp.


                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Number = loc.outINV.Htia

                                HtiaUI += loc.outINV.Htia
                                nCol += 1

                                'Coeff.Globale


                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Number = loc.outINV.Hg

                                HgUI += loc.outINV.Hg
                                nCol += 1


                                nRiga += 1

                                NumeroZone += 1

                            Next loc

                        End If

                    Next zR

                    ' INSERIMENTO TOTALE PER OGNI UI

                    .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

                    ' The total row uses a bold style and puts "TOTALE" in column B, with the four
                    ' sums in D–G, aligned with the room columns.
                    .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

                    nCol = 2

                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    .Range(Cella).Text = "TOTALE"
                    nCol += 2

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Number = HdRiscUI
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Number = HtiuUI
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Number = HtiaUI
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Number = HgUI
                    nCol += 1
                    nRiga += 1

                    ' A blank row in the "Normale" style separates each unit's table from whatever
                    ' follows.
                    .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

                    .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
                    nRiga += 1

                    i += 1
                End If

            Next UI
        End With
    End Sub

#End Region

#Region "DISPERSIONI DETTAGLIO"

#Region "SUB"

    ''' <summary>
    ''' Writes one row per dispersion of the room that faces outside, the ground, an unheated zone,
    ''' a sunspace or a heated neighbouring building, then a TOTALE row and a blank row, starting at
    ''' the current nRiga. letteraFINE is set only inside the row branch. The caller calls this only
    ''' when at least one dispersion passes the same test, so it is set before the total row uses
    ''' it.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZR_DispersioniDettaglio_RigheTabella(nColonneTabella As Integer, ByRef locale As Archivi.Edificio.clLocale_11300)

        On Error Resume Next

        With sheet


            For Each disp As Archivi.Edificio.clDispersione_11300 In locale.collDispersioni

                Dim boolOK As Boolean = False

                ' Verso is compared in lower case against the lower-cased enum strings, so
                ' differences in letter case still match.
                Select Case disp.Verso.ToLower

                    Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower

                        boolOK = True

                    Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower

                        boolOK = True

                End Select

                ' Checked after the Select, so a dispersion passes if either test is true.
                If disp.Verso_ZNR Or disp.Verso_SerraSolare Or disp.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then

                    boolOK = True

                End If


                If boolOK Then

                    ' With 13 columns this gives "M", the last styled column.
                    letteraFINE = Chr(64 + nColonneTabella)

                    ' INSERIMENTO RIGHE

                    nCol = 1
                    '    INSERIMENTO RIGA

                    .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

                    .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")


                    'Codice"
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Text = disp.Codice
                    nCol += 1

                    'Elemento Delimitante
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Text = disp.Elemento_Disperdente
                    nCol += 1
                    'Tipo Struttura

                    Cella = XLS_AggiornaCella(nCol, nRiga)


                    ' Looks up the structure by its type and ID in the project properties and
                    ' turns it into its typology text for column C.
                    Dim strt As clProprietaProgetto.STRUTTURA_STRUTTURE = involucroCalcolato.progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura)
                    Dim stringa_Struttura As String = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(strt)
                    strt = Nothing

                    .Range(Cella).Text = stringa_Struttura
                    nCol += 1

                    'Area Netta

                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    .Range(Cella).Number = disp.AreaNetta

                    nCol += 2

                    'U"
                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    .Range(Cella).Number = disp.U
                    nCol += 1


                    'Verso"
                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    .Range(Cella).Text = disp.Verso
                    nCol += 3

                    'PotenzaDisperdinfa"
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' Same heating/cooling choice as in the unit summary.
                    If boolRISC = True Then
                        .Range(Cella).Number = disp.OutINV.Hd_Risc(0)
                    Else
                        .Range(Cella).Number = disp.OutINV.Hd_Raff
                    End If
                    nCol += 1

                    'Htiu
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Number = disp.OutINV.Htiu
                    nCol += 1

                    'Htia
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Number = disp.OutINV.Htia
                    nCol += 1

                    'Hg
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    .Range(Cella).Number = disp.OutINV.Hg
                    nCol += 1

                    nRiga += 1

                End If


            Next

            ''' INSERIMENTO TOTALE PER OGNI LOCALE

            .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

            .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

            ' "TOTALE" sits in column B and the values start at column J (2 + 8), aligned with the
            ' power column of the rows.
            nCol = 2

            Cella = XLS_AggiornaCella(nCol, nRiga)

            .Range(Cella).Text = "TOTALE"

            nCol += 8

            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The totals come from the room's own outINV results rather than from a sum of the
            ' rows written above.
            If boolRISC = True Then

                .Range(Cella).Number = locale.outINV.Hd_Risc(0)
            Else
                .Range(Cella).Number = locale.outINV.Hd_Raff
            End If
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            .Range(Cella).Number = locale.outINV.Htiu
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            .Range(Cella).Number = locale.outINV.Htia
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            .Range(Cella).Number = locale.outINV.Hg
            nCol += 1

            nRiga += 1

            .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

            .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
            nRiga += 1
        End With


    End Sub

#End Region

    ''' <summary>
    ''' Builds the per-room dispersion detail at the "[LogTrasmissioneDispersioniDettaglio]" marker
    ''' for every room of every heated zone, with no filter by unit. A room is printed only if at
    ''' least one of its dispersions passes the same direction test used by the row writer.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZR_DispersioniDettaglio()
        On Error Resume Next

        ' Template block is 13 columns by 3 rows; the 13 columns are also passed to the row writer
        ' as the table width.
        nColonneRange = 13
        nRigheRange = 3

        With sheet
            ' RECUPERO PUNTO DOVE EFFETTUARE COPIA/INCOLLA DATI ESTRATTI
            Dim cellTROVATA As IRange = .FindFirst("[LogTrasmissioneDispersioniDettaglio]", ExcelFindType.Text)

            nCol_LOG = cellTROVATA.Column
            nRiga_LOG = cellTROVATA.Row

            Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)

            .Range(Cella).Text = ""

            primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
            ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + (nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

            Dim nLoc As Integer = 0
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                For Each locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali

                    'Stampo il locale solo se Trasmissione Perimetrale verso Esterno,Terreno, NEU, ZNR,ZC e SERRA
                    Dim consideroAperiodica As Boolean = False
                    ' Stops at the first qualifying dispersion. Exit For inside the Select Case
                    ' leaves this For Each, since Select Case is not a loop.
                    For Each Disperdente As Archivi.Edificio.clDispersione_11300 In locale.collDispersioni
                        Select Case Disperdente.Verso.ToLower

                            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower

                                consideroAperiodica = True
                                Exit For

                            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower

                                consideroAperiodica = True
                                Exit For

                        End Select

                        If Disperdente.Verso_ZNR Or Disperdente.Verso_SerraSolare Or Disperdente.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then

                            consideroAperiodica = True
                            Exit For

                        End If

                    Next

                    If consideroAperiodica Then


                        ' The header key joins unit, zone and room names with " - ", for example
                        ' "U1 - Z1 - L1".
                        Dim UI_Nome As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome
                        Dim Zona_Nome As String = ZR.Descrizione
                        Dim loc_Nome As String = locale.Descrizione

                        Dim str_chiave As String = (UI_Nome & " - " & Zona_Nome & " - " & loc_Nome)

                        ' As in the unit summary, every printed room after the first calls
                        ' XLS_CopiaRange first.
                        If nLoc > 0 Then

                            XLS_CopiaRange()

                        End If

                        nCol = nCol_LOG
                        nRiga = nRiga_LOG

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        .Range(Cella).Text = str_chiave


                        ' Data rows start nRigheRange rows below the header; the row writer then
                        ' advances nRiga past its rows, its total and the blank row.
                        nRiga += nRigheRange

                        XLS_Trasmissione_ZR_DispersioniDettaglio_RigheTabella(nColonneRange, locale)

                        nLoc += 1

                    End If


                Next 'ZR.collLocali
            Next 'involucroCalcolato.ZoneRiscaldate_INV

        End With

    End Sub

#End Region

    ''' <summary>
    ''' For one unheated zone or sunspace, lists every dispersion of every heated zone whose Verso
    ''' text equals that zone's description, ignoring case. It then writes a TOTALE row with the
    ''' zone's own Htiu and a blank row, starting at the current nRiga. Heated zones whose per-zone
    ''' result for this Id has Htiu not above zero are skipped entirely.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_TrasmissioneDaZonaClimatizzata(nColonneTabella As Integer, ByRef ZNR_SERRA As Archivi.Edificio.clZonaConfinante)
        On Error Resume Next

        With sheet


            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                If ZR.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_SERRA.Id).Htiu > 0 Then

                    ''' Ricerca la Dispersione Winter verso la ZNR_SERRA

                    For Each locC As Archivi.Edificio.clLocale_11300 In ZR.collLocali

                        For Each disp As Archivi.Edificio.clDispersione_11300 In locC.collDispersioni

                            If disp.Verso.ToLower = ZNR_SERRA.Descrizione.ToString.ToLower Then

                                ' letteraFINE is assigned only when a matching dispersion is
                                ' found; the total and blank rows below use whatever value it
                                ' holds at that point.
                                letteraFINE = Chr(64 + nColonneTabella)

                                ' INSERIMENTO RIGHE

                                nCol = 1
                                '    INSERIMENTO RIGA

                                .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

                                ' Row layout: A code, B element, C structure type, E heated-zone
                                ' description, H net area, I U, K Htiu; D, F, G and J stay empty.
                                .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")


                                'Codice"
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Text = disp.Codice
                                nCol += 1

                                'Elemento Delimitante
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Text = disp.Elemento_Disperdente
                                nCol += 1
                                'Tipo Struttura

                                Cella = XLS_AggiornaCella(nCol, nRiga)


                                Dim strt As clProprietaProgetto.STRUTTURA_STRUTTURE = involucroCalcolato.progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura)
                                Dim stringa_Struttura As String = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(strt)
                                strt = Nothing

                                .Range(Cella).Text = stringa_Struttura
                                nCol += 2

                                'Descrizione zona riscaldata
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Text = ZR.Descrizione
                                nCol += 3

                                'Area Netta
                                Cella = XLS_AggiornaCella(nCol, nRiga)

                                .Range(Cella).Number = disp.AreaNetta
                                nCol += 1

                                'U"
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Number = disp.U
                                nCol += 2

                                'Htiu
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                .Range(Cella).Number = disp.OutINV.Htiu
                                nCol += 1

                                nRiga += 1

                            End If
                        Next 'Each Dispersion
                    Next 'locC  
                End If
            Next 'Each zone

            ''' INSERIMENTO TOTALE PER LA ZNR

            .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

            .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

            ' "TOTALE" goes in column B and the Htiu total in column K (2 + 9), under the Htiu
            ' column of the rows.
            nCol = 2

            Cella = XLS_AggiornaCella(nCol, nRiga)

            .Range(Cella).Text = "TOTALE"

            nCol += 9

            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The total is read from the zone's own outINV_ZNR_Serra result rather than summed
            ' from the rows written.
            .Range(Cella).Number = ZNR_SERRA.outINV_ZNR_Serra.Htiu

            nCol += 1

            nRiga += 1

            .InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)

            .Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
            nRiga += 1

        End With

    End Sub

End Class
