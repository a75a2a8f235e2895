' Writes the log tables for unconditioned zones or solar greenhouses into a workbook sheet, for
' the heating or cooling period chosen by boolRISC. XLS_Trasmissione_ZNR_SERRE selects the sheet,
' writes the title and calls the section writers in a fixed sequence. Each section finds its own
' bracketed marker text with FindFirst, blanks it, and fills a table from
' involucroCalcolato.ZoneNON_e_SerreSolari_INV. Flat sections insert one row per zone at the
' marker. Per-zone sections reuse a template block anchored at the marker: they call
' XLS_CopiaRange for every included zone after the first, then a row writer that fills the rows
' below the block header. All methods share class-level cursors (sheet, Cella, nCol, nRiga,
' nCol_LOG, nRiga_LOG, letteraFINE, nColonneRange, nRigheRange and the source-range corners), so
' each section sets them before use and the next call overwrites them.
Imports System.Web.UI.WebControls
Imports DevComponents.DotNetBar.Rendering
Imports RensaTra
Imports Syncfusion.ApplicationBlocks.Charting
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Servizi.clProprieta_ModelloEnergetico

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base
#Region "ZNR"
    Private Sub XLS_Trasmissione_ZNR_SERRE_FattoreCorrezioneScambioTermicoDella(boolZNR As Boolean)

        ' With On Error Resume Next, a failing statement, such as reading a property of a Nothing
        ' range or looking up a missing style, is skipped and the next one runs instead of leaving
        ' the method.
        On Error Resume Next

        Dim rangeNomeRiferimento As IRange = sheet.FindFirst("[LogFattoreCorrezioneScambioTermicoDella]", ExcelFindType.Text)

        ' If the marker is absent, reading Column raises, the error is skipped, and nCol_LOG and
        ' nRiga_LOG keep whatever the previous section left in them.
        nCol_LOG = rangeNomeRiferimento.Column
        nRiga_LOG = rangeNomeRiferimento.Row

        ' Only this check keeps the marker cell from being cleared and the table from being
        ' written when the marker text is not on the sheet.
        If IsNothing(rangeNomeRiferimento) = False Then

            Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)

            sheet.Range(Cella).Text = ""

            NRighe = 0
            NRighe = involucroCalcolato.ZoneNON_e_SerreSolari_INV.Count
            If NRighe > 1 Then
                ' The marker row plus NRighe - 1 inserted rows give one row per zone. With 3
                ' zones, 2 rows are inserted, so the table fills the marker row and the two rows
                ' after it, and later content moves down.
                sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatDefault)
            End If
            ' With no zones nothing is inserted, and the single marker row reads "Assenti" instead
            ' of holding a table.
            If NRighe = 0 Then
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
                sheet.Range(Cella).Text = "Assenti"
                Exit Sub
            End If

            nRiga = nRiga_LOG
            nColonneTabella = 9

            ' Chr(64 + n) turns a column number into its letter: 1 gives A and 9 gives I. It
            ' yields one letter only, so it covers columns 1 to 26.
            letteraFINE = Chr(64 + nColonneTabella)

            For Each zonaNONRiscaldataNONSerra In involucroCalcolato.ZoneNON_e_SerreSolari_INV
                nCol = nCol_LOG
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = zonaNONRiscaldataNONSerra.Descrizione


                ' One column is left empty after the description, so the numeric values start two
                ' columns to the right of the marker.
                nCol += 2

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Htiu

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Htue

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' boolRISC selects the heating (Risc) or cooling (Raff) output, and the same
                ' switch applies to every remaining value in the row.
                If boolRISC Then
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hviu_Risc_2013
                Else
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hviu_Raff_2013
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hvue_Risc_2013
                Else
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hvue_Raff_2013
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hiu_Risc_2013
                Else
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hiu_Raff_2013
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hue_Risc_2013
                Else
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hue_Raff_2013
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Btr_x_Risc_2013
                Else
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Btr_x_Raff_2013
                End If

                nCol += 1

                nRiga += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same flat layout with five columns: description, an empty column, net volume, air changes,
    ''' and Hvue for the chosen period.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_ScambioTermicoVentilazioneEsterno(boolZNR As Boolean)


        On Error Resume Next

        Dim rangeNomeRiferimento As IRange = sheet.FindFirst("[LogScambioTermicoVentilazioneEsterno]", ExcelFindType.Text)

        nCol_LOG = rangeNomeRiferimento.Column
        nRiga_LOG = rangeNomeRiferimento.Row

        ' Cella is computed before the Nothing check, but the marker is cleared only when
        ' FindFirst found it.
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)

        If IsNothing(rangeNomeRiferimento) = False Then sheet.Range(Cella).Text = ""

        If IsNothing(rangeNomeRiferimento) = False Then

            NRighe = 0
            NRighe = involucroCalcolato.ZoneNON_e_SerreSolari_INV.Count
            If NRighe > 1 Then
                sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatDefault)
            End If
            If NRighe = 0 Then
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
                sheet.Range(Cella).Text = "Assenti"
                Exit Sub
            End If

            nRiga = nRiga_LOG
            nColonneTabella = 5

            letteraFINE = Chr(64 + nColonneTabella)

            For Each zonaNONRiscaldataNONSerra In involucroCalcolato.ZoneNON_e_SerreSolari_INV
                nCol = nCol_LOG
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = zonaNONRiscaldataNONSerra.Descrizione


                nCol += 2

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.VolumeNetto


                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.RicambiAria

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hvue_Risc_2013
                Else
                    sheet.Range(Cella).Value = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Hvue_Raff_2013
                End If

                nCol += 1


                nRiga += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes one template block per zone that receives ventilation from a heated zone, for the
    ''' service matching the period. The block is nColonneRange = 4 columns by nRigheRange = 3 rows
    ''' anchored at the marker, so a marker at A10 gives the source range A10:D12.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_VentilazioneDaZonaClimatizzata(boolZNR As Boolean)


        On Error Resume Next

        Dim bFind As Boolean
        nColonneRange = 4
        nRigheRange = 3

        Dim rangeNomeRiferimento As IRange = sheet.FindFirst("[LogVentilazioneDaZonaClimatizzata]", ExcelFindType.Text)

        nCol_LOG = rangeNomeRiferimento.Column
        nRiga_LOG = rangeNomeRiferimento.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)

        sheet.Range(Cella).Text = ""

        ' The corners of the template block are set once, before any zone is processed, and are
        ' read by XLS_CopiaRange, which takes no arguments.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + nColonneRange - 1) & (nRiga_LOG + nRigheRange - 1).ToString

        Dim i As Integer = 0

        For Each zonaNONRiscaldataNONSerra In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            bFind = False
            ' Scans the heated zones until one has an indirect flow toward this zone, or a direct
            ' flow through it. Exit For stops at the first match, so bFind holds the result for
            ' this zone.
            For Each zonaRiscaldata In involucroCalcolato.ZoneRiscaldate_INV
                If boolRISC Then
                    bFind = zonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, zonaNONRiscaldataNONSerra.Id) _
                    OrElse zonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, zonaNONRiscaldataNONSerra.Id)
                Else
                    bFind = zonaRiscaldata.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, zonaNONRiscaldataNONSerra.Id) _
                    OrElse zonaRiscaldata.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, zonaNONRiscaldataNONSerra.Id)
                End If
                If bFind = True Then Exit For
            Next
            If bFind = True Then
                Dim descrizioneLOG As String = zonaNONRiscaldataNONSerra.Descrizione


                ' The first included zone fills the template as it stands, and only later zones
                ' call XLS_CopiaRange. i counts included zones, not all zones.
                If i > 0 Then
                    Me.XLS_CopiaRange()
                End If

                ' The cursors are reset to the marker for every zone, so each block's description
                ' goes to the marker cell and its table starts nRigheRange rows below it.
                nCol = nCol_LOG
                nRiga = nRiga_LOG

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = descrizioneLOG
                nRiga += nRigheRange
                ' Calls the overload that takes the column count and the zone; nRiga now points
                ' just below the block's three rows.
                XLS_Trasmissione_ZNR_SERRE_VentilazioneDaZonaClimatizzata(nColonneRange, zonaNONRiscaldataNONSerra)

                i += 1
            End If
        Next

    End Sub
    ''' <summary>
    ''' Same block scheme with an 11 by 3 template. A zone is included only when its Htiu is
    ''' positive, so a zone with Htiu = 0 gets no block and does not advance i.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_TrasmissioneDaZonaClimatizzata(boolZNR As Boolean)


        On Error Resume Next

        Dim bFind As Boolean
        nColonneRange = 11
        nRigheRange = 3

        Dim rangeNomeRiferimento As IRange = sheet.FindFirst("[LogTrasmissioneDaZonaClimatizzata]", ExcelFindType.Text)

        nCol_LOG = rangeNomeRiferimento.Column
        nRiga_LOG = rangeNomeRiferimento.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)

        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + nColonneRange - 1) & (nRiga_LOG + nRigheRange - 1).ToString

        Dim i As Integer = 0

        For Each zonaNONRiscaldataNONSerra In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            bFind = zonaNONRiscaldataNONSerra.outINV_ZNR_Serra.Htiu > 0
            If bFind = True Then
                Dim descrizioneLOG As String = zonaNONRiscaldataNONSerra.Descrizione


                If i > 0 Then
                    Me.XLS_CopiaRange()
                End If

                nCol = nCol_LOG
                nRiga = nRiga_LOG

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = descrizioneLOG
                nRiga += nRigheRange
                XLS_Trasmissione_ZNR_SERRE_TrasmissioneDaZonaClimatizzata(nColonneRange, zonaNONRiscaldataNONSerra)

                i += 1
            End If
        Next

    End Sub
    ''' <summary>
    ''' Same scheme with a 12 by 3 template. In ZNR mode a zone qualifies when it is a ZNR that
    ''' considers solar gains, and otherwise when it is a solar greenhouse. It must also have at
    ''' least one dispersion whose Verso, compared case-insensitively, is external or toward an
    ''' unconditioned zone or greenhouse.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE_DispersioniDettaglio(boolZNR As Boolean)


        On Error Resume Next


        Dim bFind As Boolean
        nColonneRange = 12
        nRigheRange = 3

        Dim rangeNomeRiferimento As IRange = sheet.FindFirst("[LogTrasmissioneDispersioniDettaglio]", ExcelFindType.Text)

        nCol_LOG = rangeNomeRiferimento.Column
        nRiga_LOG = rangeNomeRiferimento.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)

        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + nColonneRange - 1) & (nRiga_LOG + nRigheRange - 1).ToString

        Dim i As Integer = 0

        For Each zonaNONRiscaldataNONSerra In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            bFind = False
            If boolZNR Then
                If zonaNONRiscaldataNONSerra.EUnaZNR_CheConsideraApportiSolari Then bFind = True
            Else
                bFind = zonaNONRiscaldataNONSerra.EUnaSerraSolare
            End If

            If bFind = True Then
                bFind = False
                For Each dispersione In zonaNONRiscaldataNONSerra.collDispersioni
                    ' Exit For inside the Select Case leaves the For Each, because Select Case is
                    ' not a loop, so the first matching dispersion settles the zone.
                    Select Case dispersione.Verso.ToLower
                        Case VERSO_DaEnumAStringa(E_VERSO.Esterno).ToLower
                            bFind = True
                            Exit For
                        Case VERSO_DaEnumAStringa(E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower
                            bFind = True
                            Exit For

                    End Select
                Next
                If bFind = True Then


                    Dim descrizioneLOG As String = zonaNONRiscaldataNONSerra.Descrizione


                    If i > 0 Then
                        Me.XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = descrizioneLOG
                    nRiga += nRigheRange
                    XLS_Trasmissione_ZNR_SERRE_DispersioniDettaglio_RigheTabella(nColonneRange, zonaNONRiscaldataNONSerra)

                    i += 1

                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Produces one sheet. It advances the progress form and picks the sheet by a fixed index
    ''' offset by nSheets_RunTime: 15 for ZNR, 21 for greenhouses.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZNR_SERRE(boolZNR As Boolean)


        On Error Resume Next

        Dim nomeFoglio As String = "Dispersioni per trasmissione di zone confinanti"
        frm.Avanza(1)
        frm.Stato = nomeFoglio
        If boolZNR Then
            sheet = workbook.Worksheets(15 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets(21 + nSheets_RunTime)
        End If


        Me.XLS_Titolo_Generico(nomeFoglio)


        ' Each section looks up its own marker with FindFirst after the earlier sections have
        ' inserted rows, so it finds the marker where those insertions pushed it. Each section
        ' also re-sets the shared cursor fields for itself.
        XLS_Trasmissione_ZNR_SERRE_DispersioniDettaglio(boolZNR)
        XLS_Trasmissione_ZNR_SERRE_TrasmissioneDaZonaClimatizzata(boolZNR)
        XLS_Trasmissione_ZNR_SERRE_VentilazioneDaZonaClimatizzata(boolZNR)
        XLS_Trasmissione_ZNR_SERRE_ScambioTermicoVentilazioneEsterno(boolZNR)
        XLS_Trasmissione_ZNR_SERRE_FattoreCorrezioneScambioTermicoDella(boolZNR)
        XLS_Trasmissione_ZNR_SERRE_FattoreCorrezioneScambioTermicoTra(boolZNR)
        XLS_Trasmissione_ZNR_SERRE_TemperaturaInterna(boolZNR)

    End Sub
    ''' <summary>
    ''' Replaces the [LogTitolo] marker with the given text plus the period: estiva when boolRISC is
    ''' False, invernale when it is True. It moves nCol and nRiga rather than the _LOG cursors.
    ''' </summary>
    Private Sub XLS_Titolo_Generico(primaParte As String)


        On Error Resume Next

        Dim rangeNomeRiferimento As IRange = sheet.FindFirst("[LogTitolo]", ExcelFindType.Text)

        nCol = rangeNomeRiferimento.Column
        nRiga = rangeNomeRiferimento.Row

        If IsNothing(rangeNomeRiferimento) = False Then

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC = False Then
                sheet.Range(Cella).Text = primaParte & " (periodo di climatizzazione estiva)"

            Else
                sheet.Range(Cella).Text = primaParte & " (periodo di climatizzazione invernale)"

            End If

        End If

    End Sub
    ''' <summary>
    ''' Writes a solar gain block per zone from a 16 by 3 template. The zone filter matches
    ''' DispersioniDettaglio. The dispersion test uses the same structure types and clFunzioni_11300
    ''' check as the row writer, so a block is created only when at least one row will be written
    ''' into it.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZNR_SERRE_SuperficieOpaca(boolZNR As Boolean)

        On Error Resume Next


        Dim bFind As Boolean
        nColonneRange = 16
        nRigheRange = 3


        Dim rangeNomeRiferimento As IRange = sheet.FindFirst("[LogApportiSuperficieOpaca]", ExcelFindType.Text)

        nCol_LOG = rangeNomeRiferimento.Column
        nRiga_LOG = rangeNomeRiferimento.Row


        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + nCol_LOG + nColonneRange - 1) & (nRiga_LOG + nRigheRange - 1).ToString

        Dim i As Integer = 0

        For Each zonaNONRiscaldataNONSerra In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            bFind = False
            If boolZNR Then
                If zonaNONRiscaldataNONSerra.EUnaZNR_CheConsideraApportiSolari Then bFind = True
            Else
                bFind = zonaNONRiscaldataNONSerra.EUnaSerraSolare
            End If

            If bFind = True Then
                bFind = False
                For Each dispersione In zonaNONRiscaldataNONSerra.collDispersioni
                    Select Case dispersione.tipoStrutt
                        Case E_TIPO_STRUTTURA.PARETE_PERIMETRALE_verticale,
                             E_TIPO_STRUTTURA.TETTO_orizzontaleOinclinato,
                             E_TIPO_STRUTTURA.TETTO_versoNonRiscaldato

                            If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(dispersione) Then
                                bFind = True
                                Exit For
                            End If
                    End Select
                Next
                If bFind = True Then

                    Dim descrizioneLOG As String = zonaNONRiscaldataNONSerra.Descrizione


                    If i > 0 Then
                        Me.XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = descrizioneLOG
                    nRiga += nRigheRange
                    XLS_ApportiSolari_Opache_ZNR_SERRE_SuperficieOpaca_RigheTabella(nColonneRange, zonaNONRiscaldataNONSerra)

                    i += 1


                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Inserts one row per qualifying dispersion at nRiga, then a blank separator row. Rows start
    ''' at column A whatever the marker column is. The 16 columns are code, element, beta, gamma,
    ''' and months 0 to 11 in E to P, since Chr(64 + 16) is P.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZNR_SERRE_SuperficieOpaca_RigheTabella(nColonneTabella As Integer, ByRef ZNR_SERRA As Archivi.Edificio.clZonaConfinante)


        On Error Resume Next


        letteraFINE = Chr(64 + nColonneTabella)

        For Each dispersione In ZNR_SERRA.collDispersioni
            Dim bFind As Boolean = False
            Select Case dispersione.tipoStrutt
                Case E_TIPO_STRUTTURA.PARETE_PERIMETRALE_verticale,
                     E_TIPO_STRUTTURA.TETTO_orizzontaleOinclinato,
                     E_TIPO_STRUTTURA.TETTO_versoNonRiscaldato

                    If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(dispersione) Then
                        bFind = True
                    End If
            End Select

            If bFind = True Then

                nCol = 1


                ' Each row is inserted before it is written, so content below it, including later
                ' blocks and sections, moves down instead of being overwritten.
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)

                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Codice
                nCol += 1


                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Elemento_Disperdente
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispersione.beta
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispersione.gamma
                nCol += 1

                For M As Int16 = 0 To 11

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' Months not flagged by MeseOK get "-" instead of a number, so every row still
                    ' has twelve month cells.
                    If MeseOK(M) = True Then

                        If boolRISC Then
                            sheet.Range(Cella).Number = dispersione.OutINV.Qr_Risc_2013(M)
                        Else
                            sheet.Range(Cella).Number = dispersione.OutINV.Qr_Raff_2013(M)

                        End If
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1
                Next
                nRiga += 1
            End If
        Next


        ' The extra row styled Normale separates this zone's rows from whatever follows.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)

        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        ' nRiga is left on the row after the separator.
        nRiga += 1


    End Sub


#End Region

End Class
