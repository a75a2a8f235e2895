' Writes Excel report sheets on how movable shading affects glazed surfaces, plus entry routines
' for the heated-zone shading and transmission sheets. Each entry routine advances the progress
' form, sets its status text, picks a worksheet at a fixed index offset by nSheets_RunTime, writes
' the title and then calls a routine that fills the body. The body routine finds the [LogElemento]
' marker in the template. For each qualifying window it writes a block of header rows and then one
' row per enabled month, using the class's shared sheet, workbook and column/row cursor fields.
Imports System.Web.UI.WebControls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.clTipoCassonetto
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.clFunzioni_stringa

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    ''' <summary>
    ''' Fills the shading body for unheated adjacent zones (boolZNR True) or sunspaces (False), one
    ''' block per window whose solar gain counts in the season chosen by boolRISC.
    ''' </summary>
    Private Sub XLS_SchermatureMobili_ZNR_Elemento(ByVal boolZNR As Boolean)

        ' Any failing lookup or cell write is skipped and execution continues, so one bad value
        ' leaves a cell unwritten rather than stopping the report.
        On Error Resume Next

        ' Unheated-zone blocks span 7 columns; sunspace blocks need an eighth for the coeff_Sse_i
        ' column written in the monthly rows.
        If boolZNR Then
            nColonneRange = 7
        Else
            nColonneRange = 8
        End If
        nRigheRange = 7

        ' Chr(n + 64) turns a 1-based column number into its letter, e.g. 7 gives "G" and 8 gives
        ' "H"; this holds only up to column 26.
        letteraFINE = Chr(nColonneRange + 64)

        ' The marker text gives the top-left cell of the template block; later writes are placed
        ' relative to it.
        With sheet.FindFirst("[LogElemento]", Syncfusion.XlsIO.ExcelFindType.Text)
            nCol_LOG = .Column
            nRiga_LOG = .Row
        End With

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' Example: marker in column 1, row 5, unheated zone: first cell Chr(65) & 5 = "A5", last
        ' cell Chr(1 + 6 + 64) & (5 + 6) = "G11".
        primaCella_Range_SOURCE = Chr(nCol_LOG + 64) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(nCol_LOG + (nColonneRange - 1) + 64) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim nMesiOK As Integer

        ' The count of enabled months sets how many monthly rows each block gets.
        nMesiOK = 0
        Dim m As Short
        For m = 0 To 11
            If MeseOK(m) Then
                nMesiOK = nMesiOK + 1
            End If
        Next m

        Dim NumDisp As Integer = 0
        For Each ZONA As Archivi.Edificio.clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Dim contaZona As Integer = 0
            If boolZNR Then
                If ZONA.EUnaZNR_CheConsideraApportiSolari Then
                    contaZona = contaZona + 1
                End If
            Else
                If ZONA.EUnaSerraSolare Then
                    contaZona = contaZona + 1
                End If
            End If
            ' contaZona and contaDisp are only 0 or 1 and act as Booleans, where nonzero means the
            ' item is written.
            If contaZona Then
                For Each DISPERSIONE As Archivi.Edificio.clDispersione_11300 In ZONA.collDispersioni
                    Dim contaDisp As Integer = 0

                    Select Case DISPERSIONE.tipoStrutt

                        Case E_TIPO_STRUTTURA.FINESTRA
                            ' Only windows whose solar gain is possible and included for the
                            ' current season (heating or cooling per boolRISC) are written.
                            If clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, DISPERSIONE, boolRISC) Then
                                contaDisp = contaDisp + 1
                            End If

                    End Select

                    If contaDisp Then

                        Dim FinestraCurrentSCHERMATURE As Archivi.Elementi.Finestra

                        ' Uses the window already held in the dictionary when present; otherwise
                        ' builds one and loads it by IDStruttura from the current report database
                        ' in folderTemp.
                        If involucroCalcolato.dictionaryFINESTRE.ContainsKey(DISPERSIONE.IDStruttura) Then
                            FinestraCurrentSCHERMATURE = involucroCalcolato.dictionaryFINESTRE(DISPERSIONE.IDStruttura)
                        Else
                            FinestraCurrentSCHERMATURE = New Archivi.Elementi.Finestra(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), progettoCorrente, folderTemp)
                            FinestraCurrentSCHERMATURE.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), DISPERSIONE.IDStruttura, Nothing)
                        End If


                        ' The first block is written straight into the template; each later block
                        ' is preceded by XLS_CopiaRange.
                        If NumDisp > 0 Then
                            XLS_CopiaRange()
                        End If

                        Dim STR_1 As String = ""
                        STR_1 = DISPERSIONE.Codice & " - " & DISPERSIONE.Elemento_Disperdente

                        nCol = nCol_LOG : nRiga = nRiga_LOG : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Text = STR_1
                        STR_1 = ZONA.Descrizione : nCol = nCol_LOG : nRiga = nRiga + 1 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Text = STR_1

                        ' Third row: net area, gamma and g_gl_n go two, four and six columns right
                        ' of the marker.
                        nRiga = nRiga + 1 : nCol = nCol_LOG : nCol = nCol + 2 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Number = DISPERSIONE.AreaNetta : nCol = nCol + 2 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Number = DISPERSIONE.gamma : nCol = nCol + 2 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Number = FinestraCurrentSCHERMATURE.primoCoeffTrasmSolare.g_gl_n : nRiga = nRiga + 1

                        nCol = nCol_LOG : nCol = nCol + 2 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        ' These three cells are mutually exclusive: with a curtain only
                        ' ggl_sh_su_ggl is filled and the other two show "-"; without one the
                        ' first shows "-" and ggl_sh_b and ggl_sh_d are filled.
                        If FinestraCurrentSCHERMATURE.SchermatureMobili_Tenda Then
                            sheet.Range(Cella).Number = FinestraCurrentSCHERMATURE.ggl_sh_su_ggl
                        Else
                            sheet.Range(Cella).Text = "-"
                        End If
                        nCol = nCol + 2 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        If FinestraCurrentSCHERMATURE.SchermatureMobili_Tenda Then
                            sheet.Range(Cella).Text = "-"
                        Else
                            sheet.Range(Cella).Number = FinestraCurrentSCHERMATURE.ggl_sh_b
                        End If
                        nCol = nCol + 2 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        If FinestraCurrentSCHERMATURE.SchermatureMobili_Tenda Then
                            sheet.Range(Cella).Text = "-"
                        Else
                            sheet.Range(Cella).Number = FinestraCurrentSCHERMATURE.ggl_sh_d
                        End If

                        ' Moves the cursor from the shading row to the first monthly row of the
                        ' block.
                        nRiga = nRiga + 3


                        ' The block starts with one monthly row; nMesiOK - 1 copies are inserted
                        ' below it with its formatting, e.g. 12 enabled months inserts 11 rows.
                        sheet.InsertRow(nRiga + 1, nMesiOK - 1, Syncfusion.XlsIO.ExcelInsertOptions.FormatAsBefore)

                        For m = 0 To 11

                            If MeseOK(m) Then


                                ' Monthly rows use absolute columns from A, not the marker column:
                                ' A month name, D Fw, E G_gl, F FShWith, G FShGl and, for
                                ' sunspaces only, H coeff_Sse_i.
                                nCol = 1
                                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                                ' MonthName takes 1..12, hence m + 1; False asks for the full
                                ' month name.
                                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Text = MonthName(m + 1, False)
                                nCol = nCol + 3 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Number = DISPERSIONE.OutINV.Fw(m)
                                nCol = nCol + 1 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Number = DISPERSIONE.OutINV.G_gl(m)
                                nCol = nCol + 1 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga) : sheet.Range(Cella).Number = DISPERSIONE.OutINV.FShWith(m)
                                nCol = nCol + 1 : Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                                ' The season flag picks the heating or cooling series for the same
                                ' month index.
                                If boolRISC Then
                                    sheet.Range(Cella).Number = DISPERSIONE.OutINV.FShGl_Risc(m)
                                Else
                                    sheet.Range(Cella).Number = DISPERSIONE.OutINV.FShGl_Raff(m)
                                End If
                                nCol = nCol + 1
                                If Not boolZNR Then
                                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                                    If boolRISC Then
                                        sheet.Range(Cella).Number = DISPERSIONE.OutINV.coeff_Sse_i_Risc(m)
                                    Else
                                        sheet.Range(Cella).Number = DISPERSIONE.OutINV.coeff_Sse_i_Raff(m)
                                    End If
                                    nCol = nCol + 1
                                End If
                                nRiga = nRiga + 1

                            End If

                        Next m

                        ' Adds one row after the months, styled "Normale", to separate this block
                        ' from the next.
                        sheet.InsertRow(nRiga, 1, Syncfusion.XlsIO.ExcelInsertOptions.FormatAsBefore)
                        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
                        nRiga = nRiga + 1
                        NumDisp = NumDisp + 1
                        FinestraCurrentSCHERMATURE = Nothing
                    End If

                Next DISPERSIONE
            End If
        Next ZONA

    End Sub

    ''' <summary>
    ''' Heated-zone entry: worksheet 7 after the run-time sheets, then the body is filled by
    ''' XLS_SchermatureMobili_ZR_Elemento.
    ''' </summary>
    Private Sub XLS_SchermatureMobili_ZR()

        On Error Resume Next

        Dim stato As String = "Effetto delle schermature mobili sulle superfici trasparenti nelle zone riscaldate"

        frm.Avanza(1)
        frm.Stato = stato

        sheet = workbook.Worksheets(7 + nSheets_RunTime)

        XLS_Titolo_Generico(stato)

        XLS_SchermatureMobili_ZR_Elemento()

    End Sub

    ''' <summary>
    ''' The same flag chooses the worksheet (18 for unheated zones, 24 for sunspaces) and is passed
    ''' on so the body uses the matching column layout and zone filter.
    ''' </summary>
    Private Sub XLS_SchermatureMobili_ZNR_SERRE(ByVal boolZNR As Boolean)

        On Error Resume Next

        Dim stato As String = "Effetto delle schermature mobili sulle superfici trasparenti nelle zone confinanti"

        frm.Avanza(1)
        frm.Stato = stato

        If boolZNR Then
            sheet = workbook.Worksheets(18 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets(24 + nSheets_RunTime)
        End If

        XLS_Titolo_Generico(stato)

        XLS_SchermatureMobili_ZNR_Elemento(boolZNR)

    End Sub

    ''' <summary>
    ''' Transmission entry on worksheet 3: title first, then the detailed dispersions, then
    ''' XLS_Trasmissione_ZR_UI, all on the same sheet.
    ''' </summary>
    Private Sub XLS_Trasmissione_ZR()

        On Error Resume Next

        Dim stato As String = "Dispersioni per trasmissione di zone riscaldate"

        frm.Avanza(1)
        frm.Stato = stato

        sheet = workbook.Worksheets(3 + nSheets_RunTime)

        XLS_Titolo_Generico(stato)

        XLS_Trasmissione_ZR_DispersioniDettaglio()

        XLS_Trasmissione_ZR_UI()

    End Sub


End Class
