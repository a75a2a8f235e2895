' Fills the humidification/dehumidification mass-flow tables and the shading detail rows of an
' Excel report built with Syncfusion XlsIO. Each table routine finds a text marker in the template
' sheet, blanks it, then inserts styled rows below it, one per qualifying zone, unit or room, or
' deletes the template block when no zone qualifies. Zones qualify by boolRISC: humidification
' presence when it is True, dehumidification presence otherwise, combined with the zone's detailed
' flag. All routines share class-level state (sheet, workbook, nRiga, nCol, Cella, letteraFINE,
' nColonneTabella, nRiga_LOG, nCol_LOG), and the shading routine leaves nRiga on the row after its
' separator line.
Option Explicit On
Option Strict On

Imports System.Security.Permissions
Imports LibraryEvidenzia
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Syncfusion.XlsIO
Imports Syncfusion.Drawing
Imports TERMOLOG.Archivi.Edificio

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base


#Region "   UMIDIFICAZIONE E DEUMIDIFICAZIONE"
    ''' <summary>
    ''' Writes two tables for zones with detailed data: one row per humidification/dehumidification
    ''' unit, then one summary row per zone.
    ''' </summary>
    Private Sub XLS_UmDeum_ZR_PortataMassica_Apparecchiature_Puntuale()

        ' Any failing statement, such as a missing marker or an unknown style name, is skipped and
        ' execution resumes on the next line, so the report continues with whatever was written so
        ' far.
        On Error Resume Next

        Dim boolUmidificazione_o_Deumidificazione_Presente As Boolean
        boolUmidificazione_o_Deumidificazione_Presente = False

        ' First pass only decides whether at least one zone qualifies, so the template block can
        ' be removed when none does; the loop stops at the first match.
        Dim boolUmDeum_Dettagliate As Boolean
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

            boolUmDeum_Dettagliate = False

            ' boolRISC picks the season: when True the zone needs humidification, otherwise it
            ' needs dehumidification, and in both cases its data must be marked as detailed.
            If boolRISC Then
                If zr.boolUmidificazione_Presente Then
                    If zr.boolUmDeum_Dettagliata Then
                        boolUmDeum_Dettagliate = True
                    End If
                End If
            Else
                If zr.boolDeumidificazione_Presente Then
                    If zr.boolUmDeum_Dettagliata Then
                        boolUmDeum_Dettagliate = True
                    End If
                End If
            End If

            If boolUmDeum_Dettagliate Then
                boolUmidificazione_o_Deumidificazione_Presente = True
                Exit For
            End If

        Next

        Dim rngTab As Syncfusion.XlsIO.IRange
        ' The bracketed text is a placeholder in the template sheet that anchors the table; the
        ' rows are placed relative to its cell.
        rngTab = sheet.FindFirst("[LogPortataMassicaApparecchiature_Puntuale]", Syncfusion.XlsIO.ExcelFindType.Text)

        nCol_LOG = rngTab.Column
        nRiga_LOG = rngTab.Row

        ' The marker cell is emptied so the placeholder text never appears in the finished report,
        ' even when the table is kept.
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        If boolUmidificazione_o_Deumidificazione_Presente Then

            ' Data rows start three rows below the marker, leaving the template's heading rows
            ' above them; with the marker on row 10 the first unit row is inserted at row 13.
            nRiga = nRiga_LOG + 3

            nColonneTabella = 7
            ' Chr(64 + n) turns a 1-based column count into its column letter: 7 gives Chr(71) =
            ' "G", so rows are styled from A to G. This only works for counts up to 26.
            letteraFINE = Chr(64 + nColonneTabella)

            Dim contatore As Integer = 0
            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                boolUmDeum_Dettagliate = False

                If boolRISC Then
                    If zr.boolUmidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                Else
                    If zr.boolDeumidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                End If

                If boolUmDeum_Dettagliate Then
                    ' contatore_locale counts rows within the current zone, so the zone name is
                    ' written only on its first unit row and the following rows leave column A
                    ' blank.
                    Dim contatore_locale As Integer = 0
                    For Each app_das As clZR_Apparecchiatura_UmDeum In zr.collApparecchiature_UmDeum

                        nCol = 1
                        ' Each InsertRow pushes the template content below it down one row, which
                        ' is why the second table is reached by continuing from nRiga rather than
                        ' by searching again.
                        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        If contatore_locale = 0 Then
                            sheet.Range(Cella).Text = zr.Descrizione
                        Else
                            sheet.Range(Cella).Text = ""
                        End If
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = clZR_Apparecchiatura_UmDeum.DaENUM_aTesto_Apparecchiatura(app_das.Apparecchiatura)
                        ' Skipping three columns puts the flow value in E after the unit name in
                        ' B; Numero and FattoreUtilizzo then fill F and G, the last of the seven
                        ' styled columns.
                        nCol += 3

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = CDbl(app_das.Gwv_p)
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = app_das.Numero
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = app_das.FattoreUtilizzo
                        nCol += 1



                        contatore += 1
                        nRiga += 1
                        contatore_locale += 1
                    Next

                End If


            Next


            ' A three-row gap moves past the second table's heading rows in the template before
            ' its zone rows are inserted.
            nRiga += 3

            ' The per-zone summary table is six columns wide (A to F); zone name, Gwv_Oc and Gwv_a
            ' go in A, B and C.
            nColonneTabella = 6
            letteraFINE = Chr(64 + nColonneTabella)

            contatore = 0
            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                boolUmDeum_Dettagliate = False

                If boolRISC Then
                    If zr.boolUmidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                Else
                    If zr.boolDeumidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                End If

                If boolUmDeum_Dettagliate Then
                    nCol = 1
                    sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                    sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = zr.Descrizione
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = zr.outINV_UMDEUM.Gwv_Oc
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = zr.outINV_UMDEUM.Gwv_a
                    nCol += 1

                    contatore += 1
                    nRiga += 1
                End If
            Next


        Else

            ' cancella la tabella e il titolo 
            sheet.DeleteRow(nRiga_LOG - 1, nRigheRange + 6)

        End If


    End Sub
    ''' <summary>
    ''' Same layout as the unit routine, but the first table has one row per room of each detailed
    ''' zone and the second has one activity row per zone.
    ''' </summary>
    Private Sub XLS_UmDeum_ZR_PortataMassica_Occupanti_Puntuale()

        On Error Resume Next

        Dim boolUmidificazione_o_Deumidificazione_Presente As Boolean
        boolUmidificazione_o_Deumidificazione_Presente = False

        Dim boolUmDeum_Dettagliate As Boolean
        ' Same qualifying test as the later passes; only the existence of at least one detailed
        ' zone is recorded here.
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

            boolUmDeum_Dettagliate = False

            If boolRISC Then
                If zr.boolUmidificazione_Presente Then
                    If zr.boolUmDeum_Dettagliata Then
                        boolUmDeum_Dettagliate = True
                    End If
                End If
            Else
                If zr.boolDeumidificazione_Presente Then
                    If zr.boolUmDeum_Dettagliata Then
                        boolUmDeum_Dettagliate = True
                    End If
                End If
            End If

            If boolUmDeum_Dettagliate Then
                boolUmidificazione_o_Deumidificazione_Presente = True
                Exit For
            End If

        Next

        Dim rngTab As Syncfusion.XlsIO.IRange
        ' Locates this table's own marker; nRiga_LOG is overwritten, so later deletion or
        ' placement refers to this table only.
        rngTab = sheet.FindFirst("[LogPortataMassicaOccupanti_Puntuale]", Syncfusion.XlsIO.ExcelFindType.Text)

        nCol_LOG = rngTab.Column
        nRiga_LOG = rngTab.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        If boolUmidificazione_o_Deumidificazione_Presente Then

            nRiga = nRiga_LOG + 3

            ' Nine columns give letteraFINE = "I"; the room row uses A (zone), B (room), E (room
            ' type), H (useful area) and I (crowding index).
            nColonneTabella = 9
            letteraFINE = Chr(64 + nColonneTabella)

            Dim contatore As Integer = 0
            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                boolUmDeum_Dettagliate = False

                If boolRISC Then
                    If zr.boolUmidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                Else
                    If zr.boolDeumidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                End If

                If boolUmDeum_Dettagliate Then
                    Dim contatore_locale As Integer = 0
                    ' One row per room in the zone, with the zone name written only on the zone's
                    ' first room.
                    For Each loc As clLocale_11300 In zr.collLocali

                        nCol = 1
                        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        If contatore_locale = 0 Then
                            sheet.Range(Cella).Text = zr.Descrizione
                        Else
                            sheet.Range(Cella).Text = ""
                        End If
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = loc.Descrizione
                        nCol += 3

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        ' When the zone's classification has no room-type list, a dash is written
                        ' instead of a type name.
                        If clZonaRiscaldata_11300.TipologiaAmbiente_Esiste(True, zr.Classificazione, zr.SubClassificazione) Then
                            sheet.Range(Cella).Text = clZonaRiscaldata_11300.Stringa_TipologiaAmbiente(True, zr.Classificazione, zr.SubClassificazione, loc.cmbTipologiaAmbiente)
                        Else
                            sheet.Range(Cella).Text = "-"
                        End If
                        ' Jumping three columns from E lands on H, leaving the merged-looking gap
                        ' of the template between type and area.
                        nCol += 3

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = CDbl(loc.SUtile)
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = CDbl(loc.outINV_VENT_2013.indiceAffollamento)
                        nCol += 1


                        contatore += 1
                        nRiga += 1
                        contatore_locale += 1
                    Next

                End If


            Next


            ' Three blank rows separate the room table from the per-zone activity table below it.
            nRiga += 3

            nColonneTabella = 6
            letteraFINE = Chr(64 + nColonneTabella)

            contatore = 0
            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                boolUmDeum_Dettagliate = False

                If boolRISC Then
                    If zr.boolUmidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                Else
                    If zr.boolDeumidificazione_Presente Then
                        If zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliate = True
                        End If
                    End If
                End If

                If boolUmDeum_Dettagliate Then
                    nCol = 1
                    sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                    sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = zr.Descrizione
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' The activity label depends on the zone classification, subclassification and
                    ' the zone's activity enum; the next jump of three puts the two values in E
                    ' and F.
                    sheet.Range(Cella).Text = clZonaRiscaldata_11300.UmDeum_TipoAttivita_DaEnum_aStringa(zr.Classificazione, zr.SubClassificazione, zr.UmDeum_TipoAttivita)
                    nCol += 3

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = CDbl(zr.function_fG_per)
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = CDbl(zr.function_UmDeum_GWv_per)
                    nCol += 1

                    contatore += 1
                    nRiga += 1
                End If
            Next


        Else

            ' cancella la tabella e il titolo 
            sheet.DeleteRow(nRiga_LOG - 1, nRigheRange + 6)

        End If


    End Sub
    ''' <summary>
    ''' Covers the complementary case: zones with humidification or dehumidification whose data is
    ''' not detailed, one row per zone.
    ''' </summary>
    Private Sub XLS_UmDeum_ZR_PortataMassica_Forfettario()

        On Error Resume Next

        Dim boolUmidificazione_o_Deumidificazione_Presente As Boolean
        boolUmidificazione_o_Deumidificazione_Presente = False


        ' The test inverts the detailed flag, so zones handled by the two detailed routines are
        ' excluded here and vice versa.
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

            If boolRISC Then
                If zr.boolUmidificazione_Presente Then
                    If Not zr.boolUmDeum_Dettagliata Then
                        boolUmidificazione_o_Deumidificazione_Presente = True
                        Exit For
                    End If
                End If
            Else
                If zr.boolDeumidificazione_Presente Then
                    If Not zr.boolUmDeum_Dettagliata Then
                        boolUmidificazione_o_Deumidificazione_Presente = True
                        Exit For
                    End If
                End If
            End If

        Next

        Dim rngTab As Syncfusion.XlsIO.IRange
        ' When no zone qualifies, only five rows starting one row above this marker are deleted, a
        ' fixed size unlike the other two routines.
        rngTab = sheet.FindFirst("[LogPortataMassica_Forfettario]", Syncfusion.XlsIO.ExcelFindType.Text)

        nCol_LOG = rngTab.Column
        nRiga_LOG = rngTab.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        If boolUmidificazione_o_Deumidificazione_Presente Then

            nRiga = nRiga_LOG + 3

            ' Seven columns (A to G): zone name in A, classification code in B, useful area in E
            ' and the combined flow value in G.
            nColonneTabella = 7
            letteraFINE = Chr(64 + nColonneTabella)

            Dim contatore As Integer = 0
            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                ' The flag is set for zones whose data is not detailed, matching the first pass of
                ' this routine.
                Dim boolUmDeum_Dettagliata_zona_con_coeff_globale As Boolean

                boolUmDeum_Dettagliata_zona_con_coeff_globale = False

                If boolRISC Then
                    If zr.boolUmidificazione_Presente Then
                        If Not zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliata_zona_con_coeff_globale = True
                        End If
                    End If
                Else
                    If zr.boolDeumidificazione_Presente Then
                        If Not zr.boolUmDeum_Dettagliata Then
                            boolUmDeum_Dettagliata_zona_con_coeff_globale = True
                        End If
                    End If
                End If

                If boolUmDeum_Dettagliata_zona_con_coeff_globale Then

                    nCol = 1
                    sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                    sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = zr.Descrizione
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = TERMOLOG.Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(zr.Classificazione)
                    nCol += 3

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = CDbl(zr.SupUtile)
                    ' Advancing by two skips column F, so the SOMMA_Gwv_a_Gwv_Oc value lands in G.
                    nCol += 2

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = zr.outINV_UMDEUM.SOMMA_Gwv_a_Gwv_Oc
                    nCol += 1

                    contatore += 1
                    nRiga += 1
                End If
            Next

            ' The extra row is added only when at least two zone rows were written; for example,
            ' with zones on rows 13 and 14 a row styled "Normale" is inserted at 15. nRiga is not
            ' advanced past it.
            If contatore > 1 Then
                ' aggiunge la riga che riporta come FISSA la Gw
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
            End If

        Else

            ' cancella la tabella e il titolo 
            sheet.DeleteRow(nRiga_LOG - 1, 5)

        End If


    End Sub
#End Region

#Region "    OMBREGGIAMENTI"


    ''' <summary>
    ''' Writes the shading rows for one room: for each surface with solar gains that apply to the
    ''' current season, one row per shading category present, then a separator row. nRiga is
    ''' advanced for each row written and for the separator.
    ''' </summary>
    Private Sub XLS_Ombreggiamenti_ZR_Dettaglio_RigheTabella(ByVal nColonneTabella As Integer, ByRef locale As clLocale_11300)

        On Error Resume Next

        ' Surfaces are visited in collection order, so rows appear in the same order as the room's
        ' dispersions.
        For Each dis As clDispersione_11300 In locale.collDispersioni
            Dim boolApporto_Esistente As Boolean = False
            ' And evaluates both sides, so the inclusion check runs even for a surface without any
            ' gains; a row is produced only when both conditions hold.
            If dis.collApporti.Count > 0 And clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dis, boolRISC) Then
                boolApporto_Esistente = True
            End If
            If boolApporto_Esistente Then

                ' True until the first row of this surface is written; passed to the row writer so
                ' it can tell the surface's first shading row from later ones.
                Dim boolSoloOmbreggiamenti As Boolean = True
                ' External obstructions and trees share a single row written with the
                ' external-obstruction type.
                If dis.collApporti.CiSono_OstruzioniEsterne OrElse dis.collApporti.CiSono_Alberi Then
                    If Not dis.collApporti Is Nothing AndAlso dis.collApporti.Count > 0 Then
                        ' The categories are written in a fixed order: obstructions, horizontal
                        ' overhangs, left vertical fins, right vertical fins.
                        XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, dis, Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, boolSoloOmbreggiamenti)
                        boolSoloOmbreggiamenti = False
                        nRiga += 1
                    End If
                End If

                If dis.collApporti.CiSono_AggettiOrizzontali Then
                    If Not dis.collApporti Is Nothing AndAlso dis.collApporti.Count > 0 Then
                        XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, dis, Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE, boolSoloOmbreggiamenti)
                        boolSoloOmbreggiamenti = False
                        nRiga += 1
                    End If
                End If

                If dis.collApporti.CiSono_AggettiVerticali_Sinistri Then
                    If Not dis.collApporti Is Nothing AndAlso dis.collApporti.Count > 0 Then
                        XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, dis, Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, boolSoloOmbreggiamenti)
                        boolSoloOmbreggiamenti = False
                        nRiga += 1
                    End If
                End If

                If dis.collApporti.CiSono_AggettiVerticali_Destri Then
                    If Not dis.collApporti Is Nothing AndAlso dis.collApporti.Count > 0 Then
                        XLS_Ombreggiamenti_Dettaglio_RigaTabella(nColonneTabella, dis, Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO, boolSoloOmbreggiamenti)
                        boolSoloOmbreggiamenti = False
                        nRiga += 1
                    End If
                End If


            End If
        Next

        ''''' linea nera tra un locale e l'altro
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' letteraFINE here is the shared field set by the caller, not derived from the
        ' nColonneTabella parameter, so the separator width follows the caller's last setting.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        ' Moving past the separator makes the next room's rows start below it.
        nRiga += 1
    End Sub

#End Region

End Class
