' Builds the primary-energy report grid. CreazioneTabelle writes titled sections in a fixed order.
' Before each table it sets the shared field qualeTabella, which the table helpers and row writers
' read to choose labels, units and values. Rows are written at the grid's current row nRiga, with
' months in columns 6 to 17 and a seasonal or percentage figure at the right. Fuel tables shown in
' the delivered-energy section are remembered in TabelleCombustibili, so the hourly mode can then
' emit their consumption and cost tables, found at fixed enum offsets.
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti

Partial Public Class clGriglia_EnergiaPrimaria
    Inherits clGriglia_Base

    ''' <summary>
    ''' Label shown in column 3 for rows of the Fabbisogno_Ingresso_Generatori table in place of the
    ''' service name; it stays empty unless assigned before those rows are written.
    ''' </summary>
    Dim Testo_Combustibile As String = ""

    ''' <summary>
    ''' Delivered_Nearby tables actually shown, in display order, with grid electricity always last;
    ''' cleared at the start of the delivered section and reused by the hourly consumption and cost
    ''' tables.
    ''' </summary>
    Dim TabelleCombustibili As New List(Of E_TABELLA)
    ''' <summary>
    ''' Per-table fuel data as (kWh, kg, unit); only Item3 is read here, as the unit for consumption
    ''' rows, and a missing key leaves the current unit unchanged.
    ''' </summary>
    Dim DatiCombustibili As New Dictionary(Of E_TABELLA, Tuple(Of Double, Double, String))  'kWh, Kg, um

    ''' <summary>
    ''' Table currently being built. Every Tabella_* helper and row writer reads it instead of
    ''' taking a parameter, so it must be set right before each call; a stale value would put rows
    ''' under the wrong table.
    ''' </summary>
    Dim qualeTabella As E_TABELLA

    Dim pNoRicorsione As Boolean


    ''' <summary>
    ''' True for the eleven per-carrier consumption tables, whose unit comes from DatiCombustibili
    ''' instead of the current Testo_Um.
    ''' </summary>
    Private Shared Function TabellaIsConsumo(qualeTabella As E_TABELLA) As Boolean
        Select Case qualeTabella
            Case E_TABELLA.Consumo_GAS_NATURALE, E_TABELLA.Consumo_GASOLIO, E_TABELLA.Consumo_GPL, E_TABELLA.Consumo_OLIO_COMBUSTIBILE, E_TABELLA.Consumo_BIOMASSA_SOLIDA, E_TABELLA.Consumo_TELERISCALDAMENTO, E_TABELLA.Consumo_CARBONE, E_TABELLA.Consumo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Consumo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Consumo_TELERAFFRESCAMENTO, E_TABELLA.Consumo_Energia_elettrica_rete : Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' True for the eleven per-carrier cost tables, whose rows are labelled in euro.
    ''' </summary>
    Private Shared Function TabellaIsCosto(qualeTabella As E_TABELLA) As Boolean
        Select Case qualeTabella
            Case E_TABELLA.Costo_GAS_NATURALE, E_TABELLA.Costo_GASOLIO, E_TABELLA.Costo_GPL, E_TABELLA.Costo_OLIO_COMBUSTIBILE, E_TABELLA.Costo_BIOMASSA_SOLIDA, E_TABELLA.Costo_TELERISCALDAMENTO, E_TABELLA.Costo_CARBONE, E_TABELLA.Costo_BIOMASSA_LIQUIDA_GASSOSA, E_TABELLA.Costo_RIFIUTI_SOLIDI_URBANI, E_TABELLA.Costo_TELERAFFRESCAMENTO, E_TABELLA.Costo_Energia_elettrica_rete : Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Forwards the building, project, temp folder, grid and options to the base report grid, then
    ''' fixes the layout at 19 columns, which the border loops and merged ranges below rely on.
    ''' </summary>
    Public Sub New(ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal _progettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal _folderTemp As String, ByVal orario As Boolean, _Grid As GridControl, Optional ByVal progress As ProgressBarX = Nothing, Optional _fileTimeStep As String = "", Optional ByVal _diagnosi As Boolean = False, Optional ByVal _StoCalcolandoScenarioMigliorato As Boolean = False, Optional ByVal _GUID_SCENARIO_ As String = "", Optional ByVal _tailored2 As Boolean = False)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, orario, _fileTimeStep, True, _diagnosi, False, _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)
        nColonne = 19
    End Sub


    Public Overrides Sub CreazioneTabelle()
        ' Any failing statement is skipped and execution continues, so one bad table does not
        ' abort the report and EndUpdate at the end is still reached.
        On Error Resume Next

        ' The bar is reset here and stepped by AvanzaProgress after each major section.
        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 9
        End If

        ' Painting is suspended while many cells are written; the matching EndUpdate is at the end
        ' of the method.
        _Grid.BeginUpdate()
        InitGrid()

        aggiungiRigaPiccola()


        AvanzaProgress()

        ' Without heated-zone envelope results no section is built, so only the initial spacer row
        ' is drawn.
        If DettagliInvolucro.outINV_ZoneRiscaldate IsNot Nothing Then

            ' Envelope demand and useful-energy indices are shown only in hourly calculation.
            If CalcoloOrario Then
                TitoloVerde_Commento(My.Resources.FABBISOGNO_DI_INVOLUCRO, "", 2, 19, True)
                Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_DI_INVOL, "", 2, 19)
                qualeTabella = E_TABELLA.Fabbisogno_Involucro
                Tabella_PerServizio_Involucro()

                Titolo_Commento(My.Resources.INDICI_DI_ENERGIA_TERMICA_UTIL, "", 2, 19)
                qualeTabella = E_TABELLA.Ep_nd
                Tabella_PerServizio_Involucro()

            End If

            ' Generator and auxiliary demand tables are skipped only when legge90_lombardia
            ' applies to a non-hourly calculation.
            If legge90_lombardia = False OrElse CalcoloOrario Then

                TitoloVerde_Commento(My.Resources.FABBISOGNO_DI_ENERGIA, "", 2, 19, True)

                Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_IN_USCIT, My.Resources.Di_seguito_sono_riportati_i_va, 2, 19)
                qualeTabella = E_TABELLA.Fabbisogno_Uscita_Generatori
                Tabella_PerGeneratore()

                Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_ELETTRIC, My.Resources.Di_seguito_sono_riportati_i_va0, 2, 19)
                qualeTabella = E_TABELLA.Fabbisogno_Energia_elettrica_Ausiliari
                Tabella_PerServizio_Impianto()

                Titolo_Commento(My.Resources.FABBISOGNO_DI_ENERGIA_IN_INGRE, My.Resources.Di_seguito_sono_riportati_i_va1, 2, 19)
                qualeTabella = E_TABELLA.Fabbisogno_Ingresso_Generatori
                Tabella_PerGeneratore()


                Titolo_Commento(My.Resources.FABBISOGNI_TOTALI_DI_ENERGIA_E, My.Resources.Di_seguito_sono_riportati_i_va2, 2, 19)
                qualeTabella = E_TABELLA.FabbisogniTotali_Energia_elettrica
                Tabella_PerServizio_Impianto()
            End If

            AvanzaProgress()

            If legge90_lombardia = False OrElse CalcoloOrario Then
                TitoloVerde_Commento(My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I, "", 2, 19, True)

                Titolo_Commento(My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I, My.Resources.Di_seguito_sono_riportati_i_va3, 2, 19)
                ' Each on-site source is shown first summed over services, then per service, by
                ' setting qualeTabella before each call.
                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Sol
                Tabella_SommaServizi()
                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Phv
                Tabella_SommaServizi()
                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_CG
                Tabella_SommaServizi()
                qualeTabella = E_TABELLA.Producibilita_InSitu_SommaServizi_Pompe
                Tabella_SommaServizi()

                Titolo_Commento(My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I0, My.Resources.Di_seguito_sono_riportati_i_va4, 2, 19)
                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_Sol
                Tabella_PerServizio_Impianto()
                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_Phv
                Tabella_PerServizio_Impianto()
                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_CG
                Tabella_PerServizio_Impianto()
                qualeTabella = E_TABELLA.Producibilita_InSitu_PerServizio_Pompe
                Tabella_PerServizio_Impianto()

            End If

            AvanzaProgress()

            TitoloVerde_Commento(My.Resources.BILANCIO_DI_ENERGIA_ELETTRICA, "", 2, 19, True)

            Titolo_Commento(My.Resources.ENERGIA_ELETTRICA_IMMEDIATAMEN, My.Resources.Di_seguito_sono_riportati_i_va5, 2, 19)
            qualeTabella = E_TABELLA.ImmediatamenteUtilizzata_Energia_elettrica
            Tabella_PerServizio_Impianto()

            Titolo_Commento(My.Resources.ENERGIA_ELETTRICA_IN_ECCESSO, My.Resources.Di_seguito_sono_riportati_i_va6, 2, 19) 'Energia elettrica in eccesso (prodotta ma non immediatamente utilizzata).
            qualeTabella = E_TABELLA.Eccesso_Energia_elettrica
            Tabella_PerServizio_Impianto()

            Titolo_Commento(My.Resources.ENERGIA_ELETTRICA_DA_INTEGRARE, My.Resources.Di_seguito_sono_riportati_i_va7, 2, 19)
            qualeTabella = E_TABELLA.Integrare_Energia_elettrica
            Tabella_PerServizio_Impianto()
            AvanzaProgress()

            TitoloVerde_Commento(My.Resources.BILANCIO_DI_ENERGIA_TOTALE_DEL, "", 2, 19, True)


            Titolo_Commento(My.Resources.DELIVERED_FROM_ON_SITE_ENERGIA, "", 2, 19)
            qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Sol
            Tabella_PerServizio_Impianto()
            qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Phv
            Tabella_PerServizio_Impianto()
            qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_CG
            Tabella_PerServizio_Impianto()
            ' The Pompe on-site table appears here only under legge90_lombardia; its monthly cells
            ' are then written as "-" by Tabella_Riga_PerServizio.
            If legge90_lombardia Then
                qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe
                Tabella_PerServizio_Impianto()
            End If

            AvanzaProgress()

            ' Reset so that regenerating the report does not duplicate fuel entries.
            TabelleCombustibili.Clear()
            DatiCombustibili.Clear()

            Titolo_Commento(My.Resources.DELIVERED_FROM_NEARBY_OR_DISTA, "", 2, 19)
            ' Each fuel table is drawn and remembered only when MostraTabella accepts the current
            ' qualeTabella; a spacer row follows each one.
            qualeTabella = E_TABELLA.Delivered_Nearby_GAS_NATURALE
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_GASOLIO
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_GPL
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_CARBONE
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            qualeTabella = E_TABELLA.Delivered_Nearby_TELERAFFRESCAMENTO
            If MostraTabella() Then
                TabelleCombustibili.Add(qualeTabella)
                Tabella_PerServizio_Impianto()
                aggiungiRiga()
            End If
            ' Grid electricity is added and shown without the MostraTabella check or a trailing
            ' spacer, so the list holds at least this entry in hourly mode.
            qualeTabella = E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
            TabelleCombustibili.Add(qualeTabella)
            Tabella_PerServizio_Impianto()

            AvanzaProgress()

            Titolo_Commento(My.Resources.EXPORTED_ENERGIA_ESPORTATA, "", 2, 19)
            qualeTabella = E_TABELLA.Exported_Energia_elettrica_rete
            Tabella_PerServizio_Impianto()

            Titolo_Commento(My.Resources.ENERGIA_PRIMARIA, "", 2, 19)
            ' Renewable, non-renewable and total primary energy, then QR, whose right-hand column
            ' is the renewable share computed in Tabella_Riga_PerServizio.
            qualeTabella = E_TABELLA.Ep_rinnovabile
            Tabella_PerServizio_Impianto()
            qualeTabella = E_TABELLA.Ep_non_rinnovabile
            Tabella_PerServizio_Impianto()
            qualeTabella = E_TABELLA.Ep_totale
            Tabella_PerServizio_Impianto()
            qualeTabella = E_TABELLA.QR
            Tabella_PerServizio_Impianto()

            AvanzaProgress()

            If CalcoloOrario Then
                Titolo_Commento("CONSUMO TEORICO PER VETTORE ENERGETICO", "", 2, 19)
                ' Consumption and cost tables are taken at fixed offsets after each
                ' Delivered_Nearby value in E_TABELLA: Delivered_Nearby_GASOLIO + 1 is used as its
                ' consumption table and + 2 as its cost table, so the enum order must keep that
                ' layout.
                For Each combu In TabelleCombustibili
                    qualeTabella = combu + 1
                    Tabella_PerServizio_Impianto()
                Next
                Titolo_Commento(My.Resources.COSTO_TEORICO_PER_VETTORE_ENER, "", 2, 19)
                For Each combu In TabelleCombustibili
                    qualeTabella = combu + 2
                    Tabella_PerServizio_Impianto()
                Next
            Else
                ' The per-unit breakdown appears only for centralised heating serving more than
                ' one unit, outside legge90_lombardia and outside hourly mode.
                If Edificio.CENTRALIZZATO_Riscaldamento AndAlso Edificio.UnitàImmobiliari.Count > 1 AndAlso Not legge90_lombardia Then
                    ' SOLO PER EDIFICI CENTRALIZZATI -> FA VEDERE LA RIPARTIZIONE DELL'ENERGIA PRIMARIA
                    Titolo_Commento(My.Resources.RIPARTIZIONE_DELL_ENERGIA_PRIM, "", 2, 19)
                    For Each ui In Edificio.UnitàImmobiliari
                        Tabella_PerServizio_SingolaUI(ui)
                    Next

                End If
            End If

            AvanzaProgress()
        End If

        ' Reached even after errors because of On Error Resume Next, so the grid is repainted.
        _Grid.EndUpdate()

    End Sub

   
    ''' <summary>
    ''' Draws a black bottom border under the current row to close a per-unit table, leaving columns
    ''' 1 and 4 without it.
    ''' </summary>
    Private Sub Tabella_Chiusura_SingolaUI()
        On Error Resume Next

        For i = 1 To nColonne
            If Not i = 1 And Not i = 4 Then
                Grid_Cella_RigaSottoNera(nRiga, i)
            End If

        Next
    End Sub
    ''' <summary>
    ''' Closes a standard table the same way, also leaving column 18 open, matching the columns that
    ''' Tabella_Riga_PerServizio leaves unbordered.
    ''' </summary>
    Private Sub Tabella_Chiusura()
        On Error Resume Next

        For i = 1 To nColonne
            If Not i = 4 And Not i = 18 And Not i = 1 Then
                Grid_Cella_RigaSottoNera(nRiga, i)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Writes one service row of a single unit's primary energy: merged cells hold renewable,
    ''' non-renewable and total values scaled by coeff_Um, plus the renewable percentage.
    ''' </summary>
    Private Sub Tabella_Riga_PerServizio_SingolaUI(ByVal risultatiUI As TERMOLOG.Archivi.clCertificazione_OUTPUT, ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next

        aggiungiriga()

        _Grid(nRiga, 2).Text = Testo_Riga
        _Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left

        _Grid(nRiga, 3).Text = StringaSingoloServizio(singoloServizio)
        _Grid(nRiga, 3).HorizontalAlignment = GridHorizontalAlignment.Left

        _Grid(nRiga, 5).Text = Testo_Um
        _Grid(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center

        ' Merging replaces the twelve monthly columns with three value blocks of four columns and
        ' a percentage block of two columns.
        CoveredRanges(nRiga, 6, nRiga, 9)
        CoveredRanges(nRiga, 10, nRiga, 13)
        CoveredRanges(nRiga, 14, nRiga, 17)
        CoveredRanges(nRiga, 18, nRiga, 19)
        Dim Ep_rin As Double = 0


        ' Cases 0 to 5 pick the H, W, C, L, V or T fields of the unit results; any other value
        ' leaves the cells empty and the percentage at 0.
        Select Case singoloServizio
            Case 0
                _Grid(nRiga, 6).CellValue = risultatiUI.Qp_H_ren * coeff_Um
                _Grid(nRiga, 10).CellValue = risultatiUI.Qp_H_nren * coeff_Um
                _Grid(nRiga, 14).CellValue = risultatiUI.Qp_H_tot * coeff_Um
                ' coeff_Um multiplies both numerator and denominator, so it cancels: Ep_H_ren 30
                ' over Ep_H_tot 120 gives 25 whatever the unit. The displayed values use Qp fields
                ' while the percentage uses Ep fields.
                Ep_rin = (risultatiUI.Ep_H_ren * coeff_Um) / (risultatiUI.Ep_H_tot * coeff_Um) * 100
            Case 1
                _Grid(nRiga, 6).CellValue = risultatiUI.Qp_W_ren * coeff_Um
                _Grid(nRiga, 10).CellValue = risultatiUI.Qp_W_nren * coeff_Um
                _Grid(nRiga, 14).CellValue = risultatiUI.Qp_W_tot * coeff_Um
                Ep_rin = (risultatiUI.Ep_W_ren * coeff_Um) / (risultatiUI.Ep_W_tot * coeff_Um) * 100
            Case 2
                _Grid(nRiga, 6).CellValue = risultatiUI.Qp_C_ren * coeff_Um
                _Grid(nRiga, 10).CellValue = risultatiUI.Qp_C_nren * coeff_Um
                _Grid(nRiga, 14).CellValue = risultatiUI.Qp_C_tot * coeff_Um
                Ep_rin = (risultatiUI.Ep_C_ren * coeff_Um) / (risultatiUI.Ep_C_tot * coeff_Um) * 100
            Case 3
                _Grid(nRiga, 6).CellValue = risultatiUI.Qp_L_ren * coeff_Um
                _Grid(nRiga, 10).CellValue = risultatiUI.Qp_L_nren * coeff_Um
                _Grid(nRiga, 14).CellValue = risultatiUI.Qp_L_tot * coeff_Um
                Ep_rin = (risultatiUI.Ep_L_ren * coeff_Um) / (risultatiUI.Ep_L_tot * coeff_Um) * 100
            Case 4
                _Grid(nRiga, 6).CellValue = risultatiUI.Qp_V_ren * coeff_Um
                _Grid(nRiga, 10).CellValue = risultatiUI.Qp_V_nren * coeff_Um
                _Grid(nRiga, 14).CellValue = risultatiUI.Qp_V_tot * coeff_Um
                Ep_rin = (risultatiUI.Ep_V_ren * coeff_Um) / (risultatiUI.Ep_V_tot * coeff_Um) * 100
            Case 5
                _Grid(nRiga, 6).CellValue = risultatiUI.Qp_T_ren * coeff_Um

                _Grid(nRiga, 10).CellValue = risultatiUI.Qp_T_nren * coeff_Um
                _Grid(nRiga, 14).CellValue = risultatiUI.Qp_T_tot * coeff_Um
                Ep_rin = (risultatiUI.Ep_T_ren * coeff_Um) / (risultatiUI.Ep_T_tot * coeff_Um) * 100
        End Select

        ' Double division by zero does not throw, so a zero total yields NaN rather than an error;
        ' results isNumero rejects are written as 0.
        If isNumero(Ep_rin) = False Then Ep_rin = 0

        _Grid(nRiga, 18).CellValue = Ep_rin


        ' Border pass: black left edges on the Cosa and Um columns, and grey bottom and black
        ' right edges on every column except the two spacer columns.
        For ColonnaDovrebbeEssere As E_COLONNA = E_COLONNA.Spazio_inizio To CType(nColonne, E_COLONNA)
            If ColonnaDovrebbeEssere = E_COLONNA.Cosa OrElse ColonnaDovrebbeEssere = E_COLONNA.Um Then Grid_Cella_RigaSinistraNera(nRiga, ColonnaDovrebbeEssere)
            If ColonnaDovrebbeEssere <> E_COLONNA.Spazio_inizio AndAlso ColonnaDovrebbeEssere <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoGrigia(nRiga, ColonnaDovrebbeEssere)
                Grid_Cella_RigaDestraNera(nRiga, ColonnaDovrebbeEssere)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one row of the current qualeTabella for a service: label, service or fuel name, unit,
    ''' twelve monthly values and a right-hand figure; a non-empty forzaServizio overrides the
    ''' column-3 text.
    ''' </summary>
    Private Sub Tabella_Riga_PerServizio(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, Optional ByVal forzaServizio As String = "")
        On Error Resume Next

        aggiungiriga()

        _Grid(nRiga, 2).Text = Testo_Riga
        _Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left

        Select Case qualeTabella
            Case E_TABELLA.Fabbisogno_Ingresso_Generatori
                _Grid(nRiga, 3).Text = Testo_Combustibile
            Case Else
                _Grid(nRiga, 3).Text = StringaSingoloServizio(singoloServizio)
        End Select

        If forzaServizio <> "" Then _Grid(nRiga, 3).Text = forzaServizio

        _Grid(nRiga, 3).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Testo_Um is shared state, so setting the euro sign here also affects later rows until it
        ' is reassigned.
        If TabellaIsCosto(qualeTabella) Then Testo_Um = "€"

        ' For a consumption table the unit is read from the entry one place after it in E_TABELLA,
        ' e.g. Consumo_GAS_NATURALE + 1; without that key the current unit is kept.
        If TabellaIsConsumo(qualeTabella) Then
            If DatiCombustibili IsNot Nothing AndAlso DatiCombustibili.ContainsKey(qualeTabella + 1) Then
                Testo_Um = DatiCombustibili(qualeTabella + 1).Item3
            End If
        End If

        _Grid(nRiga, 5).Text = Testo_Um
        _Grid(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center


        Dim jj As Integer


        ' Month i goes to column i + 6, so the twelve months fill columns 6 to 17.
        For i As Int16 = 0 To 11
            jj = i + 6
            _Grid(nRiga, jj).CellValue = Valore(i)

            'energia primaria non rinnovabile e rinnovabile
            If legge90_lombardia Then
                ' The double negation reduces to: the table is Ep_rinnovabile, Ep_non_rinnovabile,
                ' Ep_totale, QR or Delivered_OnSite_Energia_elettrica_Pompe; under
                ' legge90_lombardia those monthly cells show "-" instead of numbers.
                If Not (Not qualeTabella = E_TABELLA.Ep_rinnovabile AndAlso
                    Not qualeTabella = E_TABELLA.Ep_non_rinnovabile AndAlso
                    Not qualeTabella = E_TABELLA.Ep_totale AndAlso
                    Not qualeTabella = E_TABELLA.QR) OrElse qualeTabella = E_TABELLA.Delivered_OnSite_Energia_elettrica_Pompe Then
                    _Grid(nRiga, jj).CellValue = "-"
                End If
            End If
        Next


        Dim Epr As Double()
        Dim Epnr As Double()

        Dim d_Epr As Double = 0.0
        Dim d_Epnr As Double = 0.0
        Dim QR As Double

        ' For QR the right-hand column is the renewable share of the year: monthly renewable and
        ' total primary energy are summed and divided. With sums of 40 and 160 the cell shows 25.
        If qualeTabella = E_TABELLA.QR Then

            Epr = New Double(11) {}
            SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Epr, E_TABELLA.Ep_rinnovabile, singoloServizio, Nothing)
            ' Epnr is filled with Ep_totale values, so the ratio below is renewable over total,
            ' not over non-renewable.
            Epnr = New Double(11) {}
            SettaValoreOutput_PerServizio(DettagliImpianto, coeff_Um, Epnr, E_TABELLA.Ep_totale, singoloServizio, Nothing)

            For i As Int16 = 0 To 11
                d_Epr += Epr(i)
                d_Epnr += Epnr(i)
            Next
            QR = d_Epr / d_Epnr * 100
            ' A year with zero total gives NaN, which becomes 0 when isNumero rejects it.
            If isNumero(QR) = False Then QR = 0
            _Grid(nRiga, 19).CellValue = QR
        Else
            ' Other tables show ValoreStagionale; this method never writes column 18.
            _Grid(nRiga, 19).CellValue = ValoreStagionale
        End If


        ' Border pass for a standard row: black left edges at columns 2, 5 and 19; black right
        ' edges on all columns except 1, 4 and 18, and grey bottom edges on the same set minus
        ' column 2.
        For ColonnaDovrebbeEssere As Integer = 1 To nColonne

            If ColonnaDovrebbeEssere = 2 OrElse ColonnaDovrebbeEssere = 5 OrElse ColonnaDovrebbeEssere = 19 Then
                Grid_Cella_RigaSinistraNera(nRiga, ColonnaDovrebbeEssere)
            End If

            If Not ColonnaDovrebbeEssere = 1 AndAlso Not ColonnaDovrebbeEssere = 4 AndAlso Not ColonnaDovrebbeEssere = 18 Then
                If Not ColonnaDovrebbeEssere = 2 Then Grid_Cella_RigaSottoGrigia(nRiga, ColonnaDovrebbeEssere)
                Grid_Cella_RigaDestraNera(nRiga, ColonnaDovrebbeEssere)
            End If
        Next


    End Sub


End Class
