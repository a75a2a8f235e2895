' Builds a Word document, using Syncfusion DocIO, that reports the monthly envelope energy results
' for one service: heating, cooling or domestic hot water. CreazioneTabelle walks the heated zones
' and, except for hot water or when legge90_lombardia is set, the bordering zones and solar
' greenhouses. Each table row is produced the same way: a caller sets qualeRigaTabella, then
' Riga_ZR or Riga_ZNR fills the base-class buffers Valore, Testo_Riga and Testo_legenda, and
' Tabella_Riga writes them into the single shared table. Symbols met along the way are gathered in
' dictLegenda and printed by stampaLegenda. salva saves and closes the document, so it is the last
' call on an instance.
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.clProgetto
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.Rendering
Imports TERMOLOG.Strumenti.GestoreSyncfusion
Imports Syncfusion.Pdf
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.clDati

Public Class clStampa_Involucro_sf
    Inherits clGriglia_Base

    ''' <summary>
    ''' Chooses the service being printed. It selects the title, the set of tables, and whether each
    ''' row reads the heating (risultatiH) or cooling (risultatiC) results.
    ''' </summary>
    Dim SingoloServizio As E_SINGOLO_SERVIZIO

    ''' <summary>
    ''' Numbers the 20 columns of the monthly layout, 1 to 20, matching nColonne set in the
    ''' constructor: label, unit, twelve months, total and legend, with spacer columns between
    ''' groups.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        Cosa = 2
        Spazio_1 = 3
        Um = 4
        Gen = 5
        Feb = 6
        Mar = 7
        Apr = 8
        Mag = 9
        Giu = 10
        Lug = 11
        Ago = 12
        Sett = 13
        Ott = 14
        Nov = 15
        Dic = 16
        Spazio_2 = 17
        Totale = 18
        Spazio_3 = 19
        Legenda = 20
    End Enum


    ''' <summary>
    ''' Identifies each printable row. The values from GG to Qhw are heated-zone rows read by
    ''' Riga_ZR. The Conf_ values are bordering-zone rows read by Riga_ZNR.
    ''' </summary>
    Private Enum E_RIGA_TABELLA
        GG
        Qi
        Qsol_i
        Qsol_e
        Qgn
        Qd_Qg_Qu_Qa
        Qr
        Qhv_Qcv_EFF
        QHht_QCht_EFF
        gammaH_gammaC_EFF
        etaHgn_etaCls_EFF
        QHnd_QCnd
        Qhw
        Conf_btrx
        Conf_tetaU
        Conf_Qr
        Conf_Qsol_i
        Conf_Qsol_e
        Conf_Sse_i
        Conf_Sse_e

    End Enum

    ''' <summary>
    ''' Shared selector. It must be set before each Riga_ZR or Riga_ZNR call, and Tabella_Riga reads
    ''' it again to pick the unit and total cells.
    ''' </summary>
    Dim qualeRigaTabella As E_RIGA_TABELLA


    ''' <summary>
    ''' Every title, header, data and legend row is appended to this one table in the document's
    ''' only section.
    ''' </summary>
    Dim document As WordDocument
    Dim section As IWSection
    Dim table As IWTable
    Dim row As WTableRow

    ''' <summary>
    ''' Maps each row symbol to its description for the legend. The first description stored for a
    ''' symbol wins, and the dictionary is recreated before each legend block.
    ''' </summary>
    Dim dictLegenda As Dictionary(Of String, String)
    ''' <summary>
    ''' Font size passed to every cell written by this class.
    ''' </summary>
    Const dimensioneFont As Single = 5


    ''' <summary>
    ''' Creates the empty document, section and table that all later calls append to, and sets a
    ''' 2-point left and right cell padding for the whole table.
    ''' </summary>
    Public Sub New(ByVal _SingoloServizio As E_SINGOLO_SERVIZIO, ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _folderTemp As String, ByVal _Grid As GridControl, Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing,
    Optional ByVal Diagnosi As Boolean = False, Optional ByVal _StoCalcolandoScenarioMigliorato As Boolean = False, Optional ByVal _GUID_SCENARIO_ As String = "", Optional ByVal _tailored2 As Boolean = False)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, False, "", True, Diagnosi, _StoCalcolandoScenarioMigliorato:=_StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_:=_GUID_SCENARIO_, _tailored2:=_tailored2)

        SingoloServizio = _SingoloServizio


        nColonne = 20

        document = New WordDocument
        section = document.AddSection()
        table = section.AddTable()

        table.TableFormat.Paddings.Left = 2
        table.TableFormat.Paddings.Right = 2

    End Sub


    ''' <summary>
    ''' Nothing is set here because each cell's width is passed directly in the scriviCella calls.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()

    End Sub

    ''' <summary>
    ''' Writes the whole report and saves it to nomeFile. If outINV_ZoneRiscaldate is Nothing it
    ''' returns before anything is saved, so no file is written.
    ''' </summary>
    Public Overloads Sub CreazioneTabelle(ByVal nomeFile As String)

        ' From here until On Error GoTo 0, a failing statement is skipped and execution continues
        ' with the next one. The document is still saved with whatever rows were written.
        On Error Resume Next

        If DettagliInvolucro.outINV_ZoneRiscaldate Is Nothing Then Exit Sub

        dictLegenda = New Dictionary(Of String, String)()

        Select Case SingoloServizio

            Case E_SINGOLO_SERVIZIO.H
                aggiungiTitoloVerde(My.Resources.RISCALDAMENTO_Fabbisogni_di_in)

            Case E_SINGOLO_SERVIZIO.C
                aggiungiTitoloVerde(My.Resources.RAFFRESCAMENTO_Fabbisogni_di_i)

            Case E_SINGOLO_SERVIZIO.W
                aggiungiTitoloVerde(My.Resources.ACQUA_CALDA_SANITARIA_Risultat)
        End Select

        rigaVuota()


        ' Zones are printed sorted by Descrizione, so the order in the document does not depend on
        ' the order of the source list.
        For Each ZR In (DettagliInvolucro.outINV_ZoneRiscaldate.OrderBy(Function(x) x.Descrizione))

            Select Case SingoloServizio

                Case E_SINGOLO_SERVIZIO.H, E_SINGOLO_SERVIZIO.C
                    TitoloTabella(ZR.Descrizione)
                    rigaVuotaPiccola()
                    Tabella_Intestazione()
                    TabellaHC(ZR)
                    rigaVuota()

                ' Hot water has a different layout: a parameter table from TabellaW, then the
                ' monthly header and the single Qhw row. Zones flagged boolACSassente get no
                ' section at all.
                Case E_SINGOLO_SERVIZIO.W

                    If Not ZR.boolACSassente Then
                        TitoloTabella(ZR.Descrizione)
                        rigaVuotaPiccola()
                        TabellaW(ZR)
                        rigaVuotaPiccola()
                        Tabella_Intestazione()
                        ' Riga_ZR needs the selector set first. Here only the Qhw row is
                        ' requested.
                        qualeRigaTabella = E_RIGA_TABELLA.Qhw
                        Riga_ZR(ZR)
                        rigaVuota()
                    End If
            End Select

        Next

        ' Prints the legend for the heated-zone tables. The dictionary is then recreated so the
        ' bordering-zone section gets its own legend with only its own symbols.
        stampaLegenda()

        dictLegenda = New Dictionary(Of String, String)()

        ' The bordering-zone section is left out for hot water and under legge90_lombardia. In
        ' those cases the second stampaLegenda call finds the dictionary empty and prints nothing.
        If Not legge90_lombardia AndAlso SingoloServizio <> E_SINGOLO_SERVIZIO.W Then
            aggiungiTitoloVerde(My.Resources.Ambienti_confinanti)
            rigaVuota()

            For Each ZNR_Serra In DettagliInvolucro.outINV_ZNR_e_SerreSolari

                ' The title prefix tells a solar greenhouse from an unheated zone.
                ' TabellaZNR_Serra makes the same distinction to choose the last two rows.
                If ZNR_Serra.EUnaSerraSolare Then
                    TitoloTabella(My.Resources.SERRA_SOLARE & ZNR_Serra.Descrizione)
                Else
                    TitoloTabella(My.Resources.ZONA_NON_RISCALDATA & ZNR_Serra.Descrizione)
                End If

                rigaVuotaPiccola()

                Tabella_Intestazione()

                TabellaZNR_Serra(ZNR_Serra)

                rigaVuota()

            Next

        End If


        stampaLegenda()

        ' Error trapping is switched back on before saving, so a failure in salva reaches the
        ' caller.
        On Error GoTo 0

        salva(nomeFile)


    End Sub


    ''' <summary>
    ''' Fills Valore with the twelve monthly values for the row chosen by qualeRigaTabella, plus the
    ''' row symbol and the legend text. Energy rows are scaled by coeff_Um. The dimensionless rows
    ''' (gamma and eta) and the day counts are not scaled. A row whose inner case does not match
    ''' SingoloServizio keeps zero values.
    ''' </summary>
    Private Sub Riga_ZR(ByVal ZR As clZonaRiscaldata_11300)

        On Error Resume Next

        ' Clearing the buffer is required because the Qhw case adds with += instead of assigning.
        ' Without it, values left from the previous row would be summed in.
        Array.Clear(Valore, 0, 12)

        Select Case qualeRigaTabella

            Case E_RIGA_TABELLA.Qhw
                ' The symbol depends on legge90_lombardia. The same pattern of one label per rule
                ' set repeats in the cases below.
                Testo_Riga = IIf(legge90_lombardia, "QNW,m", "Qw")

                For i As Integer = 0 To 11
                    ' With hourly calculation and a specified monthly need, the zone's own monthly
                    ' values are used, scaled by coeff_Um and by 3.6. Otherwise the annual value
                    ' is spread by calendar days.
                    If CalcoloOrario Then
                        If ZR.QwSpecificato Then
                            Valore(i) += ZR.Qwnd_mensile(i) * coeff_Um * 3.6
                        Else
                            ' Year 2010 is not a leap year, so February always counts 28 days.
                            ' Example: Qhw_2013 = 3650 gives 10 per day, so February becomes 280 ×
                            ' coeff_Um and January 310 × coeff_Um.
                            Valore(i) += ZR.outINV.Qhw_2013 / 365 * Date.DaysInMonth(2010, i + 1) * coeff_Um
                        End If
                    Else
                        Valore(i) += ZR.outINV.Qhw_2013 / 365 * Date.DaysInMonth(2010, i + 1) * coeff_Um
                    End If
                Next

                Testo_legenda = My.Resources.energia_termica_richiesta_per_

            ' Day counts are copied as they are, without coeff_Um. Tabella_Riga prints the unit
            ' "giorni" for this row.
            Case E_RIGA_TABELLA.GG
                Testo_Riga = "nn"

                Select Case SingoloServizio

                    Case E_SINGOLO_SERVIZIO.H
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.ggMeseRiscaldamento(i)
                        Next
                        Testo_legenda = My.Resources.numero_giorni_di_riscaldamento


                    Case E_SINGOLO_SERVIZIO.C
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.ggMeseRaffrescamento(i)
                        Next
                        Testo_legenda = My.Resources.numero_giorni_di_raffrescament


                End Select

            Case E_RIGA_TABELLA.Qi
                Testo_Riga = IIf(legge90_lombardia, "QI", "Qint")
                Testo_legenda = My.Resources.apporti_di_energia_termica_dov

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.Qi(i) * coeff_Um
                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.Qi(i) * coeff_Um
                        Next

                End Select

            Case E_RIGA_TABELLA.Qsol_i
                Testo_Riga = IIf(legge90_lombardia, "QSI", "Qsol,w")
                Testo_legenda = My.Resources.apporti_di_energia_termica_dov0

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.Qsol_i(i) * coeff_Um
                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.Qsol_i(i) * coeff_Um
                        Next

                End Select

            Case E_RIGA_TABELLA.Qsol_e
                Testo_Riga = IIf(legge90_lombardia, "QSE", "Qsol,op")
                Testo_legenda = My.Resources.apporti_di_energia_termica_dov1

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.Qsol_e(i) * coeff_Um
                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.Qsol_e(i) * coeff_Um
                        Next

                End Select

            Case E_RIGA_TABELLA.Qgn
                Testo_Riga = IIf(legge90_lombardia, "QG", "Qgn")
                Testo_legenda = My.Resources.apporti_totali_di_energia_term

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.Qgn(i) * coeff_Um
                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.Qgn(i) * coeff_Um
                        Next

                End Select


            Case E_RIGA_TABELLA.Qd_Qg_Qu_Qa
                Testo_Riga = "Qd + Qg + Qu + Qa"
                Testo_legenda = My.Resources.scambi_di_energia_termica_tota

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        For i As Integer = 0 To 11
                            ' Under legge90_lombardia this row is not a sum of the four terms. It
                            ' is derived as QH_ht_EFF − QHv_EFF − Qr + Qsol_e for the same month.
                            If legge90_lombardia Then
                                Valore(i) = (ZR.outINV.risultatiH.QH_ht_EFF(i) - ZR.outINV.risultatiH.QHv_EFF(i) - ZR.outINV.risultatiH.Qr(i) + ZR.outINV.risultatiH.Qsol_e(i)) * coeff_Um
                            Else
                                Valore(i) = (ZR.outINV.risultatiH.Qd(i) + ZR.outINV.risultatiH.Qg(i) + ZR.outINV.risultatiH.Qu(i) + ZR.outINV.risultatiH.Qa(i)) * coeff_Um
                            End If

                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        For i As Integer = 0 To 11
                            If legge90_lombardia Then
                                Valore(i) = (ZR.outINV.risultatiC.QC_ht_EFF(i) - ZR.outINV.risultatiC.QCv_EFF(i) - ZR.outINV.risultatiC.Qr(i) + ZR.outINV.risultatiC.Qsol_e(i)) * coeff_Um
                            Else
                                Valore(i) = (ZR.outINV.risultatiC.Qd(i) + ZR.outINV.risultatiC.Qg(i) + ZR.outINV.risultatiC.Qu(i) + ZR.outINV.risultatiC.Qa(i)) * coeff_Um
                            End If
                        Next

                End Select

            Case E_RIGA_TABELLA.Qr
                Testo_Riga = IIf(legge90_lombardia, "ΔQT,R", "Qr")
                Testo_legenda = My.Resources.extraflusso_termico_dovuto_all

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.Qr(i) * coeff_Um
                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.Qr(i) * coeff_Um
                        Next
                End Select


            Case E_RIGA_TABELLA.Qhv_Qcv_EFF


                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        Testo_Riga = IIf(legge90_lombardia, "QV,adj,H", "QH,ve")

                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.QHv_EFF(i) * coeff_Um
                        Next

                        Testo_legenda = My.Resources.scambio_di_energia_termica_per

                    Case E_SINGOLO_SERVIZIO.C
                        Testo_Riga = IIf(legge90_lombardia, "QV,adj,C", "QC,ve")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.QCv_EFF(i) * coeff_Um
                        Next

                        Testo_legenda = My.Resources.scambio_di_energia_termica_per0
                End Select

            Case E_RIGA_TABELLA.QHht_QCht_EFF

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        Testo_Riga = IIf(legge90_lombardia, "QL,adj,net,H", "QH,ht")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.QH_ht_EFF(i) * coeff_Um
                        Next
                        Testo_legenda = My.Resources.scambio_di_energia_termica_tot

                    Case E_SINGOLO_SERVIZIO.C
                        Testo_Riga = IIf(legge90_lombardia, "QL,adj,net,C", "QC,ht")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.QC_ht_EFF(i) * coeff_Um
                        Next
                        Testo_legenda = My.Resources.scambio_di_energia_termica_tot0
                End Select

            ' Ratios are not scaled by coeff_Um. Tabella_Riga prints "-" for both the unit and the
            ' total of this row.
            Case E_RIGA_TABELLA.gammaH_gammaC_EFF
                Testo_legenda = My.Resources.rapporto_apporti_dispersioni

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        Testo_Riga = IIf(legge90_lombardia, "γH,adj", "gamma H")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.gammaH_EFF(i)
                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        Testo_Riga = IIf(legge90_lombardia, "γC,adj", "gamma C")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.gammaC_EFF(i)
                        Next
                End Select

            Case E_RIGA_TABELLA.etaHgn_etaCls_EFF
                Testo_legenda = My.Resources.fattore_di_utilizzazione_degli


                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        Testo_Riga = IIf(legge90_lombardia, "ηG,H,adj", "etaH,gn")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.etaH_gn_EFF(i)
                        Next

                    Case E_SINGOLO_SERVIZIO.C
                        Testo_Riga = IIf(legge90_lombardia, "ηL,H,adj", "etaC,gn")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.etaC_ls_EFF(i)
                        Next
                End Select


            Case E_RIGA_TABELLA.QHnd_QCnd
                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H
                        Testo_Riga = IIf(legge90_lombardia, "QNH,adj,fraz", "QH,nd")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiH.QH_nd(i) * coeff_Um
                        Next
                        Testo_legenda = My.Resources.fabbisogno_ideale_di_energia_t

                    Case E_SINGOLO_SERVIZIO.C
                        Testo_Riga = IIf(legge90_lombardia, "QNC,adj,fraz", "QC,nd")
                        For i As Integer = 0 To 11
                            Valore(i) = ZR.outINV.risultatiC.QC_nd(i) * coeff_Um
                        Next
                        Testo_legenda = My.Resources.fabbisogno_ideale_di_energia_t0
                End Select

        End Select

        ' Every case ends here, so the row is always written, even when nothing was filled and the
        ' values are all zero.
        Tabella_Riga()

    End Sub


    ''' <summary>
    ''' Writes one monthly data row. The cell widths (45, spacer, 25, twelve of 30, spacer, 40) must
    ''' match Tabella_Intestazione, otherwise the columns will not line up under the header.
    ''' </summary>
    Private Sub Tabella_Riga()

        On Error Resume Next

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8

        scriviCella(row, Testo_Riga, dimensioneFont, 45, Nothing, HorizontalAlignment.Left)
        scriviCellaVuota(row, dimensioneFont)
        ' The unit cell is fixed for dimensionless, day and temperature rows. All other rows take
        ' Testo_Um from the base class.
        Select Case qualeRigaTabella

            Case E_RIGA_TABELLA.gammaH_gammaC_EFF, E_RIGA_TABELLA.etaHgn_etaCls_EFF, E_RIGA_TABELLA.Conf_btrx, E_RIGA_TABELLA.Conf_Sse_i, E_RIGA_TABELLA.Conf_Sse_e
                scriviCella(row, "-", dimensioneFont, 25, Nothing, HorizontalAlignment.Center)
            Case E_RIGA_TABELLA.GG
                scriviCella(row, "giorni", dimensioneFont, 25, Nothing, HorizontalAlignment.Center)
            Case E_RIGA_TABELLA.Conf_tetaU
                scriviCella(row, "°C", dimensioneFont, 25, Nothing, HorizontalAlignment.Center)
            Case Else
                scriviCella(row, Testo_Um, dimensioneFont, 25, Nothing, HorizontalAlignment.Center)
        End Select

        For i As Integer = 0 To 11
            Dim offsetColonna As Integer = 5 + i

            ' Monthly values are formatted with two decimals in the current culture's number
            ' format.
            scriviCella(row, Valore(i).ToString("N2"), dimensioneFont, 30, Nothing, HorizontalAlignment.Right)

        Next

        scriviCellaVuota(row, dimensioneFont)
        ' A seasonal total is not meaningful for ratios, factors or temperatures, so those rows
        ' show "-". All other rows print ValoreStagionale, which is read from the base class.
        Select Case qualeRigaTabella

            Case E_RIGA_TABELLA.gammaH_gammaC_EFF, E_RIGA_TABELLA.etaHgn_etaCls_EFF, E_RIGA_TABELLA.Conf_btrx, E_RIGA_TABELLA.Conf_tetaU, E_RIGA_TABELLA.Conf_Sse_i, E_RIGA_TABELLA.Conf_Sse_e
                scriviCella(row, "-", dimensioneFont, 40, Nothing, HorizontalAlignment.Right)
            Case Else
                scriviCella(row, ValoreStagionale.ToString("N2"), dimensioneFont, 40, Nothing, HorizontalAlignment.Right)
        End Select

        ' Keyed by the displayed symbol, so a symbol that repeats across zones appears once in the
        ' legend with the first description stored.
        If Not dictLegenda.ContainsKey(Testo_Riga) Then dictLegenda.Add(Testo_Riga, Testo_legenda)

    End Sub


    ''' <summary>
    ''' Header row with a grey background. The cell count and widths mirror Tabella_Riga so the
    ''' month labels sit over the value columns.
    ''' </summary>
    Private Sub Tabella_Intestazione()

        On Error Resume Next


        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8





        scriviCella(row, " ", dimensioneFont, 45, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCellaVuota(row, dimensioneFont)
        scriviCella(row, "Um", dimensioneFont, 25, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)

        scriviCella(row, "GEN", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "FEB", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "MAR", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "APR", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "MAG", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "GIU", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "LUG", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "AGO", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "SET", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "OTT", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "NOV", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "DIC", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)


        scriviCellaVuota(row, dimensioneFont)
        scriviCella(row, "TOTALI", dimensioneFont, 40, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)


    End Sub

    ''' <summary>
    ''' Writes the fixed sequence of twelve monthly rows for a heating or cooling zone. The order
    ''' here is the order in which the rows appear in the document.
    ''' </summary>
    Private Sub TabellaHC(ByVal ZR As clZonaRiscaldata_11300)


        qualeRigaTabella = E_RIGA_TABELLA.GG
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.Qi
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.Qsol_i
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.Qsol_e
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.Qgn
        Riga_ZR(ZR)


        qualeRigaTabella = E_RIGA_TABELLA.Qd_Qg_Qu_Qa
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.Qr
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.Qhv_Qcv_EFF
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.QHht_QCht_EFF
        Riga_ZR(ZR)


        qualeRigaTabella = E_RIGA_TABELLA.gammaH_gammaC_EFF
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.etaHgn_etaCls_EFF
        Riga_ZR(ZR)

        qualeRigaTabella = E_RIGA_TABELLA.QHnd_QCnd
        Riga_ZR(ZR)

    End Sub

    ''' <summary>
    ''' Writes one parameter row of the hot-water table (label 105, spacer 2, unit 30, value 30).
    ''' These widths differ from the monthly layout and match TabellaW_Intestazione.
    ''' </summary>
    Private Sub TabellaW_Riga(ByVal Testo As String, ByVal UM As String, ByVal valore As Double)

        On Error Resume Next
        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8

        scriviCella(row, Testo, dimensioneFont, 105, Nothing, HorizontalAlignment.Left)
        scriviCellaVuota(row, 2)
        scriviCella(row, UM, dimensioneFont, 30, Nothing, HorizontalAlignment.Center)
        scriviCella(row, valore.ToString("N2"), dimensioneFont, 30, Nothing, HorizontalAlignment.Right)

    End Sub


    Private Sub TabellaW_Intestazione()


        On Error Resume Next

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8
        scriviCella(row, "", dimensioneFont, 105, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCellaVuota(row, 2)
        scriviCella(row, "Um", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)
        scriviCella(row, "", dimensioneFont, 30, System.Drawing.Color.FromArgb(213, 213, 213), HorizontalAlignment.Center)

    End Sub

    ''' <summary>
    ''' Writes the hot-water parameter table for one zone: delivery and inlet temperatures, zone and
    ''' unit useful areas, and the daily water volume.
    ''' </summary>
    Private Sub TabellaW(ByVal ZR As clZonaRiscaldata_11300)

        On Error Resume Next

        TabellaW_Intestazione()

        TabellaW_Riga(My.Resources.T_di_erogazione, "°C", ZR.tetaEr)
        TabellaW_Riga(My.Resources.T_acqua_in_ingresso, "°C", IIf(legge90_lombardia, ZR._tetaO, clZonaRiscaldata_11300.tetaO(progettoCorrente)))

        ' The zone's useful area is looked up by id in the project's 1-based zone list. If no id
        ' matches, it stays 0.
        Dim SupUtileZona As Double = 0
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            With progettoCorrente.IstanzaProprieta.gb_Zone(i)
                If .id = ZR.Id Then
                    SupUtileZona = .SUtile
                    Exit For
                End If
            End With
        Next

        TabellaW_Riga(My.Resources.Sup_utile_zona, "m²", SupUtileZona)


        TabellaW_Riga(My.Resources.Sup_utile_unità_immobiliare, "m²", ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS)


        Dim volumeAcqua As Double = 0

        ' Residential zones show only the first stored volume, or 0 if the list is empty.
        ' Non-residential zones under legge90_lombardia sum all stored volumes.
        If ZR.E_Residenziale Then
            If ZR.outINV.Qhw_2013_Vw.Count > 0 Then
                volumeAcqua = ZR.outINV.Qhw_2013_Vw(0)
            End If
        Else
            If legge90_lombardia Then
                For Each vol_acqua As Double In ZR.outINV.Qhw_2013_Vw
                    volumeAcqua += vol_acqua
                Next
            Else

                ' The memo holds "type;Nu" pairs. The loop reads values(i-1) as the type and
                ' values(i) as Nu, and the extra i += 1 together with Next moves i by 2. Example:
                ' "3;10;5;20" reads pairs (3,10) and (5,20), then stops at i = 5.
                Dim values() As String = Split(ZR.MEMO_TipoAttivitaACS_2013, ";")

                For i As Integer = 1 To values.Length - 1

                    Dim tipoattivita As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = CInt(values(i - 1))

                    Dim Nu As Double = Val(values(i))

                    ' For this activity type the user count is replaced by the zone's useful area.
                    If tipoattivita = mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013.Esercizio_commerciale_senza_obbligo_servizi_igienici Then
                        Nu = ZR.SupUtile
                    End If

                    Dim a As Double = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aA(tipoattivita)
                    ' Each pair is appended to the zone's result lists, so every call adds another
                    ' set of entries to Qhw_2013_Nu, Qhw_2013_a and Qhw_2013_Vw.
                    ZR.outINV.Qhw_2013_Nu.Add(Nu)
                    ZR.outINV.Qhw_2013_a.Add(a)
                    ZR.outINV.Qhw_2013_Vw.Add(Nu * a)

                    volumeAcqua += Nu * a
                    i += 1
                Next
            End If
        End If

        TabellaW_Riga(My.Resources.Vol_d_acqua_dell_unità_Vw, My.Resources.l_giorno, volumeAcqua)

    End Sub

    ''' <summary>
    ''' Calls Grid_Cella_RigaSottoNera on the current grid row nRiga for cells 2, 4 and 5, skipping
    ''' cells 1 and 3.
    ''' </summary>
    Private Sub TabellaW_Chiusura()

        On Error Resume Next

        For nCella As Integer = 1 To 5

            If nCella = 1 OrElse nCella = 3 Then Continue For
            Grid_Cella_RigaSottoNera(nRiga, nCella)

        Next

    End Sub

    ''' <summary>
    ''' Writes btr,x, Teta U and Qr for every bordering zone. The last two rows are the Sse
    ''' coefficients for a solar greenhouse, or the solar gains for an unheated zone.
    ''' </summary>
    Private Sub TabellaZNR_Serra(ByVal ZNR_Serra As clZonaConfinante)


        qualeRigaTabella = E_RIGA_TABELLA.Conf_btrx
        Riga_ZNR(ZNR_Serra)

        qualeRigaTabella = E_RIGA_TABELLA.Conf_tetaU
        Riga_ZNR(ZNR_Serra)

        qualeRigaTabella = E_RIGA_TABELLA.Conf_Qr
        Riga_ZNR(ZNR_Serra)

        If ZNR_Serra.EUnaSerraSolare Then

            qualeRigaTabella = E_RIGA_TABELLA.Conf_Sse_i
            Riga_ZNR(ZNR_Serra)

            qualeRigaTabella = E_RIGA_TABELLA.Conf_Sse_e
            Riga_ZNR(ZNR_Serra)



        Else

            qualeRigaTabella = E_RIGA_TABELLA.Conf_Qsol_i
            Riga_ZNR(ZNR_Serra)

            qualeRigaTabella = E_RIGA_TABELLA.Conf_Qsol_e
            Riga_ZNR(ZNR_Serra)

        End If


    End Sub


    ''' <summary>
    ''' Counterpart of Riga_ZR for bordering zones. It fills Valore from outINV_ZNR_Serra, choosing
    ''' heating or cooling data by SingoloServizio, and then writes the row.
    ''' </summary>
    Private Sub Riga_ZNR(ByVal ZNR_Serra As clZonaConfinante)

        On Error Resume Next

        Array.Clear(Valore, 0, 12)

        Select Case qualeRigaTabella

            Case E_RIGA_TABELLA.Conf_btrx
                Testo_Riga = "btr,x"
                Testo_legenda = My.Resources.fattore_di_correzione_dello_sc

                Select Case SingoloServizio
                    Case E_SINGOLO_SERVIZIO.H

                        ' btr,x is a single value, so the same number is repeated in all twelve
                        ' monthly cells. Its total cell shows "-".
                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Btr_x_Risc_2013
                        Next


                    Case E_SINGOLO_SERVIZIO.C

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Btr_x_Raff_2013
                        Next


                End Select

            Case E_RIGA_TABELLA.Conf_tetaU
                Testo_Riga = "Teta U"
                Testo_legenda = My.Resources.temperatura_dell_ambiente_conf

                Select Case SingoloServizio

                    Case E_SINGOLO_SERVIZIO.H

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.TetaU_Risc(i)
                        Next


                    Case E_SINGOLO_SERVIZIO.C

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.TetaU_Raff(i)
                        Next

                End Select

            Case E_RIGA_TABELLA.Conf_Qr
                Testo_Riga = "Qr"
                Testo_legenda = My.Resources.extraflusso_termico_dovuto_all

                Select Case SingoloServizio

                    Case E_SINGOLO_SERVIZIO.H

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qr_Risc_2013(i) * coeff_Um
                        Next


                    Case E_SINGOLO_SERVIZIO.C

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qr_Raff_2013(i) * coeff_Um
                        Next

                End Select


            Case E_RIGA_TABELLA.Conf_Qsol_i
                Testo_Riga = "Qsol,i"
                Testo_legenda = My.Resources.apporti_di_energia_termica_dov0

                Select Case SingoloServizio

                    Case E_SINGOLO_SERVIZIO.H

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_i_risc(i) * coeff_Um
                        Next


                    Case E_SINGOLO_SERVIZIO.C

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_i_raff(i) * coeff_Um
                        Next

                End Select

            Case E_RIGA_TABELLA.Conf_Qsol_e
                Testo_Riga = "Qsol,e"
                Testo_legenda = My.Resources.apporti_di_energia_termica_dov1

                Select Case SingoloServizio

                    Case E_SINGOLO_SERVIZIO.H

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_e_risc(i) * coeff_Um
                        Next


                    Case E_SINGOLO_SERVIZIO.C

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_e_raff(i) * coeff_Um

                        Next

                End Select

            Case E_RIGA_TABELLA.Conf_Sse_i
                Testo_Riga = "Sse,i"
                Testo_legenda = My.Resources.coefficiente_moltiplicativo_de

                Select Case SingoloServizio

                    Case E_SINGOLO_SERVIZIO.H

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.coeff_Sse_i_Risc(i)
                        Next


                    Case E_SINGOLO_SERVIZIO.C

                        For i As Integer = 0 To 11
                            Valore(i) = ZNR_Serra.outINV_ZNR_Serra.coeff_Sse_i_Raff(i)
                        Next

                End Select

            Case E_RIGA_TABELLA.Conf_Sse_e
                Testo_Riga = "Sse,e"
                Testo_legenda = My.Resources.coefficiente_moltiplicativo_de0

                ' Unlike the other rows, this coefficient has no heating/cooling split, so it is
                ' filled the same way for either service.
                For i As Integer = 0 To 11
                    Valore(i) = ZNR_Serra.outINV_ZNR_Serra.coeff_Sse_e(i)
                Next

        End Select

        Tabella_Riga()


    End Sub

    ''' <summary>
    ''' Saves in the legacy Word .doc format and then closes the document, so the instance cannot be
    ''' used for another report.
    ''' </summary>
    Public Sub salva(ByVal nomeFile As String)

        document.Save(nomeFile, Syncfusion.DocIO.FormatType.Doc)

        document.Close()

    End Sub


    ''' <summary>
    ''' These four helpers forward to GestoreSyncfusion, always passing the shared table so the rows
    ''' are appended in call order.
    ''' </summary>
    Private Sub aggiungiTitoloVerde(ByVal titolo As String)
        TERMOLOG.Strumenti.GestoreSyncfusion.aggiungiTitoloVerde(table, titolo)
    End Sub


    Private Sub TitoloTabella(ByVal Titolo As String)
        TERMOLOG.Strumenti.GestoreSyncfusion.titoloTabella(table, Titolo)
    End Sub

    Private Sub rigaVuotaPiccola()
        TERMOLOG.Strumenti.GestoreSyncfusion.rigaVuotaPiccola(table)
    End Sub

    Private Sub rigaVuota()
        TERMOLOG.Strumenti.GestoreSyncfusion.rigaVuota(table)
    End Sub


    ''' <summary>
    ''' Prints the collected symbols, if there are any: a "Legenda" row 350 wide, then one row per
    ''' entry with the symbol (50) and its description (300), followed by a blank row.
    ''' </summary>
    Private Sub stampaLegenda()

        ' With no entries the legend header is left out entirely. This is what happens in the
        ' bordering-zone section when it is skipped.
        If dictLegenda.Count = 0 Then Exit Sub

        row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8
        scriviCellaLegenda(row, "Legenda", dimensioneFont, 350, Nothing, HorizontalAlignment.Left)

        For Each kvp In dictLegenda
            row = table.AddRow(True, False)
            row.HeightType = TableRowHeightType.Exactly
            row.Height = 8
            scriviCellaLegenda(row, kvp.Key, dimensioneFont, 50, Nothing, HorizontalAlignment.Left)
            scriviCellaLegenda(row, kvp.Value, dimensioneFont, 300, Nothing, HorizontalAlignment.Left)
        Next

        rigaVuota()

    End Sub

End Class
