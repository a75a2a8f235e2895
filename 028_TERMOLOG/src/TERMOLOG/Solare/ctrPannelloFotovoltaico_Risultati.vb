' Shows the results of a photovoltaic panel calculation in a user control: a summary grid, a
' monthly grid, eight value tiles and four HTML charts. The constructor fixes the energy unit and
' builds the fixed layout of both grids. New_Load then fills the month selector, places the
' monthly grid, sets each chart's output file and sets the split panes, and only after that should
' Mostra_Risultati be called with a calculated clSolarePhv. Mostra_Risultati stores that instance
' in pIstanzaSolare, and the month selector and chart click handlers reuse it to redraw the hourly
' and production charts. Energy values are scaled by coeff_Um into the unit chosen in
' Strumenti.Formattazione, demo mode replaces the load and production figures with placeholder
' text, and most procedures run under On Error Resume Next, so a failing statement is skipped and
' the rest still runs.
Imports System.Windows.Forms
Imports System.Drawing
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Solare.ctrValore
Imports Syncfusion.Windows.Forms.Chart

Namespace TERMOLOG.Solare
Public Class ctrPannelloFotovoltaico_Risultati

#Region "Dichiarazioni"

#Region "Enumerazioni"
	''' <summary>
	''' Column indices of the monthly grid. Column 0 is hidden, so data starts at 1, and
	''' nColonneMensile must equal the last value (8). The names do not match the header texts: the
	''' Hh column is headed "E" and the E column "E ostr", so go by the enum value when moving a
	''' column.
	''' </summary>
	Private Enum E_COLONNE_MENSILE
		Mese = 1
		Giorni = 2
		Hh = 3
		E = 4
		Eel = 5
        EelOut = 6
        fel = 7
        EelRete = 8
	End Enum

    ''' <summary>
    ''' Column indices of the summary grid: label, value and unit. Mostra_RisultatiRiassunto writes
    ''' its values to column 2 by number rather than through this enum.
    ''' </summary>
    Private Enum E_COLONNE_RISULTATI
        Campo = 1
        Valore = 2
        UM = 3
    End Enum

#End Region


#Region "Variabili"

    ''' <summary>
    ''' Value tiles shown above the grids. Mostra_RisultatiRiassunto disposes and recreates all
    ''' eight on every display, so references held elsewhere go stale after each call. Tiles 1 to 4
    ''' go in PanelRight_Top and tiles 5 to 8 in PanelRight_Top3.
    ''' </summary>
    Private CtrValore1 As ctrValore
    Private CtrValore2 As ctrValore
    Private CtrValore3 As ctrValore
    Private CtrValore4 As ctrValore
    Private CtrValore5 As ctrValore
    Private CtrValore6 As ctrValore
    Private CtrValore7 As ctrValore
    Private CtrValore8 As ctrValore


    ''' <summary>
    ''' When True, the load, production, coverage and surplus figures are replaced by placeholder
    ''' text in the grids and tiles; only New_Load sets it.
    ''' </summary>
    Private pDemo As Boolean = False
	''' <summary>
	''' Instance last passed to Mostra_Risultati. The month selector and chart click handlers redraw
	''' from it, so it is Nothing until the first display.
	''' </summary>
	Private pIstanzaSolare As Archivi.Solare.clSolarePhv
    ''' <summary>
    ''' Multiplier from MJ to the display unit, set by settaUm: 1 for MJ and 1/3.6 for kWh. Values
    ''' held in kWh are multiplied by 3.6 * coeff_Um, which is 1 for kWh and 3.6 for MJ; for
    ''' example, 100 kWh shows as 100.0 in kWh or 360.0 in MJ.
    ''' </summary>
    Private coeff_Um As Double
    ''' <summary>
    ''' Unit label written into the unit column of the summary grid and into the title and axis of
    ''' the production chart.
    ''' </summary>
    Private testo_Um As String


    ''' <summary>
    ''' Number of data columns in the monthly grid; the value loops run from E_COLONNE_MENSILE.Hh up
    ''' to this value.
    ''' </summary>
    Private nColonneMensile As Integer = 8


    Private nColonneRisultati As Integer = 3

#End Region

#Region "Properties"

    ''' <summary>
    ''' Declared WithEvents so that grid_KeyDown can handle KeyDown for both grids; both grids are
    ''' created together with the control.
    ''' </summary>
    Private WithEvents gridRisultati As GridControl = New GridControl
    Private WithEvents gridMensile As GridControl = New GridControl

#End Region

#End Region

#Region "Funzioni Private"
    ''' <summary>
    ''' Reads the unit chosen in Strumenti.Formattazione and sets the label and the multiplier
    ''' together. Any unit other than "kWh" or "MJ" leaves coeff_Um at its default of 0, so every
    ''' scaled energy value would show 0.0. It must run before the grids are built, because the
    ''' summary grid copies testo_Um into its unit cells only once.
    ''' </summary>
    Private Sub settaUm()
        testo_Um = Strumenti.Formattazione.UMEnergia
        Select Case Strumenti.Formattazione.UMEnergia
            Case "kWh"
                coeff_Um = 1 / (3600 / 1000)
            Case "MJ"
                coeff_Um = 1 
        End Select
    End Sub


#End Region


#Region "Metodi"


    ''' <summary>
    ''' Builds the designer layout, then sets the unit, then fills the fixed cells of both grids.
    ''' settaUm comes before Init_GridRiassunto because that method writes the unit labels only at
    ''' construction time. Errors are skipped statement by statement, so a failure in one step does
    ''' not stop the next.
    ''' </summary>
    Public Sub New()
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        settaUm()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init_GridMensile()
        Init_GridRiassunto()

    End Sub


    ''' <summary>
    ''' Second stage of setup, to run before Mostra_Risultati. It fills the hourly month selector,
    ''' places the monthly grid, sets the icons and the HTML file each chart writes under folder,
    ''' and decides whether the second split pane is visible. It has no error trap, so any failure
    ''' here reaches the caller.
    ''' </summary>
    Public Sub New_Load(ByVal demo As Boolean, ByVal folder As String, ByVal _AvviatoDaEsterno As frmSolareFotovoltaico.eAvvio)

        pDemo = demo

        ' Twelve month names in order, so a selector index from 0 to 11 equals the month number
        ' minus one; Mostra_Grafico_Orario adds the 1 back when it reads hourly data.
        For i As Integer = 1 To 12
            cmbMeseOrario.Items.Add(MonthName(i))
        Next
        cmbMeseOrario.SelectedIndex = 0

        gridMensile.CreateControl()
        gridMensile.Dock = DockStyle.Fill
        PanelRightFill.Controls.Add(gridMensile)
        Panel2.BackgroundImage = Archivi.My.Resources.Resources.comune_16
        Panel3.BackgroundImage = Archivi.My.Resources.Resources.localizza_16
        Panel4.BackgroundImage = Archivi.My.Resources.Resources.anagrafica_16
        Panel5.BackgroundImage = Archivi.My.Resources.Resources.risultati_16

        ' Each chart control gets its own file name in the same folder, so the four charts do not
        ' write over each other.
        Me.ChartPhv.NomeFile = IO.Path.Combine(folder, "CHART_DiagrammaPHV.html")
        Me.CtrChartCopertura.NomeFile = IO.Path.Combine(folder, "CHART_DiagrammaPHV2.html")
        Me.CtrChartPie.NomeFile = IO.Path.Combine(folder, "CHART_DiagrammaPHV3.html")
        Me.CtrChartJSOrario.NomeFile = IO.Path.Combine(folder, "CHART_DiagrammaPHV4.html")

        ' The second pane of SplitContainer1 stays open only when Strumenti.AbilitazioneCache
        ' reports AbilitatoComunitaEnergetiche(True). A nonzero start mode then collapses it
        ' anyway, so at load it shows only for a zero start mode with that check passing.
        SplitContainer1.Panel2Collapsed = Not Strumenti.AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True)
        
        If _AvviatoDaEsterno <> 0 Then
            SplitContainer1.Panel2Collapsed = True
        End If

    End Sub

#Region "Metodi Pubblici"
    ''' <summary>
    ''' Entry point for showing a calculated instance. It stores the instance for later redraws,
    ''' puts the hourly month saved in the instance back into the selector, fills the header labels
    ''' and splits the panes evenly. It then fills the summary grid and tiles, the monthly grid and
    ''' the four charts, in that order.
    ''' </summary>
    Public Sub Mostra_Risultati(ByVal istanzaPannello As Archivi.Solare.clSolarePhv)
        On Error Resume Next


        pIstanzaSolare = istanzaPannello
        cmbMeseOrario.SelectedIndex = istanzaPannello.CalcoloOrario_MeseVisualizzato


        If Not istanzaPannello Is Nothing Then

            lblComune.Text = istanzaPannello.Comune
            lblIndirizzo.Text = istanzaPannello.Indirizzo
            lblCommittente.Text = istanzaPannello.Committente
            ' IIf evaluates both texts and picks one by the flag: "Calcola area" when the minimum
            ' area is computed, "Area imposta" otherwise.
            lblMetodo.Text = IIf(istanzaPannello.boolCalcolaAreaMinimaNecessaria, "Calcola area", "Area imposta")

        End If
        ' Height / 2 is a Double; VB converts it to the Integer SplitterDistance with banker's
        ' rounding.
        SplitContainer1.SplitterDistance = SplitContainer1.Height / 2
        Mostra_RisultatiRiassunto(istanzaPannello)
        Mostra_RisultatiMensili(istanzaPannello)
        Mostra_Grafici(istanzaPannello)


    End Sub

#End Region

#Region "Griglia Mensile"

    ''' <summary>
    ''' Lays out the fixed part of the monthly grid: row 0 holds the headers, rows 1 to 12 the
    ''' months and row 13 the yearly totals. The values are left for Mostra_RisultatiMensili, which
    ''' relies on this row layout.
    ''' </summary>
    Private Sub Init_GridMensile()
        On Error Resume Next

        Dim f_row As Integer

        Strumenti.Griglia.initGriglia(gridMensile, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
   

        Strumenti.Griglia.PulisciGriglia(gridMensile)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridMensile)

        With gridMensile
            .ListBoxSelectionMode = SelectionMode.One
            .BackColor = Color.White
            .Properties.BackgroundColor = Color.White
            .EnterKeyBehavior = CType(3, GridDirectionType)
            .BeginUpdate()
            .ColCount = nColonneMensile
            ' A RowCount of 13 gives rows 0 to 13; row 0 is the header, followed by 12 months and
            ' one total row.
            .RowCount = 13
            .HideCols(0) = True
            .DefaultRowHeight = 22
            ' Sized to show all rows without scrolling: 13 * (22 + 3) = 325 pixels.
            .Height = .RowCount * (.DefaultRowHeight + 3)

            'applico lo stile a tutta la colonna partendo dalla seconda riga
            .Item(0, 1).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(144, 145, 146))
            .ColStyles(1).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(144, 145, 146))
            ' Month names in column 1 are left-aligned, while every other column keeps the right
            ' alignment set by GrigliaDefaultAlignRight.
            .Model.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

          
            ' Static cells cannot be edited, and the header cells of every column are bold grey.
            For i As Short = 1 To nColonneMensile
                .Model.ColStyles(i).CellType = "Static"
                .Item(0, i).Font.Bold = True
                .Item(0, i).TextColor = Color.Gray
            Next

            f_row = 0

            .Item(f_row, E_COLONNE_MENSILE.Mese).CellValue = My.Resources.Mese.ToLower
            .Item(f_row, E_COLONNE_MENSILE.Giorni).CellValue = My.Resources.Giorni()
            .Item(f_row, E_COLONNE_MENSILE.Hh).CellValue = "E"
            .Item(f_row, E_COLONNE_MENSILE.E).CellValue = "E ostr"
            .Item(f_row, E_COLONNE_MENSILE.Eel).CellValue = "Eel"
            .Item(f_row, E_COLONNE_MENSILE.EelOut).CellValue = "Eel,out"
            .Item(f_row, E_COLONNE_MENSILE.fel).CellValue = "fel"
            .Item(f_row, E_COLONNE_MENSILE.EelRete).CellValue = "Eel,rete"


            .ColWidths(E_COLONNE_MENSILE.Mese) = 40
            .ColWidths(E_COLONNE_MENSILE.Giorni) = 50
            .ColWidths(E_COLONNE_MENSILE.Hh) = 60
            .ColWidths(E_COLONNE_MENSILE.E) = 60
            .ColWidths(E_COLONNE_MENSILE.Eel) = 70
            .ColWidths(E_COLONNE_MENSILE.EelOut) = 75
            .ColWidths(E_COLONNE_MENSILE.fel) = 45
            .ColWidths(E_COLONNE_MENSILE.EelRete) = 75

            ' The days and Hh columns are hidden but still filled, so unhiding them needs no other
            ' change.
            .HideCols(E_COLONNE_MENSILE.Giorni) = True
            .HideCols(E_COLONNE_MENSILE.Hh) = True
            .Properties.DisplayHorzLines = False
            .Properties.DisplayVertLines = False

            For i As Integer = 1 To 12
                f_row += 1
                .Item(f_row, E_COLONNE_MENSILE.Mese).Text = MonthName(i, True).ToUpper()
                ' The year 2010 is not a leap year, so February has 28 days and the twelve values
                ' add up to the fixed 365 in the total row.
                .Item(f_row, E_COLONNE_MENSILE.Giorni).CellValue = Date.DaysInMonth(2010, i)        'anno non bisestile

            Next
            ' After the loop f_row is 13, the total row, which is shown bold.
            f_row += 1
            .RowStyles(f_row).Font.Bold = True
            .Item(f_row, E_COLONNE_MENSILE.Giorni).CellValue = "365"

            .EndUpdate()
        End With


    End Sub

    ''' <summary>
    ''' Fills rows 1 to 13 of the value columns. Month cells come from the per-month values of the
    ''' instance, and the total row from its annual values rather than from a sum of the rows, so
    ''' the rounded month cells need not add up to the total. Values scaled by 3.6 * coeff_Um are
    ''' held in kWh, those scaled by coeff_Um alone are held in MJ, and fel is a fraction that is
    ''' never scaled.
    ''' </summary>
    Private Sub Mostra_RisultatiMensili(ByVal pIstanzaSolare As Archivi.Solare.clSolarePhv)

        On Error Resume Next


        Dim Stringa_Valore As String = String.Empty


        ' Demo mode writes the placeholder into every value cell, month rows and total row alike,
        ' and leaves the month and day columns as Init_GridMensile built them.
        If pDemo = True Then
            Stringa_Valore = "demo"
            For f_row As Integer = 1 To 13
                For f_col As Short = E_COLONNE_MENSILE.Hh To nColonneMensile
                    gridMensile.Item(f_row, f_col).CellValue = Stringa_Valore
                Next
            Next
            Exit Sub
        End If


        Dim num_giorni As Integer = 0
        For i As Integer = 1 To 12

            ' Uses the same non-leap year as Init_GridMensile, so the Hh value for February uses
            ' 28 days.
            num_giorni = Date.DaysInMonth(2010, i)        'anno non bisestile

            For j As Short = E_COLONNE_MENSILE.Hh To nColonneMensile

                Select Case j


                    Case E_COLONNE_MENSILE.Hh

                        ' Daily irradiation times the days in the month, then unit conversion. For
                        ' example, 3.0 kWh per day in January gives 3.0 * 31 = 93 kWh, shown as
                        ' 93.0 in kWh or 334.8 in MJ.
                        Stringa_Valore = Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(i) * num_giorni * 3.6 * coeff_Um, "#,##0.0")

                    Case E_COLONNE_MENSILE.E

                        ' This array is zero-based, so month i is read at i - 1; the other
                        ' per-month accessors in this loop take the month number 1 to 12.
                        Stringa_Valore = Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(i - 1) * coeff_Um, "#,##0.0")

                    Case E_COLONNE_MENSILE.Eel

                        Stringa_Valore = Format(pIstanzaSolare.CaricoElettricoMensile(i) * 3.6 * coeff_Um, "#,##0.0")          'energia elettrica cioè la richiesta nell'anno

                    Case E_COLONNE_MENSILE.EelOut


                        Stringa_Valore = Format(pIstanzaSolare.EnergiaCaptataConvertita(i) * 3.6 * coeff_Um, "#,##0.0")

                    Case E_COLONNE_MENSILE.fel


                        Stringa_Valore = Format(pIstanzaSolare.FrazioneCoperturaCaricoElettricoMensile(i), "#,##0.0")

                    Case E_COLONNE_MENSILE.EelRete


                        Stringa_Valore = Format(pIstanzaSolare.EnergiaElSovrapproduzione(i) * 3.6 * coeff_Um, "#,##0.0")

                End Select

                gridMensile.Item(i, j).CellValue = Stringa_Valore
                ' The tooltip joins the column header and the month abbreviation from column 1, so
                ' a cell in the Eel column shows "Eel: " followed by the month.
                gridMensile.Item(i, j).CellTipText = (gridMensile.Item(0, j).Text & (": " & gridMensile.Item(i, 1).Text))

            Next

        Next


        ' Total row 13: the same columns, filled from the annual properties of the instance.
        For k As Short = E_COLONNE_MENSILE.Hh To nColonneMensile


            Select Case k

                Case E_COLONNE_MENSILE.Hh

                    Stringa_Valore = (Format(pIstanzaSolare.Hh_TOTALE * 3.6 * coeff_Um, "#,##0.0"))

                Case E_COLONNE_MENSILE.E

                    Stringa_Valore = (Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE * coeff_Um, "#,##0.0"))

                Case E_COLONNE_MENSILE.Eel

                    Stringa_Valore = (Format(pIstanzaSolare.CaricoElettricoAnnuale * 3.6 * coeff_Um, "#,##0.0"))


                Case E_COLONNE_MENSILE.EelOut

                    Stringa_Valore = (Format(pIstanzaSolare.EnergiaCaptataConvertitaAnnuale * 3.6 * coeff_Um, "#,##0.0"))

                Case E_COLONNE_MENSILE.fel


                    Stringa_Valore = (Format(pIstanzaSolare.FrazioneCoperturaCaricoElettricoAnnuale, "#,##0.0"))

                Case E_COLONNE_MENSILE.EelRete

                    Stringa_Valore = (Format(pIstanzaSolare.EnergiaElSovrapproduzioneAnnuale * 3.6 * coeff_Um, "#,##0.0"))

            End Select

            gridMensile.Item(13, k).CellValue = Stringa_Valore

        Next

    End Sub

#End Region

#Region "Griglia Riassuntivo"

    ''' <summary>
    ''' Builds the fixed part of the summary grid: ten rows of label and unit.
    ''' Mostra_RisultatiRiassunto writes the values in the same row order, so adding or moving a row
    ''' means changing both methods.
    ''' </summary>
    Private Sub Init_GridRiassunto()

        On Error Resume Next

        Dim f_row As Integer
        Dim pari_dispari As Boolean


        Strumenti.Griglia.initGriglia(gridRisultati, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))


        Strumenti.Griglia.PulisciGriglia(gridRisultati)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridRisultati)

        With gridRisultati
            .ListBoxSelectionMode = SelectionMode.One
            .BackColor = Color.White
            .Properties.BackgroundColor = Color.White
            .EnterKeyBehavior = CType(3, GridDirectionType)
            .BeginUpdate()
            .ColCount = nColonneRisultati
            .RowCount = 10
            .HideCols(0) = True
            ' The header row 0 is hidden, so the grid starts directly with row 1.
            .HideRows(0) = True

            ' Ten rows, each counted one pixel taller than the default row height.
            .Height = .RowCount * (.DefaultRowHeight + 1)

            .ColStyles(1).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.Silver)
            .RowStyles(1).Borders.Top = New GridBorder(CType(6, GridBorderStyle), Color.Silver)


            .Model.ColStyles(E_COLONNE_RISULTATI.Campo).HorizontalAlignment = GridHorizontalAlignment.Left
            .Model.ColStyles(E_COLONNE_RISULTATI.Valore).HorizontalAlignment = GridHorizontalAlignment.Center
            .Model.ColStyles(E_COLONNE_RISULTATI.UM).HorizontalAlignment = GridHorizontalAlignment.Right


            For i As Short = 1 To nColonneRisultati
                .Model.ColStyles(i).CellType = "Static"
                .Item(0, i).Font.Bold = True
                .Item(0, i).TextColor = Color.Gray
            Next

            .ColWidths(E_COLONNE_RISULTATI.Campo) = 100
            .ColWidths(E_COLONNE_RISULTATI.Valore) = 80
            .ColWidths(E_COLONNE_RISULTATI.UM) = 50
            f_row = 1

            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.Hh_Irradiazione_totale_su_pian
            ' The unit text is copied from testo_Um once, so a unit changed later does not show
            ' here until a new control is built.
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[" + testo_Um + "]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.E_Irradiazione_solare_sul_pian
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[" + testo_Um + "]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.E_ostr_Irradiazione_solare_sul
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[" + testo_Um + "]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.Eel_Carico_elettrico_annuale()
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[" + testo_Um + "]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.Eel_pv_out_Energia_elettrica_p
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[" + testo_Um + "]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.fel_Frazione_di_copertura_del_
            ' The coverage row is shown in percent and takes no energy unit.
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[%]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.Eel_pv_rete_Energia_elettrica_
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[" + testo_Um + "]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.N_pannelli()
            ' The panel count has no unit.
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "-"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.Area_totale_di_captazione
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[m²]"
            f_row += 1
            .Item(f_row, E_COLONNE_RISULTATI.Campo).Text = My.Resources.Area_minima_necessaria
            .Item(f_row, E_COLONNE_RISULTATI.UM).CellValue = "[m²]"

            ' The banding starts with True, so the odd rows 1, 3, 5, 7 and 9 get WhiteSmoke and
            ' the even rows stay white.
            pari_dispari = True
            For count As Integer = 1 To .RowCount

                If pari_dispari Then

                    .RowStyles(count).BackColor = Color.WhiteSmoke

                End If
                pari_dispari = Not pari_dispari

            Next

            .EndUpdate()

        End With


    End Sub

    ''' <summary>
    ''' Writes values into column 2 of rows 1 to 10 in the order set by Init_GridRiassunto, then
    ''' rebuilds the eight tiles. In demo mode rows 4 to 7 and tiles 1 to 4 show the placeholder,
    ''' while irradiation, panel count, areas and power still show real values.
    ''' </summary>
    Private Sub Mostra_RisultatiRiassunto(ByVal pIstanzaSolare As Archivi.Solare.clSolarePhv)

        On Error Resume Next

        ' Converts values held in kWh to the display unit: a factor of 1 for kWh and 3.6 for MJ.
        Dim Fattore3_6 As Double = 3.6 * coeff_Um
        Dim f_row As Integer = 1

        gridRisultati.Item(f_row, 2).CellValue = Format(pIstanzaSolare.Hh_TOTALE * Fattore3_6, "#,##0.0")
        f_row += 1
        gridRisultati.Item(f_row, 2).CellValue = Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni_TOTALE * coeff_Um, "#,##0.0")
        f_row += 1
        gridRisultati.Item(f_row, 2).CellValue = Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE * coeff_Um, "#,##0.0")
        f_row += 1
        gridRisultati.Item(f_row, 2).CellValue = IIf(pDemo, My.Resources.demo, Format(pIstanzaSolare.CaricoElettricoAnnuale() * Fattore3_6, "#,##0.0"))
        f_row += 1
        gridRisultati.Item(f_row, 2).CellValue = IIf(pDemo, My.Resources.demo, Format(pIstanzaSolare.EnergiaCaptataConvertitaAnnuale() * Fattore3_6, "#,##0.0"))
        f_row += 1
        ' The coverage fraction has two decimals here, but one in the monthly grid and in the
        ' tile.
        gridRisultati.Item(f_row, 2).CellValue = IIf(pDemo, My.Resources.demo, Format(pIstanzaSolare.FrazioneCoperturaCaricoElettricoAnnuale(), "#,##0.00"))
        f_row += 1
        ' A negative annual surplus shows "-" instead of a number, while zero still shows 0.0.
        gridRisultati.Item(f_row, 2).CellValue = IIf(pDemo, My.Resources.demo, IIf(pIstanzaSolare.EnergiaElSovrapproduzioneAnnuale() >= 0, Format(pIstanzaSolare.EnergiaElSovrapproduzioneAnnuale * Fattore3_6, "#,##0.0"), "-"))
        f_row += 1

        gridRisultati.Item(f_row, 2).CellValue = Format(pIstanzaSolare.NumeroTotalePannelli(), "0")
        f_row += 1
        gridRisultati.Item(f_row, 2).CellValue = Format(pIstanzaSolare.AreaTotaleCaptazione(), "#,##0.00")

        f_row += 1
        gridRisultati.Item(f_row, 2).CellValue = Format(pIstanzaSolare.AreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO(), "#,##0.00")

        ' The minimum-area row is hidden when the area is computed and the single panel area from
        ' the archive is nonzero; it stays visible otherwise, including when that area is 0.
        gridRisultati.HideRows(f_row) = pIstanzaSolare.boolCalcolaAreaMinimaNecessaria AndAlso Not (pIstanzaSolare.AreaSingoloPannello_DaARCHIVIO() = 0)

        ' Disposes the tiles from the previous call before making new ones, because each call adds
        ' fresh controls to the panels; entries that are still Nothing on the first call are
        ' skipped.
        For Each vecchio As ctrValore In New ctrValore() {CtrValore1, CtrValore2, CtrValore3, CtrValore4, CtrValore5, CtrValore6, CtrValore7, CtrValore8}
            If vecchio IsNot Nothing Then vecchio.Dispose()
        Next
        CtrValore1 = New ctrValore()
        CtrValore2 = New ctrValore()
        CtrValore3 = New ctrValore()
        CtrValore4 = New ctrValore()
        CtrValore5 = New ctrValore()
        CtrValore6 = New ctrValore()
        CtrValore7 = New ctrValore()
        CtrValore8 = New ctrValore()

        ' Clear removes the old tiles from the panel before the new ones are added. WinForms docks
        ' controls in the reverse of the order they were added, so the order of these Add calls
        ' sets the left-to-right order of the tiles.
        PanelRight_Top.Controls.Clear()
        PanelRight_Top.Controls.Add(CtrValore4)
        PanelRight_Top.Controls.Add(CtrValore3)
        PanelRight_Top.Controls.Add(CtrValore1)
        PanelRight_Top.Controls.Add(CtrValore2)

        PanelRight_Top3.Controls.Clear()
        PanelRight_Top3.Controls.Add(CtrValore8)
        PanelRight_Top3.Controls.Add(CtrValore7)
        PanelRight_Top3.Controls.Add(CtrValore6)
        PanelRight_Top3.Controls.Add(CtrValore5)

        CtrValore1.Dock = DockStyle.Left
        CtrValore2.Dock = DockStyle.Left
        CtrValore3.Dock = DockStyle.Left
        CtrValore4.Dock = DockStyle.Left
        CtrValore5.Dock = DockStyle.Left
        CtrValore6.Dock = DockStyle.Left
        CtrValore7.Dock = DockStyle.Left
        CtrValore8.Dock = DockStyle.Left

        CtrValore1.SetTitolo("Carico")
        ' Tile values drop the decimals ("#,##0"), unlike the grid values.
        CtrValore1.SetValore(IIf(pDemo, My.Resources.demo, Format(pIstanzaSolare.CaricoElettricoAnnuale() * Fattore3_6, "#,##0")), False)
        CtrValore1.setImage(My.Resources.carico_36)
        CtrValore1.SetTooltip("Carico elettrico annuale [kWh]")

        CtrValore2.SetTitolo("Prodotta")
        CtrValore2.SetValore(IIf(pDemo, My.Resources.demo, Format(pIstanzaSolare.EnergiaCaptataConvertitaAnnuale() * Fattore3_6, "#,##0")), False)
        CtrValore2.setImage(My.Resources.prodotta_36)
        CtrValore2.SetTooltip("Energia prodotta dall'impianto in un anno [kWh]")


        CtrValore3.SetTitolo("Copertura")
        CtrValore3.SetSottoTitolo("%")
        CtrValore3.SetValore(IIf(pDemo, My.Resources.demo, Format(pIstanzaSolare.FrazioneCoperturaCaricoElettricoAnnuale(), "#,##0.0")), False)
        CtrValore3.setImage(My.Resources.copertura_36)
        CtrValore3.SetTooltip("Copertura % annua del carico elettrico [%]")

        CtrValore4.SetTitolo("Rete")
        CtrValore4.SetValore(IIf(pDemo, My.Resources.demo, Format(pIstanzaSolare.EnergiaElSovrapproduzioneAnnuale() * Fattore3_6, "#,##0")), False)
        CtrValore4.setImage(My.Resources.rete_36)
        CtrValore4.SetTooltip("Energia prodotta in surplus che può essere scambiata con la rete naevlarix [kWh]")


        ' When the area is computed, the Area tile shows "-" and the Minima tile shows the result.
        ' When the area is imposed, Area shows the total captation area and Minima shows "-".
        If pIstanzaSolare.boolCalcolaAreaMinimaNecessaria Then
            CtrValore5.SetTitolo("Area")
            CtrValore5.SetValore("-", True)
            CtrValore5.setImage(My.Resources.area_36)
            CtrValore5.SetSottoTitolo("m²")
            CtrValore5.SetTooltip("Area captante dell'impianto [m²]")

            CtrValore6.SetTitolo("Minima")
            ' With a negative IdCollettore, Minima shows the total captation area instead of the
            ' minimum area based on the archive.
            If pIstanzaSolare.IdCollettore < 0 Then
                CtrValore6.SetValore(pIstanzaSolare.AreaTotaleCaptazione.ToString("N1"), False)
            Else
                CtrValore6.SetValore(pIstanzaSolare.AreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO.ToString("N1"), False)
            End If

        Else
            CtrValore5.SetTitolo("Area")
            CtrValore5.SetValore(pIstanzaSolare.AreaTotaleCaptazione.ToString("N1"), False)
            CtrValore5.setImage(My.Resources.area_36)
            CtrValore5.SetSottoTitolo("m²")
            CtrValore5.SetTooltip("Area captante dell'impianto [m²]")

            CtrValore6.SetTitolo("Minima")
            CtrValore6.SetValore("-", True)


        End If

        ' Subtitle, image and tooltip of the Minima tile are the same in both branches.
        CtrValore6.SetSottoTitolo("m²")
        CtrValore6.setImage(My.Resources.minima_36)
        CtrValore6.SetTooltip("Area minima necessaria per coprire la richiesta [m²]")

        CtrValore7.SetTitolo("Potenza")
        CtrValore7.SetValore(pIstanzaSolare.WPicco().ToString("N2"), False)
        CtrValore7.setImage(My.Resources.potenza_36)
        CtrValore7.SetSottoTitolo("kW")
        CtrValore7.SetTooltip("Potenza di picco dell'impianto [kW]")


        ' The title follows Normativa: NORMA_28 gives "Dlgs 28" and any other value gives "Dlgs
        ' 199".
        If pIstanzaSolare.Normativa = Archivi.Solare.clSolarePhv.E_NORMA.NORMA_28 Then
            CtrValore8.SetTitolo("Dlgs 28")
            CtrValore8.SetTooltip("Potenza minima richiesta dal Dlgs 28 [kW]")
        Else
            CtrValore8.SetTitolo("Dlgs 199")
            CtrValore8.SetTooltip("Potenza minima richiesta dal Dlgs 199 [kW]")
        End If

        ' A Slorda of 0 shows "-" instead of LimitePHV.
        If pIstanzaSolare.Slorda = 0 Then
            CtrValore8.SetValore("-", False)
        Else
            CtrValore8.SetValore(pIstanzaSolare.LimitePHV.ToString("N2"), False)
        End If

        CtrValore8.setImage(My.Resources.dlgs_36)
        CtrValore8.SetSottoTitolo("kW")

    End Sub

#End Region

#Region "Grafici"

    ''' <summary>
    ''' Exports only the production chart; the other three charts are not exported here.
    ''' </summary>
    Public Sub Salva_Grafici()
        On Error Resume Next
        ChartPhv.EsportaPhantom(600, 400, 1.0, 0, "", False, False)
    End Sub

    ''' <summary>
    ''' Each chart is emptied before it is rebuilt, so series from a previous instance do not
    ''' remain.
    ''' </summary>
    Private Sub Mostra_Grafici(ByVal pIstanzaSolare As Archivi.Solare.clSolarePhv)
        On Error Resume Next

        ChartPhv.SvuotaGrafico()
        Mostra_Grafico_ProduzioneEnergia(pIstanzaSolare)

        CtrChartCopertura.SvuotaGrafico()
        Mostra_Grafico_Copertura(pIstanzaSolare)

        CtrChartPie.SvuotaGrafico()
        Mostra_Grafico_Pie(pIstanzaSolare)

        CtrChartJSOrario.SvuotaGrafico()
        Mostra_Grafico_Orario(pIstanzaSolare)

    End Sub

    ''' <summary>
    ''' Builds the monthly chart of production against demand. It has one production series and
    ''' either a single demand series or one series for each separate load array that is not
    ''' Nothing, each with 12 monthly points and a 13th "Media" point holding the monthly mean.
    ''' Separate loads use stacked grouped columns and a single load uses plain multi columns; all
    ''' values are in kWh scaled by Conversione and rounded to one decimal.
    ''' </summary>
    Private Sub Mostra_Grafico_ProduzioneEnergia(ByVal pIstanzaSolare As Archivi.Solare.clSolarePhv)
        On Error Resume Next

        Dim Titolo As String = My.Resources.Producibilità_di_energia_elett & testo_Um & "]"
        Dim SottoTitolo As String = String.Empty
        Dim TestoAsseY As String = testo_Um
        Dim Conversione As Double = (3.6 * coeff_Um)

        ' Thirteen labels: the months at indexes 0 to 11 and "Media" at 12.
        Dim CategorieEtichetta(0 To 12) As String
        Dim Serie As Dictionary(Of String, List(Of Double)) = New Dictionary(Of String, List(Of Double))

#Region "Dichiarazione Serie"
        ' Series keys are resource text plus a suffix. The same strings must be used when adding
        ' points and when building the legend and colour dictionaries, or the lookups fail.
        Serie.Add(My.Resources.Energia_fornita, New List(Of Double))

        If pIstanzaSolare.hoCarichiSeparati Then

            If Not pIstanzaSolare.CaricoMensileH Is Nothing Then
                Serie.Add(My.Resources.Energia_richiesta & "-H", New List(Of Double))
            End If

            If Not pIstanzaSolare.CaricoMensileW Is Nothing Then
                Serie.Add(My.Resources.Energia_richiesta & "-W", New List(Of Double))
            End If

            If Not pIstanzaSolare.CaricoMensileC Is Nothing Then
                Serie.Add(My.Resources.Energia_richiesta & "-C", New List(Of Double))
            End If

            If Not pIstanzaSolare.CaricoMensileL Is Nothing Then
                Serie.Add(My.Resources.Energia_richiesta & "-L", New List(Of Double))
            End If

            If Not pIstanzaSolare.CaricoMensileV Is Nothing Then
                Serie.Add(My.Resources.Energia_richiesta & "-V", New List(Of Double))
            End If

            If Not pIstanzaSolare.CaricoMensileT Is Nothing Then
                Serie.Add(My.Resources.Energia_richiesta & "-T", New List(Of Double))
            End If

            If Not pIstanzaSolare.CaricoMensileA Is Nothing Then
                Serie.Add(My.Resources.Energia_richiesta & " altro", New List(Of Double))
            End If
        Else
            Serie.Add(My.Resources.Energia_richiesta, New List(Of Double))
        End If


#End Region

        Dim EnergiaProdottaTot As Double
        Dim BabyTot As Double
        Dim BabyTotH As Double
        Dim BabyTotW As Double
        Dim BabyTotC As Double
        Dim BabyTotL As Double
        Dim BabyTotV As Double
        Dim BabyTotT As Double
        Dim BabyTotA As Double


        For i As Integer = 1 To 12

            CategorieEtichetta(i - 1) = MonthName(i, True)

            ' Format rounds to one decimal and returns text, which is converted back to Double
            ' when it is added to the list.
            Serie(My.Resources.Energia_fornita).Add(Format(pIstanzaSolare.EnergiaCaptataConvertita(i) * Conversione, "#,##0.0"))


            If pIstanzaSolare.hoCarichiSeparati Then
                If Not pIstanzaSolare.CaricoMensileH Is Nothing Then
                    ' The separate load arrays are zero-based and read at i - 1, while
                    ' EnergiaCaptataConvertita and CaricoElettricoMensile take the month number 1
                    ' to 12.
                    Serie(My.Resources.Energia_richiesta & "-H").Add(Format(pIstanzaSolare.CaricoMensileH(i - 1) * Conversione, "#,##0.0"))

                    BabyTotH += pIstanzaSolare.CaricoMensileH(i - 1)
                End If

                If Not pIstanzaSolare.CaricoMensileW Is Nothing Then
                    Serie(My.Resources.Energia_richiesta & "-W").Add(Format(pIstanzaSolare.CaricoMensileW(i - 1) * Conversione, "#,##0.0"))

                    BabyTotW += pIstanzaSolare.CaricoMensileW(i - 1)
                End If

                If Not pIstanzaSolare.CaricoMensileC Is Nothing Then
                    Serie(My.Resources.Energia_richiesta & "-C").Add(Format(pIstanzaSolare.CaricoMensileC(i - 1) * Conversione, "#,##0.0"))

                    BabyTotC += pIstanzaSolare.CaricoMensileC(i - 1)
                End If

                If Not pIstanzaSolare.CaricoMensileL Is Nothing Then
                    Serie(My.Resources.Energia_richiesta & "-L").Add(Format(pIstanzaSolare.CaricoMensileL(i - 1) * Conversione, "#,##0.0"))

                    BabyTotL += pIstanzaSolare.CaricoMensileL(i - 1)
                End If

                If Not pIstanzaSolare.CaricoMensileV Is Nothing Then
                    Serie(My.Resources.Energia_richiesta & "-V").Add(Format(pIstanzaSolare.CaricoMensileV(i - 1) * Conversione, "#,##0.0"))

                    BabyTotV += pIstanzaSolare.CaricoMensileV(i - 1)
                End If

                If Not pIstanzaSolare.CaricoMensileT Is Nothing Then
                    Serie(My.Resources.Energia_richiesta & "-T").Add(Format(pIstanzaSolare.CaricoMensileT(i - 1) * Conversione, "#,##0.0"))

                    BabyTotT += pIstanzaSolare.CaricoMensileT(i - 1)
                End If

                If Not pIstanzaSolare.CaricoMensileA Is Nothing Then
                    Serie(My.Resources.Energia_richiesta & " altro").Add(Format(pIstanzaSolare.CaricoMensileA(i - 1) * Conversione, "#,##0.0"))

                    BabyTotA += pIstanzaSolare.CaricoMensileA(i - 1)
                End If
            Else
                Serie(My.Resources.Energia_richiesta).Add(Format(pIstanzaSolare.CaricoElettricoMensile(i) * Conversione, "#,##0.0"))

            End If

            ' Raw sums, converted and averaged after the loop. BabyTot always sums the total
            ' monthly load but is used only when the loads are not separate.
            EnergiaProdottaTot += pIstanzaSolare.EnergiaCaptataConvertita(i)
            BabyTot += pIstanzaSolare.CaricoElettricoMensile(i)
        Next

        EnergiaProdottaTot *= Conversione
        BabyTot *= Conversione

        BabyTotH *= Conversione
        BabyTotW *= Conversione
        BabyTotC *= Conversione
        BabyTotL *= Conversione
        BabyTotV *= Conversione
        BabyTotT *= Conversione
        BabyTotA *= Conversione

        ' Mean over 12 months. For example, monthly production adding up to 1,200 kWh gives a
        ' Media of 100.0 in kWh, or 360.0 in MJ.
        EnergiaProdottaTot /= 12
        BabyTot /= 12

        BabyTotH /= 12
        BabyTotW /= 12
        BabyTotC /= 12
        BabyTotL /= 12
        BabyTotV /= 12
        BabyTotT /= 12
        BabyTotA /= 12

        CategorieEtichetta(12) = "Media"
        Serie(My.Resources.Energia_fornita).Add(Format(EnergiaProdottaTot, "#,##0.0"))

        Dim SerieSottocategoria As New Dictionary(Of String, String)


        ' A separate-load series gets its Media point only when its mean is positive, so an array
        ' of zeros that is not Nothing keeps only 12 points.
        If pIstanzaSolare.hoCarichiSeparati Then
            If BabyTotH > 0 Then
                Serie(My.Resources.Energia_richiesta & "-H").Add(Format(BabyTotH, "#,##0.0"))

            End If

            If BabyTotW > 0 Then
                Serie(My.Resources.Energia_richiesta & "-W").Add(Format(BabyTotW, "#,##0.0"))

            End If

            If BabyTotC > 0 Then
                Serie(My.Resources.Energia_richiesta & "-C").Add(Format(BabyTotC, "#,##0.0"))

            End If

            If BabyTotL > 0 Then
                Serie(My.Resources.Energia_richiesta & "-L").Add(Format(BabyTotL, "#,##0.0"))

            End If


            If BabyTotV > 0 Then
                Serie(My.Resources.Energia_richiesta & "-V").Add(Format(BabyTotV, "#,##0.0"))

            End If

            If BabyTotT > 0 Then
                Serie(My.Resources.Energia_richiesta & "-T").Add(Format(BabyTotT, "#,##0.0"))

            End If


            If BabyTotA > 0 Then
                Serie(My.Resources.Energia_richiesta & " altro").Add(Format(BabyTotA, "#,##0.0"))

            End If

            ' Maps each series to a stack group: production stands alone and all demand series
            ' share "Richiesta", so the separate loads stack in one column beside production. It
            ' lists every load key, including those whose series was not created.
            Dim SerieScalaLegenda As New Dictionary(Of String, String)

            SerieScalaLegenda.Add(My.Resources.Energia_fornita, "Prodotta")
            SerieScalaLegenda.Add(My.Resources.Energia_richiesta & "-H", "Richiesta")
            SerieScalaLegenda.Add(My.Resources.Energia_richiesta & "-W", "Richiesta")
            SerieScalaLegenda.Add(My.Resources.Energia_richiesta & "-C", "Richiesta")
            SerieScalaLegenda.Add(My.Resources.Energia_richiesta & "-L", "Richiesta")
            SerieScalaLegenda.Add(My.Resources.Energia_richiesta & "-T", "Richiesta")
            SerieScalaLegenda.Add(My.Resources.Energia_richiesta & "-V", "Richiesta")
            SerieScalaLegenda.Add(My.Resources.Energia_richiesta & " altro", "Richiesta")

            ' Colour for each series, passed with its single quotes included. Production is a
            ' fixed green, and each load takes its service colour from Archivi.clDati.
            SerieSottocategoria.Add(My.Resources.Energia_fornita, "'#69A669'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta & "-H", $"'{Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.H)}'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta & "-W", $"'{Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.C)}'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta & "-C", $"'{Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.C)}'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta & "-L", $"'{Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.L)}'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta & "-T", $"'{Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.T)}'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta & "-V", $"'{Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.V)}'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta & " altro", $"'{Archivi.clDati.getColoreServizio_HEX(Archivi.clDati.E_SINGOLO_SERVIZIO.ALTRO)}'")

            ChartPhv.SetGrafico_StackedGroupedColumnWide(Titolo, SottoTitolo, TestoAsseY, CategorieEtichetta, Serie, SerieScalaLegenda, SerieSottocategoria)

        Else

            Serie(My.Resources.Energia_richiesta).Add(Format(BabyTot, "#,##0.0"))


            SerieSottocategoria.Add(My.Resources.Energia_fornita, "'#69A669'")
            SerieSottocategoria.Add(My.Resources.Energia_richiesta, "'#AA4E4E'")

            ChartPhv.SetGrafico_ColumnMulti(Titolo, SottoTitolo, TestoAsseY, CategorieEtichetta, Serie, SerieSottocategoria)
        End If


        ' After the series and styles are set, CaricaGrafico loads the chart into the control.
        ChartPhv.CaricaGrafico(False, "", 0)

        Serie.Clear()
        Serie = Nothing

        SerieSottocategoria.Clear()
        SerieSottocategoria = Nothing

    End Sub

    ''' <summary>
    ''' Line chart of the monthly coverage fraction against the imposed fraction PercMensile, with
    ''' the 12 months followed by a "Media" point for each series.
    ''' </summary>
    Private Sub Mostra_Grafico_Copertura(ByVal pIstanzaSolare As Archivi.Solare.clSolarePhv)
        On Error Resume Next

        Dim Titolo As String = "Copertura del fabbisogno di elettricità [%]"
        Dim SottoTitolo As String = String.Empty
        Dim TestoAsseY As String = testo_Um


        Dim CategorieEtichetta(0 To 12) As String

        Dim Serie As Dictionary(Of String, List(Of Double)) = New Dictionary(Of String, List(Of Double))

        Serie.Add("Frazione mensile di copertura", New List(Of Double))
        Serie.Add("Frazione imposta", New List(Of Double))


        Dim PercMensile As Double
        Dim PercImposta As Double

        For i As Integer = 1 To 12

            CategorieEtichetta(i - 1) = MonthName(i, True)
            ' Both the coverage fraction and PercMensile are read by month number, from 1 to 12.
            Serie("Frazione mensile di copertura").Add(Format(pIstanzaSolare.FrazioneCoperturaCaricoElettricoMensile(i), "#,##0.0"))
            Serie("Frazione imposta").Add(Format(pIstanzaSolare.PercMensile(i), "#,##0.0"))

            PercMensile += pIstanzaSolare.FrazioneCoperturaCaricoElettricoMensile(i)
            PercImposta += pIstanzaSolare.PercMensile(i)

        Next

        ' A plain mean of the monthly fractions, not weighted by the monthly load.
        PercMensile /= 12
        PercImposta /= 12

        CategorieEtichetta(12) = "Media"
        Serie("Frazione mensile di copertura").Add(Format(PercMensile, "#,##0.0"))
        Serie("Frazione imposta").Add(Format(PercImposta, "#,##0.0"))

        Dim SerieSottocategoria As New Dictionary(Of String, String)

        SerieSottocategoria.Add("Frazione mensile di copertura", "'#69A669'")
        SerieSottocategoria.Add("Frazione imposta", "'#AA4E4E'")

        CtrChartCopertura.SetGrafico_LineElettrico(Titolo, SottoTitolo, TestoAsseY, CategorieEtichetta, Serie, Nothing, Nothing)

        CtrChartCopertura.CaricaGrafico(False, "", 0)

        Serie.Clear()
        Serie = Nothing

        SerieSottocategoria.Clear()
        SerieSottocategoria = Nothing

    End Sub

    ''' <summary>
    ''' Hourly chart for the month in CalcoloOrario_MeseVisualizzato: 24 points each of production,
    ''' common-parts load, unit load and exchange with the grid, with a subtitle giving the daily
    ''' totals in kWh.
    ''' </summary>
    Private Sub Mostra_Grafico_Orario(ByVal pIstanzaSolare As Archivi.Solare.clSolarePhv)

        On Error Resume Next


        Dim Titolo As String = "Produzione pannello nelle 24 ore"
        Dim SottoTitolo As String = String.Empty
        Dim TestoAsseY As String = "W"

        Dim CategorieEtichetta(0 To 23) As String

        Dim Serie As Dictionary(Of String, List(Of Double)) = New Dictionary(Of String, List(Of Double))

        Serie.Add("Produzione", New List(Of Double))
        Serie.Add("Carico elettrico parti comuni", New List(Of Double))
        Serie.Add("Carico elettrico unità", New List(Of Double))
        Serie.Add("Scambio con la rete", New List(Of Double))

        Dim EnergiaAccumulabile As Double
        Dim ScambioConReteKWH As Double
        Dim EnergiaAutoconsumoKWH As Double

        For i As Integer = 0 To 23
            ' Hour labels 1 to 24 for the indexes 0 to 23.
            CategorieEtichetta(i) = (i + 1).ToString()

            ' The stored month is the zero-based selector index, and + 1 gives the month 1 to 12
            ' that the hourly arrays expect.
            Serie("Produzione").Add(Math.Round(pIstanzaSolare.calcoloOrario_EnergiaCaptata(pIstanzaSolare.CalcoloOrario_MeseVisualizzato + 1)(i), 1))
            Serie("Carico elettrico parti comuni").Add(Math.Round(pIstanzaSolare.calcoloOrario_CaricoElettricoPartiComuni(pIstanzaSolare.CalcoloOrario_MeseVisualizzato + 1)(i), 1))
            ' The unit load adds the participant and non-participant loads hour by hour.
            Serie("Carico elettrico unità").Add(Math.Round(pIstanzaSolare.calcoloOrario_CaricoElettricoPartecipanti(pIstanzaSolare.CalcoloOrario_MeseVisualizzato + 1)(i) + pIstanzaSolare.calcoloOrario_CaricoElettricoNonPartecipanti(pIstanzaSolare.CalcoloOrario_MeseVisualizzato + 1)(i), 1))

            ' The exchange uses the values already rounded in the series and only the common-parts
            ' load. For example, 850.0 of production against 300.0 of load gives +550.0.
            Dim ScambioConReteOrario As Double = Serie("Produzione")(i) - Serie("Carico elettrico parti comuni")(i)
            Serie("Scambio con la rete").Add(Math.Round(ScambioConReteOrario, 1))


            ' Positive hours add to Accumulabile, negative hours to Da Rete, and an exact zero to
            ' neither. For example, a night hour with no production and a load of 120 adds 120 to
            ' Da Rete.
            If ScambioConReteOrario > 0 Then
                EnergiaAccumulabile += Math.Abs(ScambioConReteOrario)
            ElseIf ScambioConReteOrario < 0 Then
                ScambioConReteKWH += Math.Abs(ScambioConReteOrario)
            End If


            ' Autoconsumo here is the sum of the common-parts load over the 24 hours, whatever the
            ' production.
            EnergiaAutoconsumoKWH += Serie("Carico elettrico parti comuni")(i)

        Next

        ' Each hourly value counts over one hour, so dividing the sums by 1000 gives kWh; for
        ' example, a common-parts load adding up to 7,200 gives 7.20 kWh.
        EnergiaAutoconsumoKWH /= 1000
        ScambioConReteKWH /= 1000
        EnergiaAccumulabile /= 1000

        SottoTitolo = $"Autoconsumo: {EnergiaAutoconsumoKWH.ToString("N2")} kWh - Accumulabile: {EnergiaAccumulabile.ToString("N2")} kWh - Da Rete: {ScambioConReteKWH.ToString("N2")} kWh"


        CtrChartJSOrario.SetGrafico_LineElettrico(Titolo, SottoTitolo, TestoAsseY, CategorieEtichetta, Serie, Nothing, Nothing)

        CtrChartJSOrario.CaricaGrafico(False, "", 0)

        Serie.Clear()
        Serie = Nothing

    End Sub

    ''' <summary>
    ''' Semi-pie of the yearly irradiation on the plane, split into the part that reaches it with
    ''' obstructions and the part lost to shading; the title shows the free share in percent.
    ''' </summary>
    Private Sub Mostra_Grafico_Pie(ByVal pIstanzaSolare As Archivi.Solare.clSolarePhv)
        On Error Resume Next

        Dim Titolo As String
        Dim SottoTitolo As String = "Radiazione libera<br/>e ostruzioni"
        Dim TestoAsseY As String = testo_Um

        Dim Serie As Dictionary(Of String, String) = New Dictionary(Of String, String)

        Dim CategorieEtichetta As List(Of KeyValuePair(Of String, Double)) = New List(Of KeyValuePair(Of String, Double))

        ' Shaded irradiation is the total without obstructions minus the total with them; both
        ' totals are held in MJ, so they are scaled by coeff_Um alone.
        Dim RadiazioneOmbreggiata As Double = (pIstanzaSolare.Sole.H_MM_SenzaOstruzioni_TOTALE - pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE) * coeff_Um
        Dim RadiazioneLibera As Double = pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE * coeff_Um


        CategorieEtichetta.Add(New KeyValuePair(Of String, Double)("Radiazione libera", RadiazioneLibera))

        ' The shaded slice is added only when positive, so with no shading the chart has one
        ' slice. If both totals are 0, the ratio in the title is 0 / 0, which gives NaN in Double
        ' arithmetic rather than an error.
        If RadiazioneOmbreggiata > 0 Then
            CategorieEtichetta.Add(New KeyValuePair(Of String, Double)("Frazione ombreggiata", RadiazioneOmbreggiata))
        End If

        ' The ratio is shaded over total radiation. For example, 1000 without and 800 with
        ' obstructions give 200 / 1000 and a title of 80.0 %.
        Titolo = ((1 - RadiazioneOmbreggiata / (RadiazioneOmbreggiata + RadiazioneLibera)) * 100).ToString("N1") & " %"

        ' Colours are keyed by the slice names in CategorieEtichetta order; index 1 exists only
        ' when the shaded slice was added, which is why the same test is repeated.
        Serie.Add(CategorieEtichetta(0).Key, "'#69A669'")
        If RadiazioneOmbreggiata > 0 Then
            Serie.Add(CategorieEtichetta(1).Key, "'#AA4E4E'")
        End If

        CtrChartPie.SetGrafico_SemiPie(Titolo, SottoTitolo, TestoAsseY, CategorieEtichetta, Serie)

        CtrChartPie.CaricaGrafico(False, "", 0)

        CategorieEtichetta.Clear()
        CategorieEtichetta = Nothing

        Serie.Clear()
        Serie = Nothing

    End Sub


#End Region

#Region "Eventi"

    ''' <summary>
    ''' Shared by both grids: keys that IsKeyPermesso rejects are marked as handled, so the grid
    ''' ignores them.
    ''' </summary>
    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridRisultati.KeyDown, gridMensile.KeyDown
        On Error Resume Next
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)

    End Sub

    ''' <summary>
    ''' Sets the main panel visible on every resize of the control.
    ''' </summary>
    Private Sub ctrPannelloFotovoltaico_Risultati_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        PanelMain.Visible = True
    End Sub


#End Region


#End Region


    ''' <summary>
    ''' Stores the chosen month index in the instance, so that Mostra_Risultati restores it with the
    ''' instance, then redraws only the hourly chart. Before the first Mostra_Risultati the field is
    ''' Nothing, and On Error Resume Next skips the statements that fail.
    ''' </summary>
    Private Sub cmbMeseOrario_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMeseOrario.SelectionChangeCommitted
        On Error Resume Next
        pIstanzaSolare.CalcoloOrario_MeseVisualizzato = cmbMeseOrario.SelectedIndex
        CtrChartJSOrario.SvuotaGrafico()
        Mostra_Grafico_Orario(pIstanzaSolare)
    End Sub

    ''' <summary>
    ''' A click in the middle band of the production chart toggles the second split pane and then
    ''' rebuilds the chart. For a height of 400 the band runs from 40 to 320, so clicks in the top
    ''' 10% or the bottom 20% are ignored.
    ''' </summary>
    Private Sub ChartPhv_MouseUp(sender As Object, e As MouseEventArgs) Handles ChartPhv.WebViewMouseUp
        On Error Resume Next

        Dim eventoMouse As MouseEventArgs = e

        Dim PuntoPict As Point = ChartPhv.PointToClient(eventoMouse.Location)

        If PuntoPict.Y < ChartPhv.Height * 0.8 AndAlso PuntoPict.Y > ChartPhv.Height * 0.1 Then
            SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed

            ChartPhv.SvuotaGrafico()
            Mostra_Grafico_ProduzioneEnergia(pIstanzaSolare)

        End If

    End Sub

    ''' <summary>
    ''' Uses the same band test as ChartPhv_MouseUp on the hourly chart, but toggles the first split
    ''' pane instead and redraws the hourly chart from pIstanzaSolare.
    ''' </summary>
    Private Sub CtrChartJSOrario_MouseUp(sender As Object, e As MouseEventArgs) Handles CtrChartJSOrario.WebViewMouseUp

        'Gestione dell'apertura e chiusura del grafico all'estremo scorrevole
        On Error Resume Next

        Dim eventoMouse As MouseEventArgs = e

        Dim PuntoPict As Point = CtrChartJSOrario.PointToClient(eventoMouse.Location)

        If PuntoPict.Y < CtrChartJSOrario.Height * 0.8 AndAlso PuntoPict.Y > CtrChartJSOrario.Height * 0.1 Then
            SplitContainer1.Panel1Collapsed = Not SplitContainer1.Panel1Collapsed

            CtrChartJSOrario.SvuotaGrafico()
            Mostra_Grafico_Orario(pIstanzaSolare)

        End If

    End Sub
End Class

End Namespace
