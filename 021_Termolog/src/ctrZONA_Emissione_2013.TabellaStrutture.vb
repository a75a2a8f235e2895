' Drives the heat-emission panel of a zone editor. It keeps the design flow and return
' temperatures, their mean difference from the room, the emission terminals and the embedded
' structures in step with the cl_Ramificazione_H branch being edited. Picking an emission system
' re-runs the panel layout and may ask the shared library for suggested temperatures. After the
' user confirms, those temperatures are pushed onto every terminal, and the terminal table and
' totals are refreshed. The structures grid is built once with a choice list of eligible opaque
' structures, then filled from the branch's embedded-structure collection and written back to it
' row by row. Most routines use On Error Resume Next, so a failing statement is skipped and the
' routine carries on.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi
Imports System.Web
Imports Newtonsoft.Json

Imports Termolog.ArchiviUI
Imports Termolog.Strumenti
Imports TERMOLOG_DLL.Archivi
Imports Termolog.Solare
Imports TERMOLOG_DLL
Imports Termolog.IG
Imports TERMOLOG_DLL.Servizi
Imports System.Web.UI

Partial Public Class ctrZONA_Emissione_2013
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Gets the suggested flow and return temperatures for the selected system in rooms taller than
    ''' 4 m and decides whether to put them in the text boxes. Nothing is suggested or asked while
    ''' dataListener is suspended.
    ''' </summary>
    Private Sub Idronico_Suggerisci_TMandata_TRitorno_Maggiore4()
        On Error Resume Next

        If dataListener.IsSospeso Then Return

        Dim T_mandata As Double
        Dim T_ritorno As Double

        ' T_mandata and T_ritorno are filled by reference. If the call fails they stay 0, and
        ' under On Error Resume Next the routine goes on with those zeros.
        Archivi.cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Maggiore4(pSelezione_Hmaggiore4, T_mandata, T_ritorno)


        ' A box may be overwritten when temperatures come from the terminals, when it is empty, or
        ' when its value is 0, so only a hand-entered nonzero value is protected. Example:
        ' checkbox unchecked and box showing 70 gives False; checkbox unchecked and box empty
        ' gives True.
        Dim boolModificamandata As Boolean = Not (ChkRicavaDaTerminaliEmissione_Idronico.Checked = False AndAlso Me.txtTeta_f_des.Text <> "") OrElse txtTeta_f_des.Value = 0
        Dim boolModificaRitorno As Boolean = Not (ChkRicavaDaTerminaliEmissione_Idronico.Checked = False AndAlso Me.txtTeta_r_des.Text <> "") OrElse txtTeta_r_des.Value = 0

        Dim ModificaTerminali As Boolean = False

        ' When terminals drive the temperatures, at least one terminal exists and the boxes differ
        ' from the suggestion, the user is asked. Yes updates the boxes and the terminals; No
        ' keeps both boxes even though the flags above were True. If the boxes already match,
        ' there is no prompt and the terminals are left alone.
        If ChkRicavaDaTerminaliEmissione_Idronico.Checked AndAlso pCollTerminaliEmissione.Count > 0 Then


            If txtTeta_f_des.Value <> T_mandata OrElse txtTeta_r_des.Value <> T_ritorno Then

                Select Case MsgBox(String.Format("Per la tipologia [{0}] la norma suggerisce una temperatura di mandata di {1}°C e una temperatura di ritorno di {2}°C." & vbCrLf & "Vuoi modificare le temperatura come suggerito?", cmbDescrizione_Maggiore4.Text, T_mandata, T_ritorno), vbQuestion + vbYesNo, My.Resources.Attenzione)
                    Case vbYes

                        boolModificamandata = True
                        boolModificaRitorno = True

                        ModificaTerminali = True

                    Case Else

                        boolModificamandata = False
                        boolModificaRitorno = False

                End Select
            End If
        End If

        If boolModificamandata Then
            txtTeta_f_des.Value = T_mandata
        End If
        If boolModificaRitorno Then
            txtTeta_r_des.Value = T_ritorno
        End If

        ' Terminals change only after a Yes, and they receive the label's difference as it stands
        ' once the boxes have been written.
        If ModificaTerminali Then
            Idronico_Setta_TMandata_TRitorno_Terminali(T_mandata, T_ritorno, lblDeltaTeta_des.Value)
        End If

    End Sub

    ''' <summary>
    ''' Copies flow, return and mean fluid-to-room difference onto each terminal in
    ''' pCollTerminaliEmissione. It then redraws the terminal table and recalculates the terminal
    ''' totals, so both show the new temperatures. delta_Teta is passed ByRef but only read.
    ''' </summary>
    Private Sub Idronico_Setta_TMandata_TRitorno_Terminali(ByVal Teta_f_des As Double, Teta_r_des As Double, ByRef delta_Teta As Double)
        On Error Resume Next

        For Each item In pCollTerminaliEmissione

            item.T_mandata = Teta_f_des
            item.T_ritorno = Teta_r_des

            item.Differenza_T_media_fluido_ambiente = delta_Teta

        Next

        '19/10/2022
        MostraTabella_TerminaliEmissione()


        Call CalcolaSommaTerminali_Fi_e_Des()

    End Sub

    ''' <summary>
    ''' The combo text is converted to the enum in pSelezione_Hmaggiore4 before Pannelli and the
    ''' suggestion run, because the suggestion reads that field. Temperatures are suggested only for
    ''' hydronic systems, while the auxiliaries check runs for every system type.
    ''' </summary>
    Private Sub cmbDescrizione_Maggiore4_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbDescrizione_Maggiore4.SelectedIndexChanged

        On Error Resume Next

        pSelezione_Hmaggiore4 = Archivi.cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaStringAEnum(cmbDescrizione_Maggiore4.Text)

        Call Pannelli()

        If pTipologiaSI = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then


            Idronico_Suggerisci_TMandata_TRitorno_Maggiore4()

        End If

        Call ControlloPossibilita_AusiliariElettrici()

    End Sub

    ''' <summary>
    ''' Index 0 shows the panel for rooms up to 4 m and any other index the panel for taller rooms.
    ''' The layout and the auxiliaries check are then redone. Unlike its neighbours, this handler
    ''' has no error trap.
    ''' </summary>
    Private Sub cmbHLocale_11300_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbHLocale_11300.SelectedIndexChanged

        If cmbHLocale_11300.SelectedIndex = 0 Then
            PanelLocaliHMin4m.Visible = True
            PanelLocaliHMagg4m.Visible = False
        Else
            PanelLocaliHMin4m.Visible = False
            PanelLocaliHMagg4m.Visible = True
        End If

        Pannelli()

        Call ControlloPossibilita_AusiliariElettrici()


    End Sub

    ''' <summary>
    ''' Loads the branch's stored design values into the controls. The checkbox is the inverse of
    ''' conoscoDato_Fi_des: a known design power means it is not taken from the terminals. The
    ''' checkbox is set before Sistema_Fi_des runs.
    ''' </summary>
    Private Sub Mostra_TerminaliEmissione()
        On Error Resume Next

        ChkRicavaDaTerminaliEmissione_Idronico.Checked = Not pRamificazioneH.conoscoDato_Fi_des

        Call Sistema_Fi_des()

        txtTeta_f_des.Value = pRamificazioneH.Teta_f_des
        txtTeta_r_des.Value = pRamificazioneH.Teta_r_des

        lblDeltaTeta_des.Value = pRamificazioneH.DeltaTeta_des
        txtFi_des_Zona.TextBox.Value = pRamificazioneH.Fi_des

        ' Recomputes the difference from the temperatures just loaded and the zone's internal
        ' temperature. When a zone is linked, this replaces the stored DeltaTeta_des shown two
        ' lines above.
        Call CalcolaDeltaTeta_des()

        ' Parallel terminals map to index 1, series to index 0.
        cmbSerieParallelo.SelectedIndex = IIf(pRamificazioneH.boolTerminaliEmissione_InParallelo, 1, 0)


        ' For hydronic systems under the Lombardia setting, taking values from the terminals is
        ' forced on and locked; elsewhere the user may toggle it. Terminal totals are recalculated
        ' only in the hydronic case.
        If pTipologiaSI = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then

            '22/04/2020
            'su richiesta del 22/04/2020
            If ClGlobal.prog.IsLombardia Then
                ChkRicavaDaTerminaliEmissione_Idronico.Checked = True
                ChkRicavaDaTerminaliEmissione_Idronico.Enabled = False
            Else
                ChkRicavaDaTerminaliEmissione_Idronico.Enabled = True
            End If

            Call CalcolaSommaTerminali_Fi_e_Des()

        End If

    End Sub

    ''' <summary>
    ''' A change to either temperature box recalculates the difference.
    ''' </summary>
    Private Sub txtTeta_f_des_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTeta_f_des.TextChanged, _
                                                                                                  txtTeta_r_des.TextChanged

        On Error Resume Next

        CalcolaDeltaTeta_des()

    End Sub

    ''' <summary>
    ''' Non-numeric boxes count as 0. The difference comes from Calcola_DetaTetaDes using the zone's
    ''' heating internal temperature. Without pZonaConLocali the label keeps its previous value.
    ''' </summary>
    Private Sub CalcolaDeltaTeta_des()
        On Error Resume Next

        Dim Tmandata As Double
        Dim TRitorno As Double

        If IsNumeric(txtTeta_f_des.Value) Then Tmandata = txtTeta_f_des.Value

        If IsNumeric(txtTeta_r_des.Value) Then TRitorno = txtTeta_r_des.Value


        If Not pZonaConLocali Is Nothing Then
            Dim p_LocaleRif As Archivi.Edificio.clZonaRiscaldata_11300 = pZonaConLocali
            Dim TiLocale As Double = p_LocaleRif.TempIntRiscaldamento

            Dim delta_Teta_f_des As Double = Archivi.cl_Ramificazione_H.Calcola_DetaTetaDes(Tmandata, TRitorno, TiLocale)

            lblDeltaTeta_des.Value = delta_Teta_f_des

        End If

    End Sub


#Region "Terminali di Emissione"


    ''' <summary>
    ''' Returns the emission-curve exponent for the branch's selected system, reading the low-room
    ''' or tall-room enum according to LocaliHMinore4m. Systems not listed return 0, since result
    ''' starts at 0. Example: Pannelli_annegati_a_pavimento_2013 in a low room gives 1.4.
    ''' </summary>
    Private Shared Function function_esponentiCurva(ByVal Ramificazione_H As Archivi.cl_Ramificazione_H) As Double
        On Error Resume Next

        Dim result As Double

        If Ramificazione_H.LocaliHMinore4m Then

            Select Case Ramificazione_H.enum_Descrizione_Minore4

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                    result = 1.3
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.ventilconvettori
                    result = 1.3
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto ' radianti a soffitto
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                    result = 1.4
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.cassettoni, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.pavimento_intonacato 'radianti a pavimento
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.pavimento_risc_cald
                    result = 1.1
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.piastrelle_risc_cald
                    result = 1.1
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.pannelli_risc_cald_X
                    result = 1.1
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.travetti_risc_cald
                    result = 1.1


            End Select


        Else

            Select Case Ramificazione_H.enum_Descrizione_Maggiore4
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Trave_attiva
                    result = 1.3
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                    result = 1.3
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.pellet
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.gas
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Trave_attiva
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.radiatori_ventilconvettori_rb18
                    result = 1.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.radianti_soffitto_ventilconvettori_rb18
                    result = 1.1
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.radianti_soffitto_ventilconvettori
                    result = 1.1

            End Select

        End If

        Return result

    End Function

    ''' <summary>
    ''' Fills a new terminal with defaults taken from its branch: curve exponent, multiplier 1 and,
    ''' for the systems listed below, a fixed mean difference of 50 with boolRicavaB set. Flow and
    ''' return come from the library suggestion for the branch's height class.
    ''' </summary>
    Public Shared Sub DatiDefault_TerminaliEmissione(ByVal Ramificazione_H As Archivi.cl_Ramificazione_H, ByVal Terminale As Archivi.cl_Ramificazione_TerminaleEmissione)
        On Error Resume Next

        'Esponente
        Dim n As Double = function_esponentiCurva(Ramificazione_H)

        Terminale.Esponente_curva = n

        'Coeff. Molt
        Terminale.CoeffMolt = 1.0

        '******************

        'sistemo B se richiesto

        Dim B As Double = 0.0

        If Ramificazione_H.LocaliHMinore4m Then

            Select Case Ramificazione_H.enum_Descrizione_Minore4

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                    B = 50.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.ventilconvettori
                    B = 50.0
                Case Else
            End Select

        Else

            Select Case Ramificazione_H.enum_Descrizione_Maggiore4
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Trave_attiva
                    B = 50.0
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                    B = 50.0
                Case Else
            End Select

        End If

        ' B stays 0 for the other systems, so their terminals keep their existing difference and
        ' boolRicavaB.
        If B > 0 Then
            Terminale.boolRicavaB = True
            Terminale.Differenza_T_media_fluido_ambiente = B
        End If


        '****************************

        Dim Teta_f_des As Double = 0
        Dim Teta_r_des As Double = 0

        If Ramificazione_H.LocaliHMinore4m Then
            cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(Ramificazione_H.enum_Descrizione_Minore4, Teta_f_des, Teta_r_des)
        Else
            cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Maggiore4(Ramificazione_H.enum_Descrizione_Maggiore4, Teta_f_des, Teta_r_des)
        End If

        ' A zero from the suggestion routine leaves that terminal temperature as it was, so only
        ' positive suggestions replace it.
        If Teta_f_des > 0 Then
            Terminale.T_mandata = Teta_f_des
        End If
        If Teta_r_des > 0 Then
            Terminale.T_ritorno = Teta_r_des
        End If

    End Sub

    ''' <summary>
    ''' New is always enabled, while modify, duplicate and delete need at least one row. The grid
    ''' height is then recalculated.
    ''' </summary>
    Private Sub AbilitazioneBottoni_GridTerminali()
        On Error Resume Next

        btnNuovo_Terminale.Enabled = True
        btnModifica_Terminale.Enabled = (GridTerminali.RowCount > 0)
        btnDuplica_Terminale.Enabled = (GridTerminali.RowCount > 0)
        btnElimina_Terminale.Enabled = (GridTerminali.RowCount > 0)


        Call calcolaAltezzaTerminali()

    End Sub

    ''' <summary>
    ''' With up to 4 rows, the height is the total of rows 0 to 4. With more rows, the height is
    ''' fixed at the total of rows 0 to 10 and the inner horizontal bar is hidden.
    ''' </summary>
    Private Sub calcolaAltezzaTerminali()
        On Error Resume Next

        'calcola la dimensione delle tubazioni
        GridTerminali.BeginUpdate()
        If GridTerminali.RowCount <= 4 Then
            GridTerminali.Height = GridTerminali.RowHeights.GetTotal(0, 4)
        Else
            GridTerminali.HScrollBehavior = GridScrollbarMode.Enabled
            GridTerminali.Height = GridTerminali.RowHeights.GetTotal(0, 10)
            If GridTerminali.HScrollBar.InnerScrollBar IsNot Nothing Then
                GridTerminali.HScrollBar.InnerScrollBar.Visible = False
            End If
        End If

        GridTerminali.EndUpdate()

        '22/02/2021
        Dim WidthOld As Single = GridTerminali.ColWidths(1)

        ' Column 1 is narrowed by one pixel, horizontal scrolling is turned off and the grid
        ' refreshes at that width. The original width is then put back, so the net column width is
        ' unchanged.
        GridTerminali.ColWidths(1) = WidthOld - 1

        GridTerminali.HScrollBehavior = GridScrollbarMode.Disabled
        GridTerminali.HScroll = False

        GridTerminali.Refresh()

        GridTerminali.ColWidths(1) = WidthOld

    End Sub


#End Region

#Region "Strutture misto Catastale"
    ''' <summary>
    ''' A new structure is allowed only while there are fewer than 3 rows and pItemsOPACA holds at
    ''' least one eligible name. Because And does not short-circuit, both sides are always
    ''' evaluated.
    ''' </summary>
    Private Sub AbilitazioneBottoni_GridStrutture()
        On Error Resume Next

        btnNuova_Struttura.Enabled = (GridStrutture.RowCount < 3) And pItemsOPACA.Count > 0

        btnElimina_Struttura.Enabled = GridStrutture.RowCount > 0

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from coll_StruttureAnnegate: the hidden column 5 holds the ID, column 3
    ''' the laying depth and column 4 the load percentage. Name and U are looked up by ID among the
    ''' project's opaque structures. A row whose ID matches none keeps columns 1 and 2 empty.
    ''' </summary>
    Private Sub MostraTabella_Strutture()
        On Error Resume Next

        GridStrutture.BeginUpdate()
        GridStrutture.RowCount = 0

        For Each item As Archivi.cl_Ramificazione_StrutturaAnnegata In pRamificazioneH.coll_StruttureAnnegate

            ' Grid rows are 1-based, so after the increment RowCount is the index of the row just
            ' added.
            GridStrutture.RowCount += 1

            GridStrutture(GridStrutture.RowCount, 5).CellValue = item.IDStruttura
            GridStrutture(GridStrutture.RowCount, 3).CellValue = item.ProfonditaPosa
            GridStrutture(GridStrutture.RowCount, 4).CellValue = item.PercentualeCarico

            '3-2013
            'cerco la struttura nelle strutture appartenenti ai locali
            For j As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture


                ' The project structure table is read from index 1 to gb_numStrutture.
                Dim strutturaCorr As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.gb_Strutture(j)

                With strutturaCorr


                    If .id = item.IDStruttura And .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then


                        GridStrutture(GridStrutture.RowCount, 1).CellValue = .Nome
                        GridStrutture(GridStrutture.RowCount, 2).CellValue = .U


                    End If

                End With

            Next

        Next

        ' Headers are applied after filling. Button states are refreshed after EndUpdate, so they
        ' see the new row count.
        Griglia.IntestazioneColonne(GridStrutture)

        GridStrutture.EndUpdate()

        AbilitazioneBottoni_GridStrutture()

    End Sub

    ''' <summary>
    ''' Replaces the branch's embedded structures with one entry per grid row, with Crono as the
    ''' 1-based row position. Only the ID, depth and percentage are stored; the name and U shown in
    ''' columns 1 and 2 are not.
    ''' </summary>
    Private Sub RegistraTabella_Strutture(ByVal Ram_H As Archivi.cl_Ramificazione_H)
        On Error Resume Next

        ' Clearing first keeps repeated saves from appending duplicates.
        Ram_H.coll_StruttureAnnegate.Clear()

        For i As Integer = 1 To GridStrutture.RowCount

            Dim newStruttura As New Archivi.cl_Ramificazione_StrutturaAnnegata

            newStruttura.Crono = i

            newStruttura.IDStruttura = GridStrutture(i, 5).CellValue
            newStruttura.ProfonditaPosa = GridStrutture(i, 3).CellValue
            newStruttura.PercentualeCarico = GridStrutture(i, 4).CellValue

            Ram_H.coll_StruttureAnnegate.Add(newStruttura)

        Next


    End Sub

#Region "ListView"
    ''' <summary>
    ''' Sets up the list view in detail mode with checkboxes and three columns. The first column
    ''' takes the width left after the fixed 270 and 150 columns, the vertical scrollbar and 5 px.
    ''' Example: 800 px wide with a 17 px scrollbar gives 800-270-150-17-5 = 358.
    ''' </summary>
    Private Sub Inizializza_ListViewPortate()
        On Error Resume Next


        With ListViewPortate
            .BeginUpdate()

            .View = View.Details
            .LabelEdit = False
            .AllowColumnReorder = True
            .CheckBoxes = True
            .FullRowSelect = True
            .GridLines = True
            .Sorting = SortOrder.Ascending
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            .Columns.Clear()
            .Columns.Add("Descrizione", ListViewPortate.Width - 270 - 150 - SystemInformation.VerticalScrollBarWidth - 5, HorizontalAlignment.Left)
            .Columns.Add("Tipologia", 270)
            .Columns.Add("Locale", 150)

            .EndUpdate()

        End With

    End Sub

#End Region

    ''' <summary>
    ''' Builds the structures grid with the row header column hidden and five columns. Column 1 is
    ''' an editable combo, column 2 a read-only U, columns 3 and 4 one-decimal numbers, and column 5
    ''' a hidden integer ID. pItemsOPACA is recreated here and AbilitazioneBottoni_GridStrutture
    ''' reads it, so the button states depend on this running first.
    ''' </summary>
    Private Sub InizializzaTabella_Strutture()
        On Error Resume Next

        GridStrutture.BeginUpdate()
        ' *** Prepara la griglia ***
        Griglia.initGriglia(GridStrutture, Color.White, New BrushInfo(Color.FromArgb(224, 224, 224)))
        Griglia.PulisciGriglia(GridStrutture)
        Griglia.GrigliaDefaultAlignRight(GridStrutture)
        GridStrutture.DefaultRowHeight = 20

        ' --- Attiva la modalit selezione per riga
        GridStrutture.ListBoxSelectionMode = SelectionMode.One

        ' --- Enter nella griglia --> va a capo
        GridStrutture.EnterKeyBehavior = GridDirectionType.Down

        GridStrutture.VScrollBehavior = GridScrollbarMode.Automatic
        GridStrutture.HScrollBehavior = GridScrollbarMode.Automatic
        GridStrutture.HScroll = False

        GridStrutture.AutoScrolling = ScrollBars.Vertical

        GridStrutture.NumberedRowHeaders = True

        ' --- Imposta la griglia
        GridStrutture.HideCols.SetRange(0, 0, True)

        GridStrutture.ColCount = 5
        GridStrutture.RowCount = 0

        ' Col header 1
        GridStrutture(0, 1).Text = My.Resources.Struttura
        GridStrutture.ColStyles(1).CellType = "ComboBox"

        GridStrutture.ColStyles(1).CellValue = "Text"
        GridStrutture.ColStyles(1).DropDownStyle = GridDropDownStyle.Editable

        GridStrutture.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

        pItemsOPACA = New System.Collections.Specialized.StringCollection


        For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numStrutture

            Dim strutturaCorr As clProprietaProgetto.STRUTTURA_STRUTTURE = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)

            With strutturaCorr

                ' Structures with an empty name jump to salta_str, which sits just before Next, so
                ' they are skipped.
                If .Nome = "" Then GoTo salta_str

                If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then

                    ' Only opaque structures of type MISTOCATASTO, MISTOLEGNO or Contro_Terra go
                    ' into the choice list; Or evaluates all three tests.
                    If .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.MISTOCATASTO Or .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.MISTOLEGNO Or .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.Contro_Terra Then
                        pItemsOPACA.Add(.Nome)
                    End If
                End If

            End With

salta_str:
        Next

        ' The same collection serves as column 1's choice list and the count used to enable the
        ' add button.
        GridStrutture.ColStyles(1).ChoiceList = pItemsOPACA

        '**************

        GridStrutture(0, 2).Text = "U [W/(mK)]"
        GridStrutture.ColStyles(2).CellValueType = GetType(System.Single)
        GridStrutture.ColStyles(2).Format = "0.000"
        GridStrutture.ColStyles(2).CellType = "Static"  ' solo testo

        GridStrutture(0, 3).Text = My.Resources.Profon_posa_mm
        GridStrutture.ColStyles(3).CellValueType = GetType(System.Single)
        GridStrutture.ColStyles(3).Format = "0.0"

        GridStrutture(0, 4).Text = My.Resources.Percent_carico
        GridStrutture.ColStyles(4).CellValueType = GetType(System.Single)

        GridStrutture.ColStyles(4).Format = "0.0"

        'ID
        GridStrutture(0, 5).Text = "ID"
        GridStrutture.ColStyles(5).CellValueType = GetType(System.Int32)
        ' The ID column is hidden but remains the key that MostraTabella_Strutture matches and
        ' RegistraTabella_Strutture saves.
        GridStrutture.HideCols.SetRange(5, 5, True)


        Call Resize_GridStrutture()

        GridStrutture.ColStyles(1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        GridStrutture.RowStyles(0).Borders.Top = New GridBorder(GridBorderStyle.Solid, Color.Silver)

        GridStrutture.HScrollBehavior = GridScrollbarMode.Disabled

        Call AbilitazioneBottoni_GridStrutture()

        GridStrutture.EndUpdate()
        GridStrutture.Refresh()

    End Sub

#Region "Resize Grid"
    ''' <summary>
    ''' Columns 2 to 6 get fixed widths totalling 85+4×70 = 365, and column 1 gets the grid bounds
    ''' minus 1 minus 365. Example: bounds 900 give column 1 a width of 534. Header cells are set
    ''' bold and gray.
    ''' </summary>
    Private Sub Resize_GridTerminali()
        On Error Resume Next

        GridTerminali.BeginUpdate()

        GridTerminali.Font = fontNuovo


        GridTerminali.HScrollBehavior = GridScrollbarMode.Disabled
        GridTerminali.HScroll = False

        GridTerminali.VScrollBehavior = GridScrollbarMode.Enabled

        GridTerminali.Model.ColWidths.SetSize(3, 70)
        GridTerminali.Model.ColWidths.SetSize(4, 70)
        GridTerminali.Model.ColWidths.SetSize(5, 70)
        GridTerminali.Model.ColWidths.SetSize(6, 70)
        GridTerminali.Model.ColWidths.SetSize(2, 85)

        '22/02/2021
        GridTerminali.Model.ColWidths.SetSize(1, GridTerminali.GridBounds.Width - 1 - 365)

        For x As Integer = 1 To GridTerminali.ColCount

            GridTerminali(0, x).Font.Bold = True
            GridTerminali(0, x).TextColor = Color.Gray

        Next

        GridTerminali.EndUpdate()


        GridTerminali.Refresh()

    End Sub

    ''' <summary>
    ''' Columns 2 to 4 total 80+130+130 = 340, and column 1 gets the grid bounds minus 3 minus 340,
    ''' with the ID column hidden. Example: bounds 700 give column 1 a width of 357.
    ''' </summary>
    Private Sub Resize_GridStrutture()
        On Error Resume Next

        GridStrutture.BeginUpdate()

        GridStrutture.HScrollBehavior = GridScrollbarMode.Disabled

        GridStrutture.VScrollBehavior = GridScrollbarMode.Enabled

        GridStrutture.Model.ColWidths.SetSize(2, 80)
        GridStrutture.Model.ColWidths.SetSize(3, 130)
        GridStrutture.Model.ColWidths.SetSize(4, 130)
        GridStrutture.Model.ColWidths.SetSize(1, GridStrutture.GridBounds.Width - 3 - 340)

        GridStrutture.EndUpdate()

        GridStrutture.Refresh()

    End Sub

#End Region
#End Region

End Class
