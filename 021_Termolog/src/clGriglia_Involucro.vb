' Builds report tables on a Syncfusion grid showing monthly envelope results for one service,
' chosen when the object is built: H, C or W. CreazioneTabelle drives the output. For each heated
' zone, sorted by description, it writes a title, a header row, one row per quantity and a closing
' border. For H and C outside the legge90_lombardia mode, it then adds a table for each adjacent
' zone or solar greenhouse. Each data row is made in two steps that share class state: the caller
' sets qualeRigaTabella, Riga_ZR or Riga_ZNR fills the inherited Valore array and label texts, and
' Tabella_Riga writes them into the next grid row. Row position, unit factor and border helpers
' come from clGriglia_Base.
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi.Edificio
Imports TERMOLOG.Archivi


''' <summary>
''' Grid report of envelope results for one service; all table layout depends on the E_COLONNA
''' indexes and on nColonne being set to the last column.
''' </summary>
Public Class clGriglia_Involucro
    Inherits clGriglia_Base




    ''' <summary>
    ''' Service selected at construction; every Select Case in the row builders branches on it, and
    ''' for W only the Qhw row is filled through Riga_ZR.
    ''' </summary>
    Dim SingoloServizio As clDati.E_SINGOLO_SERVIZIO
    ''' <summary>
    ''' Shared selector telling Riga_ZR, Riga_ZNR and Tabella_Riga which row is being built; it must
    ''' be assigned before each of those calls, because they read it rather than take it as a
    ''' parameter.
    ''' </summary>
    Private qualeRigaTabella As E_RIGA_TABELLA

    ''' <summary>
    ''' Grid column indexes starting at 1. Gen..Dic are contiguous, so month index i (0..11) maps to
    ''' column i + Gen, e.g. 0 to 5 and 11 to 16. The Spazio_* columns are narrow spacers that the
    ''' border loops leave undrawn.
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
    ''' Row kinds. The first group forms the H/C zone table, Qhw is the only monthly row for W, and
    ''' the Conf_* members are rows of the adjacent-zone tables.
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
    ''' The base constructor receives fixed extra arguments; only the service and the column count
    ''' are stored here.
    ''' </summary>
    Sub New(_SingoloServizio As clDati.E_SINGOLO_SERVIZIO,
            _Edificio As Archivi.Edificio.Edificio,
            _progettoCorrente As Archivi.clProgetto,
            _folderTemp As String,
            _Grid As GridControl,
            Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing,
            Optional Diagnosi As Boolean = False,
            Optional _StoCalcolandoScenarioMigliorato As Boolean = False, Optional _GUID_SCENARIO_ As String = "", Optional _tailored2 As Boolean = False)

        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, False, "", True, Diagnosi, False, _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)

        SingoloServizio = _SingoloServizio


        ' Legenda is 20, so every loop running from Spazio_inizio to nColonne covers all 20
        ' columns.
        nColonne = E_COLONNA.Legenda
    End Sub

    ''' <summary>
    ''' Sets fixed pixel widths. The twelve month columns total 12 x 58.5 = 702.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()

        ' Any failing width assignment is skipped and the remaining ones still run.
        On Error Resume Next

        'larghezze colonne********************************************************
        _Grid.ColWidths(E_COLONNA.Spazio_inizio) = 8
        _Grid.ColWidths(E_COLONNA.Cosa) = 150
        _Grid.ColWidths(E_COLONNA.Um) = 50


        _Grid.ColWidths(E_COLONNA.Legenda) = 547

        _Grid.ColWidths(E_COLONNA.Spazio_1) = 10
        _Grid.ColWidths(E_COLONNA.Spazio_2) = 10
        _Grid.ColWidths(E_COLONNA.Spazio_3) = 10

        Dim UnaColonnaStd = 58.5

        ' Relies on Gen..Dic being consecutive enum values.
        For i = E_COLONNA.Gen To E_COLONNA.Dic
            _Grid.ColWidths(i) = UnaColonnaStd
        Next
        'larghezze colonne********************************************************

    End Sub

    ''' <summary>
    ''' Fills the whole grid for the selected service. The number of AvanzaProgress calls matches
    ''' the Maximum computed below.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        ' With On Error Resume Next, a zone whose data throws still lets the loop continue to the
        ' next statement.
        On Error Resume Next

        If ProgressBar IsNot Nothing Then
            ' One step for the initial grid setup plus one per heated zone. Example: 3 zones and,
            ' for H/C outside legge90_lombardia, 2 adjacent zones give a Maximum of 6.
            ProgressBar.Maximum = 1 + DettagliInvolucro.outINV_ZoneRiscaldate.Count

            If Not legge90_lombardia Then
                ' Adjacent zones add steps only when their tables will actually be drawn, using
                ' the same condition as the block further down.
                If Not SingoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then
                    ProgressBar.Maximum += DettagliInvolucro.outINV_ZNR_e_SerreSolari.Count


                End If
            End If
            ProgressBar.Value = 0
        End If

        ' Bracketing all writes with BeginUpdate/EndUpdate stops the grid from repainting after
        ' each cell.
        _Grid.BeginUpdate()

        InitGrid()

        AvanzaProgress()

        aggiungiRigaPiccola()


        Select Case SingoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                TitoloVerde_Commento(My.Resources.RISCALDAMENTO_Fabbisogni_di_in, "", 2, 18, True)
            Case clDati.E_SINGOLO_SERVIZIO.C
                TitoloVerde_Commento(My.Resources.RAFFRESCAMENTO_Fabbisogni_di_i, "", 2, 18, True)
            Case clDati.E_SINGOLO_SERVIZIO.W
                TitoloVerde_Commento(My.Resources.ACQUA_CALDA_SANITARIA_Risultat, "", 2, 18, True)
        End Select

        ' Zones are shown alphabetically by Descrizione, whatever their order in the source list.
        For Each ZR In DettagliInvolucro.outINV_ZoneRiscaldate.OrderBy(Function(x) x.Descrizione)
            Select Case SingoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H, clDati.E_SINGOLO_SERVIZIO.C
                    ' For H and C, the title spans columns 2 to 18 (Cosa to Totale), followed by
                    ' the monthly table.
                    TitoloTabella(ZR.Descrizione, 2, 18)
                    Tabella_Intestazione()
                    TabellaHC(ZR)
                    Tabella_Chiusura()

                    aggiungiRiga()

                Case clDati.E_SINGOLO_SERVIZIO.W

                    ' Zones without domestic hot water get no table. AvanzaProgress below still
                    ' runs for them, so the progress count stays aligned.
                    If Not ZR.boolACSassente Then
                        TitoloTabella(ZR.Descrizione, 2, 18)

                        ' W produces two tables per zone: a one-column summary of parameters, then
                        ' a monthly table holding only the Qhw row.
                        TabellaW(ZR)

                        aggiungiRiga()

                        Tabella_Intestazione()
                        ' Must be set before Riga_ZR, which reads it to pick the Qhw branch.
                        qualeRigaTabella = E_RIGA_TABELLA.Qhw
                        Riga_ZR(ZR)
                        Tabella_Chiusura()

                        aggiungiRiga()
                    End If

            End Select
            AvanzaProgress()
        Next


        ' Adjacent-zone tables appear only for H and C and only outside the legge90_lombardia
        ' mode.
        If Not legge90_lombardia Then
            If Not SingoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then

                TitoloVerde_Commento(My.Resources.Ambienti_confinanti, "", 2, 18, True)
                For Each ZNR_Serra In DettagliInvolucro.outINV_ZNR_e_SerreSolari
                    ' The title prefix separates solar greenhouses from unheated zones.
                    ' TabellaZNR_Serra picks a different last pair of rows for each.
                    If ZNR_Serra.EUnaSerraSolare Then
                        TitoloTabella(My.Resources.SERRA_SOLARE & ZNR_Serra.Descrizione, 2, 18)
                    Else
                        TitoloTabella(My.Resources.ZONA_NON_RISCALDATA & ZNR_Serra.Descrizione, 2, 18)
                    End If

                    Tabella_Intestazione()

                    TabellaZNR_Serra(ZNR_Serra)

                    Tabella_Chiusura()

                    aggiungiRiga()


                    AvanzaProgress()
                Next

            End If

        End If

        _Grid.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills Valore, Testo_Riga and Testo_legenda for the row named by qualeRigaTabella, then
    ''' appends that row through Tabella_Riga. Symbols use the legge90_lombardia notation when that
    ''' mode is on.
    ''' </summary>
    Private Sub Riga_ZR(ZR As Archivi.Edificio.clZonaRiscaldata_11300)

        On Error Resume Next
        ' Resets the 12 monthly slots. A branch that throws, or that does not match the service,
        ' therefore leaves zeros instead of the previous row's values.
        Array.Clear(Me.Valore, 0, 12)

        Select Case qualeRigaTabella
            Case E_RIGA_TABELLA.Qhw
                Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QNW,m", "Qw"))

                ' The += after clearing acts as a plain assignment.
                For i = 0 To 11
                    '[Wh/m²] x (1/2.78 0.001) x sup = [kWh/m²]*sup = [kWh]
                    If CalcoloOrario Then
                        ' Uses the zone's own monthly values only in hourly calculation with a
                        ' specified Qw. Otherwise it spreads the annual value by days.
                        If ZR.QwSpecificato Then
                            Valore(i) += ZR.Qwnd_mensile(i) * coeff_Um * 3.6
                        Else
                            ' Annual need per day times the days in the month. The fixed non-leap
                            ' year 2010 makes the months add up to 365 days, so the twelve values
                            ' sum back to the annual total. Example: 3650 gives 310 for January
                            ' and 280 for February, before coeff_Um.
                            Valore(i) += ZR.outINV.Qhw_2013 / 365 * DateTime.DaysInMonth(2010, i + 1) * coeff_Um
                        End If
                    Else
                        Valore(i) += ZR.outINV.Qhw_2013 / 365 * DateTime.DaysInMonth(2010, i + 1) * coeff_Um
                    End If
                Next

                Me.Testo_legenda = My.Resources.energia_termica_richiesta_per_
            Case E_RIGA_TABELLA.GG
                ' Day counts are not multiplied by coeff_Um, unlike the energy rows.
                Me.Testo_Riga = "nn"

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.ggMeseRiscaldamento(i)
                        Next
                        Me.Testo_legenda = My.Resources.numero_giorni_di_riscaldamento
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.ggMeseRaffrescamento(i)
                        Next
                        Me.Testo_legenda = My.Resources.numero_giorni_di_raffrescament
                End Select

            Case E_RIGA_TABELLA.Qi
                Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QI", "Qint"))

                Me.Testo_legenda = My.Resources.apporti_di_energia_termica_dov

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.Qi(i) * coeff_Um
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.Qi(i) * coeff_Um
                        Next
                End Select

            Case E_RIGA_TABELLA.Qsol_i
                Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QSI", "Qsol,w"))

                Me.Testo_legenda = My.Resources.apporti_di_energia_termica_dov0

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.Qsol_i(i) * coeff_Um
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.Qsol_i(i) * coeff_Um
                        Next
                End Select


            Case E_RIGA_TABELLA.Qsol_e
                Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QSE", "Qsol,op"))

                Me.Testo_legenda = My.Resources.apporti_di_energia_termica_dov1

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.Qsol_e(i) * coeff_Um
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.Qsol_e(i) * coeff_Um
                        Next
                End Select

            Case E_RIGA_TABELLA.Qgn
                Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QG", "Qgn"))

                Me.Testo_legenda = My.Resources.apporti_totali_di_energia_term

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.Qgn(i) * coeff_Um
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.Qgn(i) * coeff_Um
                        Next
                End Select

            Case E_RIGA_TABELLA.Qd_Qg_Qu_Qa
                Me.Testo_Riga = "Qd + Qg + Qu + Qa"

                Me.Testo_legenda = My.Resources.scambi_di_energia_termica_tota

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            If legge90_lombardia Then
                                ' In legge90_lombardia mode the row is derived rather than summed:
                                ' ht minus ventilation minus Qr plus Qsol_e. Example: 1000 - 300 -
                                ' 50 + 20 = 670 before coeff_Um.
                                Me.Valore(i) = (ZR.outINV.risultatiH.QH_ht_EFF(i) - ZR.outINV.risultatiH.QHv_EFF(i) - ZR.outINV.risultatiH.Qr(i) + ZR.outINV.risultatiH.Qsol_e(i)) * coeff_Um
                            Else
                                Me.Valore(i) = (ZR.outINV.risultatiH.Qd(i) + ZR.outINV.risultatiH.Qg(i) + ZR.outINV.risultatiH.Qu(i) + ZR.outINV.risultatiH.Qa(i)) * coeff_Um
                            End If
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            If legge90_lombardia Then
                                Me.Valore(i) = (ZR.outINV.risultatiC.QC_ht_EFF(i) - ZR.outINV.risultatiC.QCv_EFF(i) - ZR.outINV.risultatiC.Qr(i) + ZR.outINV.risultatiC.Qsol_e(i)) * coeff_Um
                            Else
                                Me.Valore(i) = (ZR.outINV.risultatiC.Qd(i) + ZR.outINV.risultatiC.Qg(i) + ZR.outINV.risultatiC.Qu(i) + ZR.outINV.risultatiC.Qa(i)) * coeff_Um
                            End If
                        Next
                End Select


            Case E_RIGA_TABELLA.Qr
                Me.Testo_Riga = CStr(IIf(legge90_lombardia, "ΔQT,R", "Qr"))

                Me.Testo_legenda = My.Resources.extraflusso_termico_dovuto_all

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.Qr(i) * coeff_Um
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.Qr(i) * coeff_Um
                        Next
                End Select


            Case E_RIGA_TABELLA.Qhv_Qcv_EFF

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QV,adj,H", "QH,ve"))

                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.QHv_EFF(i) * coeff_Um
                        Next

                        Me.Testo_legenda = My.Resources.scambio_di_energia_termica_per
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QV,adj,C", "QC,ve"))

                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.QCv_EFF(i) * coeff_Um
                        Next

                        Me.Testo_legenda = My.Resources.scambio_di_energia_termica_per0
                End Select


            Case E_RIGA_TABELLA.QHht_QCht_EFF
                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QL,adj,net,H", "QH,ht"))


                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.QH_ht_EFF(i) * coeff_Um
                        Next

                        Me.Testo_legenda = My.Resources.scambio_di_energia_termica_tot

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QL,adj,net,C", "QC,ht"))


                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.QC_ht_EFF(i) * coeff_Um
                        Next

                        Me.Testo_legenda = My.Resources.scambio_di_energia_termica_tot0

                End Select

            ' Ratio rows (gamma, eta) are dimensionless and not scaled by coeff_Um. Tabella_Riga
            ' shows "-" for both their unit and their total.
            Case E_RIGA_TABELLA.gammaH_gammaC_EFF

                Me.Testo_legenda = My.Resources.rapporto_apporti_dispersioni

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "γH,adj", "gamma H"))
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.gammaH_EFF(i)
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "γC,adj", "gamma C"))
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.gammaC_EFF(i)
                        Next

                End Select

            Case E_RIGA_TABELLA.etaHgn_etaCls_EFF

                Me.Testo_legenda = My.Resources.fattore_di_utilizzazione_degli

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "ηG,H,adj", "etaH,gn"))
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.etaH_gn_EFF(i)
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "ηL,H,adj", "etaC,gn"))
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.etaC_ls_EFF(i)
                        Next

                End Select


            Case E_RIGA_TABELLA.QHnd_QCnd
                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QNH,adj,fraz", "QH,nd"))
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiH.QH_nd(i) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_ideale_di_energia_t
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Me.Testo_Riga = CStr(IIf(legge90_lombardia, "QNC,adj,fraz", "QC,nd"))
                        For i = 0 To 11
                            Me.Valore(i) = ZR.outINV.risultatiC.QC_nd(i) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_ideale_di_energia_t0
                End Select

        End Select

        ' Writes the row from the state just set. Every branch above only prepares values.
        Tabella_Riga()
    End Sub

    ''' <summary>
    ''' Draws a black bottom border on the last written row (nRiga), closing the table. It must run
    ''' after the final data row and before aggiungiRiga moves nRiga.
    ''' </summary>
    Private Sub Tabella_Chiusura()
        On Error Resume Next

        For i = E_COLONNA.Spazio_inizio To nColonne
            Select Case i
                ' Spacer columns get no border, so the table frame shows gaps between column
                ' groups.
                Case E_COLONNA.Spazio_inizio,
                    E_COLONNA.Spazio_1,
                    E_COLONNA.Spazio_2,
                    E_COLONNA.Spazio_3

                Case Else
                    Grid_Cella_RigaSottoNera(nRiga, i)

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Appends one grid row and writes the label, unit, twelve monthly values, total and legend
    ''' from the shared fields, then draws its borders.
    ''' </summary>
    Private Sub Tabella_Riga()
        On Error Resume Next

        aggiungiRiga()

        Grid(nRiga, E_COLONNA.Cosa).Text = Testo_Riga
        Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

        ' The unit depends on the row kind. Ratios show "-", day counts "giorni", the adjacent
        ' temperature "°C", and everything else the inherited Testo_Um.
        Select Case qualeRigaTabella
            Case E_RIGA_TABELLA.gammaH_gammaC_EFF,
                E_RIGA_TABELLA.etaHgn_etaCls_EFF,
                E_RIGA_TABELLA.Conf_btrx,
                E_RIGA_TABELLA.Conf_Sse_i,
                E_RIGA_TABELLA.Conf_Sse_e

                Grid(nRiga, E_COLONNA.Um).Text = "-"

            Case E_RIGA_TABELLA.GG
                Grid(nRiga, E_COLONNA.Um).Text = "giorni"

            Case E_RIGA_TABELLA.Conf_tetaU
                Grid(nRiga, E_COLONNA.Um).Text = "°C"


            Case Else

                Grid(nRiga, E_COLONNA.Um).Text = Testo_Um
        End Select


        Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center


        'dati rappresentati in 12 mesi
        Dim nColonnaRelativa As Integer
        ' Month i goes to column Gen + i. Values are stored typed as Double, so the grid handles
        ' their formatting.
        For i = 0 To 11

            nColonnaRelativa = i + E_COLONNA.Gen

            Grid(nRiga, nColonnaRelativa).CellValue = Valore(i)
            Grid(nRiga, nColonnaRelativa).CellValueType = GetType(Double)
        Next

        ' Ratios, correction factors and temperatures get "-" in the total column. All other rows
        ' show the inherited ValoreStagionale.
        Select Case qualeRigaTabella
            Case E_RIGA_TABELLA.gammaH_gammaC_EFF,
                 E_RIGA_TABELLA.etaHgn_etaCls_EFF,
                  E_RIGA_TABELLA.Conf_btrx,
                E_RIGA_TABELLA.Conf_tetaU,
                 E_RIGA_TABELLA.Conf_Sse_i,
                E_RIGA_TABELLA.Conf_Sse_e

                Grid(nRiga, E_COLONNA.Totale).Text = "-"

            Case Else
                Grid(nRiga, E_COLONNA.Totale).CellValue = ValoreStagionale
                Grid(nRiga, E_COLONNA.Totale).CellValueType = GetType(Double)
        End Select

        Grid(nRiga, E_COLONNA.Legenda).Text = Testo_legenda
        ' A row tooltip joins the symbol and the legend, so the text stays readable when the
        ' Legenda column is hidden.
        Grid.RowStyles(nRiga).CellTipText = Grid(nRiga, E_COLONNA.Cosa).Text & " - " & Testo_legenda

        Grid(nRiga, E_COLONNA.Legenda).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Left black borders go on Cosa, Um, Totale and Legenda only, marking the column groups.
        ' Every non-spacer cell gets a grey bottom line and a black right line.
        For i = E_COLONNA.Spazio_inizio To nColonne
            Select Case i
                Case E_COLONNA.Cosa,
                    E_COLONNA.Um,
                    E_COLONNA.Totale,
                    E_COLONNA.Legenda

                    Grid_Cella_RigaSinistraNera(nRiga, i)
            End Select
            Select Case i
                Case E_COLONNA.Spazio_inizio,
                    E_COLONNA.Spazio_1,
                    E_COLONNA.Spazio_2,
                    E_COLONNA.Spazio_3

                Case Else
                    Grid_Cella_RigaSottoGrigia(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Appends the header row with month abbreviations, framed with black borders and light grey
    ''' fill on every non-spacer cell.
    ''' </summary>
    Private Sub Tabella_Intestazione()
        On Error Resume Next

        aggiungiRiga()

        ' Centres the whole header row through its row style instead of cell by cell.
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center


        Grid(nRiga, E_COLONNA.Um).Text = "Um"
        Grid(nRiga, E_COLONNA.Gen).Text = "GEN"
        Grid(nRiga, E_COLONNA.Feb).Text = "FEB"
        Grid(nRiga, E_COLONNA.Mar).Text = "MAR"
        Grid(nRiga, E_COLONNA.Apr).Text = "APR"
        Grid(nRiga, E_COLONNA.Mag).Text = "MAG"
        Grid(nRiga, E_COLONNA.Giu).Text = "GIU"
        Grid(nRiga, E_COLONNA.Lug).Text = "LUG"
        Grid(nRiga, E_COLONNA.Ago).Text = "AGO"
        Grid(nRiga, E_COLONNA.Sett).Text = "SET"
        Grid(nRiga, E_COLONNA.Ott).Text = "OTT"
        Grid(nRiga, E_COLONNA.Nov).Text = "NOV"
        Grid(nRiga, E_COLONNA.Dic).Text = "DIC"
        Grid(nRiga, E_COLONNA.Totale).Text = "TOTALI"
        Grid(nRiga, E_COLONNA.Legenda).Text = "LEGENDA"

        For i As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne
            Select Case i
                Case E_COLONNA.Cosa,
                    E_COLONNA.Um,
                    E_COLONNA.Totale,
                    E_COLONNA.Legenda

                    Grid_Cella_RigaSinistraNera(nRiga, i)
            End Select

            Select Case i
                Case E_COLONNA.Spazio_inizio,
                    E_COLONNA.Spazio_1,
                    E_COLONNA.Spazio_2,
                    E_COLONNA.Spazio_3

                Case Else
                    Grid_Cella_RigaSopraNera(nRiga, i)
                    Grid_Cella_RigaSottoNera(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)

            End Select


        Next
    End Sub

    ''' <summary>
    ''' True hides the legend column and False shows it again.
    ''' </summary>
    Sub MostraNascondiLegenda(valore As Boolean)
        Grid.HideCols(E_COLONNA.Legenda) = valore
    End Sub


    ''' <summary>
    ''' Fixed row order of the H/C zone table. Each pair sets the selector and then calls Riga_ZR,
    ''' which reads it.
    ''' </summary>
    Private Sub TabellaHC(ZR As Archivi.Edificio.clZonaRiscaldata_11300)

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
    ''' One row of the W summary table. It uses only columns Spazio_inizio to Gen, with the value
    ''' placed in the Gen column.
    ''' </summary>
    Private Sub TabellaW_Riga(Testo As String, UM As String, valoreCella As Double)
        On Error Resume Next

        aggiungiRiga()
        Grid(nRiga, E_COLONNA.Cosa).Text = Testo
        Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid(nRiga, E_COLONNA.Um).Text = UM
        Grid(nRiga, E_COLONNA.Um).HorizontalAlignment = GridHorizontalAlignment.Center


        Grid(nRiga, E_COLONNA.Gen).CellValue = valoreCella
        Grid(nRiga, E_COLONNA.Gen).CellValueType = GetType(Double)

        ' Same border rules as Tabella_Riga, limited to the first five columns. Spazio_1 stays
        ' unframed.
        For i = E_COLONNA.Spazio_inizio To E_COLONNA.Gen
            Select Case i
                Case E_COLONNA.Cosa,
                    E_COLONNA.Um

                    Grid_Cella_RigaSinistraNera(nRiga, i)
            End Select

            Select Case i
                Case E_COLONNA.Spazio_inizio,
                    E_COLONNA.Spazio_1

                Case Else
                    Grid_Cella_RigaSottoGrigia(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)

            End Select
        Next

    End Sub

    ''' <summary>
    ''' Header for the W summary table. The Gen header is left empty because the column holds a
    ''' single value, not January.
    ''' </summary>
    Private Sub TabellaW_Intestazione()
        On Error Resume Next

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid(nRiga, E_COLONNA.Um).Text = "Um"
        Grid(nRiga, E_COLONNA.Gen).Text = ""

        For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Gen
            Select Case i
                Case E_COLONNA.Cosa,
                    E_COLONNA.Um

                    Grid_Cella_RigaSinistraNera(nRiga, i)
            End Select

            Select Case i
                Case E_COLONNA.Spazio_inizio,
                    E_COLONNA.Spazio_1

                Case Else
                    Grid_Cella_RigaSopraNera(nRiga, i)
                    Grid_Cella_RigaSottoNera(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Builds the W summary for one zone: temperatures, areas, daily water volume Vw and recovery
    ''' coefficient Cr, each written as one row.
    ''' </summary>
    Private Sub TabellaW(ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        TabellaW_Intestazione()
        TabellaW_Riga(My.Resources.T_di_erogazione, "°C", ZR.tetaEr)
        ' In legge90_lombardia mode the inlet temperature comes from the zone itself. Otherwise it
        ' comes from the shared tetaO function for the project.
        TabellaW_Riga(My.Resources.T_acqua_in_ingresso, "°C", CDbl(IIf(legge90_lombardia, ZR._tetaO, Archivi.Edificio.clZonaRiscaldata_11300.tetaO(progettoCorrente)))) '°C


        ' Finds the zone's useful area by matching ids in the project's 1-based zone list. If no
        ' id matches, 0 is shown.
        Dim SupUtileZona As Double = 0
        For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            Dim IstanzaZona = progettoCorrente.IstanzaProprieta.gb_Zone(i)

            If IstanzaZona.id = ZR.Id Then
                SupUtileZona = IstanzaZona.SUtile
                Exit For
            End If
        Next

        TabellaW_Riga(My.Resources.Sup_utile_zona, "m²", SupUtileZona)
        TabellaW_Riga(My.Resources.Sup_utile_unità_immobiliare, "m²", ZR.outINV.Qhw_2013_SUtile_UI_ZRconACS)


        Dim Vw As Double = 0
        ' Residential zones show the first stored volume, or 0 when the list is empty.
        If ZR.E_Residenziale Then
            If ZR.outINV.Qhw_2013_Vw.Count > 0 Then
                Vw = ZR.outINV.Qhw_2013_Vw(0)
            End If
        Else
            ' Non-residential zones in legge90_lombardia mode show the sum of all stored volumes.
            If legge90_lombardia Then
                For Each VwRiga In ZR.outINV.Qhw_2013_Vw
                    Vw += VwRiga
                Next
            Else
                ' MEMO_TipoAttivitaACS_2013 holds "type;nu;type;nu..." pairs. Each pair adds nu x
                ' a to Vw and is also appended to the zone's Nu, a and Vw lists.
                Dim ListaTipologie = Split(ZR.MEMO_TipoAttivitaACS_2013, ";")
                ' The manual i += 1 plus Next advances two per pass. Example: "3;12;5;40;" splits
                ' into 5 parts, so the pairs read are (3,12) at i=1 and (5,40) at i=3, and at i=5
                ' the loop ends.
                For i = 1 To ListaTipologie.Length - 1
                    Dim Tipo As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = CInt(ListaTipologie(i - 1))
                    ' Val returns 0 for text that is not numeric. CInt above throws instead, and
                    ' On Error Resume Next then moves on to the following statement.
                    Dim nu = Val(ListaTipologie(i))
                    ' For this activity type, nu is replaced by the zone's useful area.
                    If Tipo = mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013.Catering_self_service_bar Then nu = ZR.SupUtile

                    Dim aCoeff As Double = Termolog.Archivi.mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aA(Tipo)

                    ZR.outINV.Qhw_2013_Nu.Add(nu)
                    ZR.outINV.Qhw_2013_a.Add(aCoeff)
                    ZR.outINV.Qhw_2013_Vw.Add(nu * aCoeff)

                    Vw += nu * aCoeff

                    i += 1
                Next
            End If
        End If
        TabellaW_Riga(My.Resources.Vol_d_acqua_dell_unità_Vw, My.Resources.l_giorno, Vw)
        ' Formatting with "N3" and converting back rounds Cr to three decimals, e.g. 0.12345
        ' becomes 0.123.
        TabellaW_Riga("Coefficiente di recupero Cr", "-", CDbl(ZR.outINV.Cr.ToString("N3")))


        TabellaW_Chiusura()

    End Sub

    ''' <summary>
    ''' Closes the W summary table with a black bottom line on its last row over the first five
    ''' columns, skipping spacers.
    ''' </summary>
    Private Sub TabellaW_Chiusura()
        On Error Resume Next

        For i As E_COLONNA = E_COLONNA.Spazio_inizio To E_COLONNA.Gen
            Select Case i
                Case E_COLONNA.Spazio_inizio,
                    E_COLONNA.Spazio_1

                Case Else
                    Grid_Cella_RigaSottoNera(nRiga, i)

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Rows of an adjacent-zone table. The first three are common to all, and the last two depend
    ''' on whether the zone is a solar greenhouse.
    ''' </summary>
    Private Sub TabellaZNR_Serra(ZNR_Serra As Archivi.Edificio.clZonaConfinante)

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
    ''' Adjacent-zone counterpart of Riga_ZR. It fills Valore and the texts for the selected Conf_*
    ''' row, then writes it with Tabella_Riga.
    ''' </summary>
    Private Sub Riga_ZNR(ZNR_Serra As Archivi.Edificio.clZonaConfinante)
        On Error Resume Next

        ' Cleared first, so a failing or unmatched branch shows zeros.
        Array.Clear(Me.Valore, 0, 12)

        Select Case qualeRigaTabella
            Case E_RIGA_TABELLA.Conf_btrx
                Me.Testo_Riga = "btr,x"
                Me.Testo_legenda = My.Resources.fattore_di_correzione_dello_sc

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            ' btr,x is a single value per zone, repeated in all twelve month
                            ' columns.
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Btr_x_Risc_2013
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Btr_x_Raff_2013
                        Next

                End Select

            Case E_RIGA_TABELLA.Conf_tetaU
                Me.Testo_Riga = "Teta U"
                Me.Testo_legenda = My.Resources.temperatura_dell_ambiente_conf

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        ' Temperatures are copied without coeff_Um because they are not energies.
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.TetaU_Risc(i)
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.TetaU_Raff(i)
                        Next

                End Select

            Case E_RIGA_TABELLA.Conf_Qr
                Me.Testo_Riga = "Qr"
                Me.Testo_legenda = My.Resources.extraflusso_termico_dovuto_all

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qr_Risc_2013(i) * coeff_Um
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qr_Raff_2013(i) * coeff_Um
                        Next
                End Select

            Case E_RIGA_TABELLA.Conf_Qsol_i
                Me.Testo_Riga = "Qsol,i"
                Me.Testo_legenda = My.Resources.apporti_di_energia_termica_dov0

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_i_risc(i) * coeff_Um
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_i_raff(i) * coeff_Um
                        Next
                End Select

            Case E_RIGA_TABELLA.Conf_Qsol_e
                Me.Testo_Riga = "Qsol,e"
                Me.Testo_legenda = My.Resources.apporti_di_energia_termica_dov1

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_e_risc(i) * coeff_Um
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.Qsol_e_raff(i) * coeff_Um
                        Next
                End Select

            Case E_RIGA_TABELLA.Conf_Sse_i
                Me.Testo_Riga = "Sse,i"
                Me.Testo_legenda = My.Resources.coefficiente_moltiplicativo_de

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.coeff_Sse_i_Risc(i)
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        For i = 0 To 11
                            Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.coeff_Sse_i_Raff(i)
                        Next
                End Select

            Case E_RIGA_TABELLA.Conf_Sse_e
                Me.Testo_Riga = "Sse,e"
                Me.Testo_legenda = My.Resources.coefficiente_moltiplicativo_de0

                ' Unlike the other rows, this one does not branch on the service, so H and C show
                ' the same coeff_Sse_e values.
                For i = 0 To 11
                    Me.Valore(i) = ZNR_Serra.outINV_ZNR_Serra.coeff_Sse_e(i)
                Next
        End Select

        Tabella_Riga()
    End Sub
End Class
