''' <summary>
''' Shows read-only tables of intermediate thermal results for three kinds of object: a Trombe wall
''' element, a heated zone and a ground-contact floor. Each row gives a description, a symbol, a
''' formatted value and a unit in a Syncfusion grid. Each public MostraRisultati_ routine first
''' calls InitGrid, which empties the grid and resets the row cursor nRiga to 1, and then builds the
''' table one row at a time. Every row helper writes into the row at nRiga, and the caller then
''' calls aggiungiRiga to advance the cursor and grow the grid, so writing must always come before
''' advancing. The shared rigaGrigia flag is flipped after each row to alternate shading, and valore
''' carries each number from its source to RigaRisultati.
''' </summary>
Public Class frm_Risultati

#Region "Dichiarazione variabili objects"

    ''' <summary>
    ''' Shading flag: when True, the row being written gets a WhiteSmoke background. InitGrid does
    ''' not reset it, so the first row of a new table is shaded according to the value left by the
    ''' previous call on this form.
    ''' </summary>
    Private rigaGrigia As Boolean

    ''' <summary>
    ''' Scratch value reused by every row. Each figure is loaded here, replaced by 0 if NaN or
    ''' infinite, then passed to RigaRisultati.
    ''' </summary>
    Private valore As Double
    ''' <summary>
    ''' Line colour for the dashed cell borders drawn by RigaRisultati and RigaIntestazioniColonne.
    ''' </summary>
    Private grigioChiaro_Righe As Color = Color.Silver

    ''' <summary>
    ''' Grid column numbers for the four data columns. They start at 1 because InitGrid hides column
    ''' 0.
    ''' </summary>
    Private Enum E_COLONNA

        PARAMETRO = 1

        SIMBOLO = 2

        VALORE = 3

        UM = 4

    End Enum

    ''' <summary>
    ''' Number of data columns. InitGrid copies it into Grid.ColCount, and the border loops run up
    ''' to it, so it must agree with the highest E_COLONNA value.
    ''' </summary>
    Private nColonneTotali As Integer = 4
    ''' <summary>
    ''' Row cursor: the 1-based grid row the next helper writes into. aggiungiRiga and InitGrid keep
    ''' Grid.RowCount equal to it, so the row being written is always the last row of the grid.
    ''' </summary>
    Private nRiga As Integer = 1

#End Region

    ''' <summary>
    ''' Advances the cursor and grows the grid, so that row nRiga exists before the next helper
    ''' writes to it. Example: after InitGrid both nRiga and RowCount are 1; writing the blank row
    ''' and calling this makes both 2, and after the title both are 3.
    ''' </summary>
    Private Sub aggiungiRiga()

        '#####################################################################################

        nRiga += 1

        Grid.RowCount = nRiga

    End Sub

    ''' <summary>
    ''' Builds the designer controls, then sets a 2-pixel padding on every side of the form's client
    ''' area.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Padding = New Padding(2)

    End Sub

    ''' <summary>
    ''' Writes a section sub-title into the current row. The row is merged across all columns so the
    ''' text spans the table, it is drawn at 8 points, and it is shaded WhiteSmoke only when
    ''' backColor_Grigio is True. It does not move nRiga; the caller does that with aggiungiRiga.
    ''' </summary>
    Private Sub Titolino(ByVal descrizione As String, ByVal backColor_Grigio As Boolean)

        ' With On Error Resume Next, any statement that raises is skipped and the next one runs. A
        ' failed style change therefore leaves the row partly formatted rather than stopping the
        ' table.
        On Error Resume Next

        '#######################################################################

        Grid.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(nRiga, 1, nRiga, Grid.ColCount))
        Grid(nRiga, 1).Text = descrizione
        Grid(nRiga, 1).Font.Size = 8

        ' No border is set here, so RowStyles(nRiga).Borders.Bottom stays untouched for this row;
        ' RigaRisultati tests that on the following row.
        If backColor_Grigio = True Then Grid.RowStyles(nRiga).BackColor = Color.WhiteSmoke

    End Sub

    ''' <summary>
    ''' Writes the main heading into the current row: merged across all columns, bold 8-point text,
    ''' framed by a dashed dark-grey border. It never touches shading, so rigaGrigia is neither read
    ''' nor changed for it.
    ''' </summary>
    Private Sub Titolo_ConRettangolo(ByVal descrizione As String)

        On Error Resume Next

        '#######################################################################

        Grid.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(nRiga, 1, nRiga, Grid.ColCount))
        Grid(nRiga, 1).Text = descrizione
        Grid(nRiga, 1).Font.Bold = True
        Grid(nRiga, 1).Font.Size = 8
        ' The frame is applied to cell (nRiga, 1), the first cell of the merged range, not to
        ' RowStyles. The row's bottom border therefore still reads as standard for the row after
        ' it.
        Grid(nRiga, 1).Borders.All = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, Color.DarkGray, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

    End Sub

#Region "Moduli Murotrombe"

    ''' <summary>
    ''' Builds the Trombe wall table: a blank row, a framed title with opaca.Nome, another blank
    ''' row, then single values and several month-by-month sections. A monthly section lists only
    ''' the months for which progettoCorrente.MeseRiscaldato returns True. A project heated from
    ''' October to April gives seven rows per section, in calendar order January to April then
    ''' October to December. With no heated months, the section titles appear with nothing under
    ''' them.
    ''' </summary>
    Public Sub MostraRisultati_Murotrombe(ByVal progettoCorrente As Archivi.clProgetto, ByVal opaca As Archivi.Elementi.Opaca)

        ' If a property read on opaca or progettoCorrente raises, its assignment is skipped and
        ' the row is still written with whatever valore held from the row before.
        On Error Resume Next

        MyBase.Text = My.Resources.Valori_di_tramittanza_del_muro

        ' InitGrid must run first. It clears the previous content and resets nRiga to 1, so
        ' calling this on a form that already shows a table replaces that table instead of
        ' appending to it.
        Call Me.InitGrid()

        ' This BeginUpdate pairs with the EndUpdate at the end of the routine and holds off
        ' repainting while rows are added. InitGrid has already completed its own Begin/End pair
        ' by this point.
        Me.Grid.BeginUpdate()

        ' Row 1 stays empty and merged across all columns, giving a spacer above the title.
        Me.RigaVuota(nRiga)
        Me.aggiungiRiga()

        Dim descrizione As String = opaca.Nome
        Me.Titolo_ConRettangolo(descrizione)
        Me.aggiungiRiga()

        Me.RigaVuota(nRiga)
        Me.aggiungiRiga()

        Me.valore = opaca.TInt
        ' The value is narrowed to Single only for this test. A Double outside the Single range,
        ' such as 1E+39, becomes infinity after CSng and is therefore shown as 0, as are NaN and
        ' infinite results. Otherwise the Double itself is shown.
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Temperatura_interna_prefissata, "Teta,i", Me.valore, "#,##0.0", "°C", Me.rigaGrigia)
        Me.aggiungiRiga()
        ' The flag flips after every written row, sub-titles included, so grey and white alternate
        ' through the whole table. Leaving this line out after any row would give two neighbouring
        ' rows the same shade.
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        ' A sub-title takes the current shade like a data row, and the flag is flipped after it as
        ' well.
        Me.Titolino(My.Resources.Valore_medio_mensile_della_tem, Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        ' mese runs 0 to 11. MonthName expects 1 to 12, hence mese + 1 for the label.
        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                ' The climate temperature is read at mese + 1, whereas MeseRiscaldato and the
                ' opaca monthly members further down are read at mese.
                Me.valore = progettoCorrente.istanzaComune.Temperatura_MediaMensile_2013(mese + 1)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                ' Five leading spaces indent the month name under the sub-title above it.
                ' MonthName returns the full month name in the current culture.
                Me.RigaRisultati("     " & MonthName(mese + 1), "Teta,e", Me.valore, "#,##0.0", "°C", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next

        Me.valore = opaca.Vv_sw
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Portata_volumica_d_aria_circol, "Vv,sw", Me.valore, "#,##0.000", "m³/s", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        ' The single-value rows from here through Eta_v follow the same read, replace-non-finite,
        ' write, advance, flip sequence. Only the resource text, symbol, format string and unit
        ' differ.
        Me.valore = opaca.AreaImposta
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Area_della_parete_solare_venti, "Asw", Me.valore, "#,##0.0", "m²", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.Re_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Resistenza_termica_aerica_este, "Re", Me.valore, "#,##0.000", "m²K/W", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.Ri_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Resistenza_termica_aerica_este0, "Ri", Me.valore, "#,##0.000", "m²K/W", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.Ral_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Resistenza_termica_aerica_dell, "Ral", Me.valore, "#,##0.000", "m²K/W", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.Ue_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Trasmittanza_termica_esterna_t, "Ue", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.Ui_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Trasmittanza_termica_interna_t, "Ui", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.hc_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Coefficiente_di_scambio_termic, "hc", Me.valore, "#,##0.00", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.hr_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Coefficiente_di_scambio_termic0, "hr", Me.valore, "#,##0.00", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.z_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Parametro_dimensionale, "z", Me.valore, "#,##0.00", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.Ksw_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Fattore_adimensionale, "Ksw", Me.valore, "#,##0.00", "-", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = opaca.Eta_v_MuroTrombe
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Fattore_di_efficienza_dello_sc, "eta,v", Me.valore, "#,##0.000", "-", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.Titolino(My.Resources.Irradiazione_globale_giornalie, Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        ' Each monthly section below repeats the pattern: a sub-title row, then one row per heated
        ' month read from an opaca member indexed by mese.
        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                Me.valore = opaca.Irradianza_MuroTrombe(mese)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati("     " & MonthName(mese + 1), "Hs,j", Me.valore, "#,##0.0", "MJ/m²", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next

        ' Unlike the other sub-titles, this text is a literal and does not come from My.Resources.
        Me.Titolino("Apporti termici solari", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                Me.valore = opaca.Qgn_sw_MuroTrombe(mese)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati("     " & MonthName(mese + 1), "Qgn,sw", Me.valore, "#,##0.0", "MJ", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next

        Me.Titolino(My.Resources.Dispersione_termica_dell_inter, Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                Me.valore = opaca.Qht_al_MuroTrombe(mese)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati("     " & MonthName(mese + 1), "Qht,al", Me.valore, "#,##0.0", "MJ", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next
        Me.Titolino(My.Resources.Rapporto_tra_apporti_termici_s, Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                ' Values shown with three decimals: "#,##0.000" turns 0.4567 into 0.457.
                Me.valore = opaca.Gamma_al_MuroTrombe(mese)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati("     " & MonthName(mese + 1), "Gamma,al", Me.valore, "#,##0.000", "-", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next

        Me.Titolino(My.Resources.Rapporto_tra_la_differenza_cum, Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                Me.valore = opaca.delta_MuroTrombe(mese)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati("     " & MonthName(mese + 1), "Delta", Me.valore, "#,##0.000", "-", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next

        ' A single overall value sits between the monthly sections; its symbol is written as U0
        ' while it is read from opaca.U.
        Me.valore = opaca.U
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Trasmittanza_termica_della_par, "U0", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.Titolino(My.Resources.Trasmittanza_termica_aggiuntiv, Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                ' Monthly additional transmittance. Its rows use the same heated-month filter, so
                ' each month listed here also appears in the other monthly sections.
                Me.valore = opaca.deltaU_MuroTrombe(mese)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati("     " & MonthName(mese + 1), "Delta U", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next

        Me.Titolino(My.Resources.Trasmittanza_termica_della_par0, Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        For mese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(mese) Then

                Me.valore = opaca.UMensile_Risc_MuroTrombe(mese)
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati("     " & MonthName(mese + 1), "U", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            End If

        Next


        ' The grid is made visible only once every row is written, and EndUpdate then releases the
        ' repainting held back since BeginUpdate.
        Me.Grid.Visible = True
        Me.Grid.EndUpdate()


    End Sub

#End Region

    ''' <summary>
    ''' Builds a short table for a heated zone: blank row, framed title with ZR.Descrizione, blank
    ''' row, then the heating and cooling set-point temperatures and the winter and summer relative
    ''' humidity. This gives seven rows in all.
    ''' </summary>
    Public Sub MostraRisultati_ZR(ByVal progettoCorrente As Archivi.clProgetto, ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300)


        On Error Resume Next

        MyBase.Text = My.Resources.Zona_riscaldata_valori_di_dett

        ' As in the other routines, InitGrid resets the grid and cursor; progettoCorrente is not
        ' read anywhere in this routine.
        Call Me.InitGrid()

        Me.Grid.BeginUpdate()

        Me.RigaVuota(nRiga)
        Me.aggiungiRiga()

        Dim descrizione As String = ZR.Descrizione
        Me.Titolo_ConRettangolo(descrizione)
        Me.aggiungiRiga()

        Me.RigaVuota(nRiga)
        Me.aggiungiRiga()

        ' Same sanitising as elsewhere: a NaN or infinite temperature appears as 0.0.
        Me.valore = ZR.TempIntRiscaldamento
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Temperatura_interna_di_regolaz, "Teta int,set,H", Me.valore, "#,##0.0", "°C", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = ZR.TempIntRaffrescamento
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Temperatura_interna_di_regolaz0, "Teta int,set,C", Me.valore, "#,##0.0", "°C", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = ZR.Umidita_Invernale
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        ' "#,##0" shows no decimals, so 55.6 appears as 56 and 55.4 as 55.
        Me.RigaRisultati(My.Resources.Umidità_relativa_dell_ambiente, "fi i,H", Me.valore, "#,##0", "%", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = ZR.Umidita_Estiva
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Umidità_relativa_dell_ambiente0, "fi i,C", Me.valore, "#,##0", "%", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.Grid.Visible = True
        Me.Grid.EndUpdate()


    End Sub

    ''' <summary>
    ''' Builds the ground-contact floor table: a title combining a resource text with the floor type
    ''' as text, nine values written for every type, then extra rows chosen by pavimento.Tipo.
    ''' </summary>
    Public Sub MostraRisultati_StrutturaVersoTerreno(ByVal pavimento As Archivi.Elementi.Pavimento)

        On Error Resume Next

        MyBase.Text = My.Resources.Risultati_intermedi_struttura_

        Call Me.InitGrid()

        Me.Grid.BeginUpdate()

        Me.RigaVuota(nRiga)
        Me.aggiungiRiga()

        ' The resource text and the type text are joined with no separator added here.
        Dim descrizione As String = My.Resources.RISULTATI_INTERMEDI_PER_IL_CAL & pavimento.DaEnumAStringa_TIPO
        Me.Titolo_ConRettangolo(descrizione)
        Me.aggiungiRiga()

        Me.RigaVuota(nRiga)
        Me.aggiungiRiga()

        ' Each of the nine common rows follows the read, replace-non-finite, write, advance, flip
        ' sequence. They appear whatever the value of Tipo.
        Me.valore = pavimento.Bprimo
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Dimensione_caratteristica_del_, "B'", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.rbf
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Resistenza_della_soletta_modif, "R'bf", Me.valore, "#,##0.000", "(m²K)/W", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.dt_dg
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Spessore_equivalente_totale_de, "dt o dg", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.rn
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Resistenza_termica_isolamento_, "Rn", Me.valore, "#,##0.000", "(m²K)/W", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.dprimo
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Spessore_equiv_aggiuntivo_per_, "d'", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.DPsi
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Fattore_di_correzione_per_isol, "Delta Psi", Me.valore, "#,##0.000", "W/(mK)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.U0
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Trasmittanza_termica_pavimento, "U0", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.Ubf
        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Trasmittanza_equivalente_pavim, "Ubf", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        Me.valore = pavimento.Ub

        If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
        Me.RigaRisultati(My.Resources.Trasmittanza_globale_elemento_, "Ub", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
        Me.aggiungiRiga()
        If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        ' Extra rows by type: PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE adds five;
        ' PIANO_INTERRATO_RISCALDATO adds two; PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA adds
        ' none; PIANO_INTERRATO_NON_RISCALDATO and
        ' PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO add three;
        ' PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON adds five. A Tipo not
        ' listed adds nothing.
        Select Case pavimento.Tipo

            Case Archivi.Elementi.Pavimento.E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE

                Me.valore = pavimento.dw
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Spessore_equivalente_totale_de0, "dw", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ubw
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_pareti_porzione_i, "Ubw", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ug
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_termica_equiv_por, "Ug", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ux
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_termica_equiv_por0, "Ux", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                ' In this case Hve is computed rather than read: Uve_Aperture times pavimento.A.
                ' For example, 0.5 and 20 give 10, shown as "10.000" W/K. The later cases show
                ' pavimento.Uve directly.
                Me.valore = pavimento.Uve_Aperture * pavimento.A
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Coefficiente_di_scambio_termic1, "Hve", Me.valore, "#,##0.000", "W/K", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            Case Archivi.Elementi.Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO

                Me.valore = pavimento.dw

                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Spessore_equivalente_totale_de0, "dw", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ubw
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_pareti_porzione_i, "Ubw", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            ' Visual Basic Case blocks do not fall through, so this empty case adds no rows and
            ' does not run the case below it.
            Case Archivi.Elementi.Pavimento.E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA

            Case Archivi.Elementi.Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO

                Me.valore = pavimento.dw

                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Spessore_equivalente_totale_de0, "dw", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ubw
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_pareti_porzione_i, "Ubw", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                ' The Hve row here shows pavimento.Uve as read, with no multiplication.
                Me.valore = pavimento.Uve
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Coefficiente_di_scambio_termic1, "Hve", Me.valore, "#,##0.000", "W/K", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

            Case Archivi.Elementi.Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                Me.valore = pavimento.dw

                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Spessore_equivalente_totale_de0, "dw", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ubw
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_pareti_porzione_i, "Ubw", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Uve
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Coefficiente_di_scambio_termic1, "Hve", Me.valore, "#,##0.000", "W/K", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False


            Case Archivi.Elementi.Pavimento.E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON

                Me.valore = pavimento.dw

                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Spessore_equivalente_totale_de0, "dw", Me.valore, "#,##0.00", "m", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ubw
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_pareti_porzione_i, "Ubw", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Uve
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                ' This case labels Hve with resource Coefficiente_di_scambio_termic2, while the
                ' two cases before it use Coefficiente_di_scambio_termic1.
                Me.RigaRisultati(My.Resources.Coefficiente_di_scambio_termic2, "Hve", Me.valore, "#,##0.000", "W/K", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                ' Only this type adds the two further transmittances Ub,r and Ub,nr, both with
                ' three decimals.
                Me.valore = pavimento.Ubr
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_equiv_porzione_in, "Ub,r", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

                Me.valore = pavimento.Ubnr
                If Single.IsInfinity(CSng(Me.valore)) Or Single.IsNaN(CSng(Me.valore)) = True Then Me.valore = 0
                Me.RigaRisultati(My.Resources.Trasmittanza_equiv_porzione_in0, "Ub,nr", Me.valore, "#,##0.000", "W/(m²K)", Me.rigaGrigia)
                Me.aggiungiRiga()
                If Not Me.rigaGrigia Then Me.rigaGrigia = True Else Me.rigaGrigia = False

        End Select

        Me.Grid.Visible = True
        Me.Grid.EndUpdate()


    End Sub

    ''' <summary>
    ''' Writes one data row at nRiga: description, symbol, formatted value and unit in columns 1 to
    ''' 4, then shading and dashed borders. The column numbers here are literal and must stay in
    ''' line with E_COLONNA, which InitGrid uses for alignment and italics.
    ''' </summary>
    Private Sub RigaRisultati(ByVal Parametro As String, ByVal Simbolo As String, ByVal valoreCella As Double, ByVal FormatoValore As String, ByVal UM As String, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Me.Grid(nRiga, 1).Text = Parametro

        Me.Grid(nRiga, 2).Text = Simbolo

        ' VB Format applies the pattern with the current culture's separators. For example,
        ' 1234.5678 with "#,##0.000" gives 1,234.568 where the comma groups digits and the point
        ' marks decimals.
        Me.Grid(nRiga, 3).Text = Format(valoreCella, FormatoValore)

        Me.Grid(nRiga, 4).Text = UM

        ' Only True changes the background. A False row keeps whatever background its row style
        ' already has.
        If backColor_Grigio = True Then Me.Grid.RowStyles(nRiga).BackColor = Color.WhiteSmoke

        ' Every cell gets a right border and the first cell also a left one, which boxes the row
        ' and divides its columns.
        For indiceColonna As Integer = 1 To Me.nColonneTotali

            If indiceColonna = 1 Then Me.Grid(nRiga, indiceColonna).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, grigioChiaro_Righe, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

            Me.Grid(nRiga, indiceColonna).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, grigioChiaro_Righe, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

        Next

        ' The bottom border goes on the row style, not on single cells; the next call reads it
        ' back on the following row.
        Me.Grid.RowStyles(nRiga).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, grigioChiaro_Righe, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
        ' A top line is added only when the previous row's style reports its bottom border as
        ' "standard". Blank rows and sub-titles never set that border, so they get one. After
        ' another data row, whose bottom was set on the line above, no top line is drawn, so the
        ' two rows do not get a doubled line between them.
        If Me.Grid.RowStyles(nRiga - 1).Borders.Bottom.Info.ToLower = "standard" Then Me.Grid.RowStyles(nRiga).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, grigioChiaro_Righe, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

    End Sub

    ''' <summary>
    ''' Merges row riga across all columns without writing text, giving an empty spacer row. Callers
    ''' pass nRiga and advance afterwards.
    ''' </summary>
    Private Sub RigaVuota(ByVal riga As Integer)

        On Error Resume Next

        Me.Grid.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, 1, riga, Me.Grid.ColCount))

    End Sub

    ''' <summary>
    ''' Formats the current row as a header: fixed text in column 1, dashed dividers after every
    ''' column except the last, and a black bottom line and italic text for the whole row.
    ''' </summary>
    Private Sub RigaIntestazioniColonne()

        On Error Resume Next

        Me.Grid(nRiga, 1).Text = "Ql,w,d,pr [MJ]"

        For indiceColonna As Integer = 1 To Me.nColonneTotali

            If Not indiceColonna = Me.nColonneTotali Then Me.Grid(nRiga, indiceColonna).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, Me.grigioChiaro_Righe, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

        Next

        Me.Grid.RowStyles(nRiga).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, Color.Black, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
        Me.Grid.RowStyles(nRiga).Font.Italic = True

    End Sub

    ''' <summary>
    ''' Resets the grid for a new table. Afterwards it has four read-only static columns and a
    ''' single row, and nRiga is 1. Every MostraRisultati_ routine calls it before writing anything.
    ''' </summary>
    Private Sub InitGrid()

        On Error Resume Next

        Me.Grid.BeginUpdate()

        ' The shared helpers apply base styling with a white colour and a blue-grey brush, then
        ' clear the grid. The settings below come after them, so they win for any property both
        ' touch.
        TERMOLOG.Strumenti.Griglia.initGriglia(Me.Grid, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.Grid)

        ' Both sets of grid lines are hidden, so only the dashed borders drawn by the row helpers
        ' show.
        Me.Grid.Properties.DisplayHorzLines = False
        Me.Grid.Properties.DisplayVertLines = False

        ' Centring is the default for every column. The parameter column is then set to left, the
        ' value column to right, and the symbol column to italic.
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignCenter(Me.Grid)
        Me.Grid.ColStyles(E_COLONNA.PARAMETRO).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.Grid.ColStyles(E_COLONNA.VALORE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.Grid.ColStyles(E_COLONNA.SIMBOLO).Font.Italic = True

        ' ColCount is set before the column loop and ResizeColonne, which both iterate up to it.
        ' Resetting nRiga and RowCount to 1 drops the rows of any earlier table.
        Me.Grid.ColCount = Me.nColonneTotali
        Me.nRiga = 1
        Me.Grid.RowCount = nRiga

        ' Row 0 and column 0 are hidden, so the table starts at row 1, column 1, matching nRiga
        ' and E_COLONNA.
        Me.Grid.HideCols(0) = True
        Me.Grid.HideRows(0) = True

        ' Vertical scrolling handles long tables. Horizontal scrolling is off because
        ' ResizeColonne sizes the columns to the grid width.
        Me.Grid.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        Me.Grid.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        ' Static, read-only cells display text but cannot be edited by the user.
        For indiceColonna As Integer = 1 To Me.Grid.ColCount
            Me.Grid.Model.ColStyles(indiceColonna).CellType = "Static"
            Me.Grid.Model.ColStyles(indiceColonna).ReadOnly = True
        Next

        ' Column widths are computed here, from the grid width at the moment InitGrid runs.
        Me.ResizeColonne()

        Me.Grid.EndUpdate()

    End Sub

    ''' <summary>
    ''' Gives columns 2 to 4 a fixed 80 pixels each and column 1 the rest of the grid width after 22
    ''' pixels are set aside. Example: a grid width of 600 gives 578 − 240 = 338 for column 1.
    ''' </summary>
    Private Sub ResizeColonne()

        On Error Resume Next

        Me.Grid.BeginUpdate()

        Dim larghezza As Single = Me.Grid.Width - 22

        Me.Grid.Model.ColWidths.SetSize(2, 80)
        Me.Grid.Model.ColWidths.SetSize(3, 80)
        Me.Grid.Model.ColWidths.SetSize(4, 80)

        ' Subtracts the width of every column except the first. With ColCount at 4, that is
        ' exactly the three fixed 80-pixel widths set above.
        For indiceColonna As Integer = 1 To Me.Grid.ColCount

            If Not indiceColonna = 1 Then larghezza = larghezza - Me.Grid.ColWidths(indiceColonna)

        Next

        ' Column 1 receives the remainder, so widening the form before InitGrid runs widens only
        ' the parameter column.
        Me.Grid.Model.ColWidths.SetSize(1, CInt(larghezza))

        Me.Grid.EndUpdate()
        ' Refresh repaints the grid at once with the new widths after the update block ends.
        Me.Grid.Refresh()

    End Sub

    ''' <summary>
    ''' Pressing Escape closes the form; every other key is ignored here.
    ''' </summary>
    Private Sub frm_Risultati_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub


End Class
