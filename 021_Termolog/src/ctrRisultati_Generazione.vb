' Builds a results view for one thermal plant chosen from the loaded plant details, showing
' monthly energy in kWh as a read-only grid and as a chart. New_Load picks the data source, fills
' the combo box and the drop-down button with the plants' names, and then calls Mostra; any later
' change of plant in the combo also goes through Mostra. Mostra_RisultatiGenerazione resets the
' grid, writes a solar block and one block per generator, then builds the chart from the same
' monthly values. Every row writer puts its cells at the shared row cursor
' nRigaRisultatiGenerazione, which InitGrid resets to 1, so rows appear in call order. Two flags
' stop the combo event and Mostra from redrawing while initform or New_Load is still running.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Archivi

Public Class ctrRisultati_Generazione

    ''' <summary>
    ''' Set to True only for the body of New_Load, so that setting the combo's SelectedIndex there
    ''' does not start a rebuild through Mostra; New_Load calls Mostra itself once this is False
    ''' again.
    ''' </summary>
    Private StoCaricando As Boolean
    ''' <summary>
    ''' True only while initform runs, so cmbCentrale_SelectedIndexChanged ignores changes to the
    ''' combo made during setup.
    ''' </summary>
    Private pesci As Boolean

    ''' <summary>
    ''' Plant data read by every display method; New_Load loads it, and its CentraliTermiche list is
    ''' indexed by the same position as cmbCentrale's items.
    ''' </summary>
    Private DettagliImpianto As clSalvataggio_DettagliImpianto_2013

    ''' <summary>
    ''' Chooses where New_Load reads the plant details: True reads frmDiagnosi, False reads
    ''' ctrRisultati_Legge90.
    ''' </summary>
    Public Property Diagnosi As Boolean = False

    Public Property ToolStripVisible() As Boolean
        Get
            Return Me.ToolStrip_GridGenerazione.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.ToolStrip_GridGenerazione.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Matches the last value of the column enum (Totale = 19), so InitGrid sets ColCount to 19 and
    ''' the border loops visit every real column.
    ''' </summary>
    Private nColonneTotali_RisultatiGenerazione As Integer = 19

    ''' <summary>
    ''' Row cursor shared by every row writer; InitGrid puts it back to 1, and each writer fills the
    ''' row it points to after calling aggiungiRiga_RisultatiGenerazione.
    ''' </summary>
    Public nRigaRisultatiGenerazione As Integer = 1

    Public Sub New()

        InitializeComponent()

        Me.initform()

    End Sub

    ''' <summary>
    ''' Column indices start at 1 because InitGrid hides column 0; the twelve month columns are
    ''' contiguous, so month m (0 to 11) is written to column Gen + m, for example March, m = 2,
    ''' goes to column 8.
    ''' </summary>
    Private Enum E_COLONNA_RISULTATI_GENERAZIONE
        Spazio_inizio = 1
        Cosa = 2
        Servizio = 3
        Spazio_1 = 4
        Um = 5

        Gen = 6
        Feb = 7
        Mar = 8
        Apr = 9
        Mag = 10
        Giu = 11
        Lug = 12
        Ago = 13
        Sett = 14
        Ott = 15
        Nov = 16
        Dic = 17

        Spazio_2 = 18
        Totale = 19
    End Enum

    '-------------------------------------------------------------------------------------------------

    Private Sub ctrRisultati_Generazione_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Column widths are fixed pixel values, so a resize only reapplies them and does not scale
        ' them to the control's width.
        ResizeColonne_RisultatiGenerazione()
    End Sub

    Private Sub GradientPanel8_Paint(sender As Object, e As PaintEventArgs) Handles PanelCentrale.Paint
        ' Draws a one-pixel silver line along the bottom edge of the panel as a separator; sender
        ' is used late-bound for its size.
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width - 1, sender.Height - 1)
    End Sub

    Private Sub cmbCentrale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCentrale.SelectedIndexChanged
        On Error Resume Next
        ' Skips the rebuild while initform is filling the combo; outside setup, picking a plant
        ' redraws the grid and chart.
        If pesci Then Exit Sub
        Me.Mostra()
    End Sub

    ''' <summary>
    ''' Passes the grid and the shared row cursor to the Griglia helpers; the optional flag chooses
    ''' the small-row variant, and every call in this control uses the normal one.
    ''' </summary>
    Private Sub aggiungiRiga_RisultatiGenerazione(Optional piccola As Boolean = False)

        If piccola Then
            Griglia.AggiungiRigaPiccola(GridRisultatiGenerazione, nRigaRisultatiGenerazione)
        Else
            Griglia.AggiungiRiga(GridRisultatiGenerazione, nRigaRisultatiGenerazione)
        End If

    End Sub

    Private Sub initform()
        On Error Resume Next

        ' Raised for the whole setup so that clearing the combo's items cannot trigger Mostra
        ' before any plant data exists.
        pesci = True

        Me.ToolStrip_GridGenerazione.Renderer = New MyRendererToolbarPiatta()

        Me.ToolStrip_GridGenerazione.Visible = False

        InitGrid(Me.GridRisultatiGenerazione)

        Me.cmbCentrale.Items.Clear()

        ' The chart control is created here, not by the designer: resources are applied, it is
        ' docked to fill PanelGrafici_Generazione, and its border is turned off.
        ChartJS_Generazione = New Strumenti.Chart.ctrChartJS()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_Generazione))
        resources.ApplyResources(Me.ChartJS_Generazione, "ChartJS_Generazione")
        Me.ChartJS_Generazione.Dock = DockStyle.Fill
        Me.ChartJS_Generazione.BackColor = Color.White
        Me.ChartJS_Generazione.Bordo = False
        Me.ChartJS_Generazione.Name = "ChartJS_Generazione"
        Me.PanelGrafici_Generazione.Controls.Add(Me.ChartJS_Generazione)

        pesci = False

    End Sub

    Public Sub Mostra()
        On Error Resume Next

        ' Returns while New_Load is still filling the combo, so a plant is drawn only once, after
        ' the load ends.
        If StoCaricando Then Exit Sub

        Me.Mostra_RisultatiGenerazione()

        Griglia.SettaHGriglia(Me.GridRisultatiGenerazione)

    End Sub

    Private Sub InitGrid(ByVal griglia As GridControl)
        On Error Resume Next

        ' BeginUpdate and EndUpdate enclose the whole reset so the grid redraws once and not after
        ' each style change.
        griglia.BeginUpdate()

        Strumenti.Griglia.initGriglia(griglia, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        Strumenti.Griglia.PulisciGriglia(griglia)

        griglia.Properties.DisplayHorzLines = False
        griglia.Properties.DisplayVertLines = False

        griglia.DefaultRowHeight = 21

        ' Numbers default to right alignment; only the label column is set left and the service
        ' and unit columns centred.
        Strumenti.Griglia.GrigliaDefaultAlignRight(griglia)
        griglia.ColStyles.Item(E_COLONNA_RISULTATI_GENERAZIONE.Cosa).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        griglia.ColStyles.Item(E_COLONNA_RISULTATI_GENERAZIONE.Servizio).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        griglia.ColStyles.Item(E_COLONNA_RISULTATI_GENERAZIONE.Um).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' Resets the shape to 19 columns and one row, so each call clears the previous plant's
        ' rows and puts the cursor back to 1.
        griglia.ColCount = nColonneTotali_RisultatiGenerazione
        nRigaRisultatiGenerazione = 1
        griglia.RowCount = nRigaRisultatiGenerazione

        'serve per nascondere la prima colonna e la prima riga
        griglia.HideCols.Item(0) = True
        griglia.HideRows.Item(0) = True

        ' All columns are made static and read-only, so the results cannot be edited in the grid.
        For icol = 1 To griglia.ColCount
            griglia.Model.ColStyles(icol).CellType = "Static"
            griglia.Model.ColStyles(icol).ReadOnly = True
        Next

        Me.ResizeColonne_RisultatiGenerazione()

        griglia.EndUpdate()

    End Sub

    'serve per re-inizializzare il form quando arrivano nuovi dati da DATI IMPIANTO
    Public Sub New_Load()
        On Error Resume Next

        StoCaricando = True

        If Me.Diagnosi Then
            Me.DettagliImpianto = frmDiagnosi.GetDettagliImpianto
        Else
            Me.DettagliImpianto = ctrRisultati_Legge90.GetDettagliImpianto
        End If

        Me.cmbCentrale.Items.Clear()
        Me.ButtonX1.Text = ""
        Me.ButtonX1.SubItems.Clear()
        ' Starts at 0 and grows by one per plant, so each menu item's Tag equals the index of the
        ' same plant in cmbCentrale and in CentraliTermiche.
        Dim itemTAG As Integer

        For Each c As cl_CentraleTermica In Me.DettagliImpianto.CentraliTermiche

            Me.cmbCentrale.Items.Add(c.Text)

            Dim menuItem1 As New DevComponents.DotNetBar.ButtonItem

            menuItem1.Text = c.Text
            menuItem1.Tag = itemTAG
            menuItem1.Image = My.Resources.Resources.nuova_centrale_termica_24
            menuItem1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
            Me.ButtonX1.SubItems.Add(menuItem1)
            ' All plant items share the Seleziona handler, which uses the Tag to move the combo to
            ' that plant.
            AddHandler menuItem1.Click, AddressOf Seleziona

            ' The button caption starts as the first plant's name, matching the combo's initial
            ' index 0.
            If Me.ButtonX1.Text = "" Then
                Me.ButtonX1.Text = c.Text
            End If

            itemTAG += 1

        Next

        Me.cmbCentrale.SelectedIndex = 0
        If Me.cmbCentrale.Items.Count > 0 Then
            Me.cmbCentrale.SelectedIndex = 0
        End If

        Me.ChartJS_Generazione.SvuotaGrafico()
        ' The chart is written to this HTML file in the program's temporary folder; the chart is
        ' emptied first so the previous plant's data is not shown.
        Me.ChartJS_Generazione.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_GENERAZIONE.html")

        StoCaricando = False

        ' Explicit redraw once loading ends, because changes to the combo made during the load
        ' were blocked by StoCaricando.
        Me.Mostra()

    End Sub

    Private Sub Seleziona(sender As Object, e As EventArgs)
        On Error Resume Next

        ' Setting SelectedIndex from the Tag raises SelectedIndexChanged, which goes through
        ' Mostra and redraws for the new plant; the button caption is then set to that plant's
        ' name.
        Me.cmbCentrale.SelectedIndex = sender.tag
        Me.cmbCentrale.Text = Me.DettagliImpianto.CentraliTermiche(Me.cmbCentrale.SelectedIndex).Text

        Me.ButtonX1.Text = Me.DettagliImpianto.CentraliTermiche(Me.cmbCentrale.SelectedIndex).Text
    End Sub

    Private Sub ResizeColonne_RisultatiGenerazione()
        On Error Resume Next

        Me.GridRisultatiGenerazione.BeginUpdate()

        ' Fixed widths in pixels: the five leading columns take 8 + 192 + 80 + 10 + 40 = 330, the
        ' twelve months 12 × 54 = 648, and the spacer and total 10 + 80, for 1068 pixels in all.
        Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_GENERAZIONE.Spazio_inizio, 8)
        Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_GENERAZIONE.Cosa, 192)

        Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_GENERAZIONE.Servizio, 80)
        Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_GENERAZIONE.Spazio_1, 10)
        Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_GENERAZIONE.Um, 40)

        Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_GENERAZIONE.Spazio_2, 10)
        Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_GENERAZIONE.Totale, 80)

        Dim Lcol As Integer = 54
        For icol = E_COLONNA_RISULTATI_GENERAZIONE.Gen To E_COLONNA_RISULTATI_GENERAZIONE.Dic
            Me.GridRisultatiGenerazione.Model.ColWidths.SetSize(icol, Lcol)
        Next

        Me.GridRisultatiGenerazione.EndUpdate()
        Me.GridRisultatiGenerazione.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid and chart for the plant at the combo's current index; the order is
    ''' solar block, a blank row, the generators' section title, then one block per generator
    ''' followed by a blank row.
    ''' </summary>
    Public Sub Mostra_RisultatiGenerazione()
        On Error Resume Next

        Dim Centrale As cl_CentraleTermica = Me.DettagliImpianto.CentraliTermiche(Me.cmbCentrale.SelectedIndex)

        ' Clears all earlier rows and resets the row cursor to 1 before any title is written.
        InitGrid(Me.GridRisultatiGenerazione)

        Me.ChartJS_Generazione.SvuotaGrafico()

        Me.GridRisultatiGenerazione.VScrollBehavior = GridScrollbarMode.Disabled

        Me.GridRisultatiGenerazione.BeginUpdate()

        Griglia.Titolo_Verde(Me.GridRisultatiGenerazione, My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I, nRigaRisultatiGenerazione, 2, E_COLONNA_RISULTATI_GENERAZIONE.Totale)
        Griglia.Titolo_SenzaRettangolo(Me.GridRisultatiGenerazione, My.Resources.PRODUCIBILITA_DEGLI_IMPIANTI_I, Me.nRigaRisultatiGenerazione, 2, E_COLONNA_RISULTATI_GENERAZIONE.Totale, True)

        RisultatiGenerazione_Solare(Centrale)

        Me.aggiungiRiga_RisultatiGenerazione()

        Griglia.Titolo_Verde(Me.GridRisultatiGenerazione, My.Resources.FABBISOGNO_DI_ENERGIA, nRigaRisultatiGenerazione, 2, E_COLONNA_RISULTATI_GENERAZIONE.Totale)
        Griglia.Titolo_SenzaRettangolo(Me.GridRisultatiGenerazione, My.Resources.FABBISOGNO_DI_ENERGIA_IN_USCIT, Me.nRigaRisultatiGenerazione, 2, E_COLONNA_RISULTATI_GENERAZIONE.Totale, True)

        ' With no generator list, or an empty one, the section shows only a single free-text line
        ' and no generator blocks.
        If Centrale.generatori_DB Is Nothing OrElse Centrale.generatori_DB.Count = 0 Then

            Griglia.Commento_Libero(Me.GridRisultatiGenerazione, "Nessun generatore presente.", Me.nRigaRisultatiGenerazione, 2, E_COLONNA_RISULTATI_GENERAZIONE.Totale, True)

        Else

            For Each gen_DB As clGeneratore_DB In Centrale.generatori_DB
                RisultatiGenerazione_Generatore(Centrale, gen_DB)
                Me.aggiungiRiga_RisultatiGenerazione()
            Next

        End If

        Me.GridRisultatiGenerazione.EndUpdate()
        Me.GridRisultatiGenerazione.Visible = True

        Strumenti.Griglia.SettaHGriglia(Me.GridRisultatiGenerazione)

        ' Lets pending window messages run, so the finished grid can paint before the chart is
        ' generated.
        Application.DoEvents()

        Grafici_Generazione(Centrale)

        Me.GridRisultatiGenerazione.Focus()

        ' Scrolls the outer panel so the chart, which sits below the grid, is in view.
        Me.Panel_Generazione.ScrollControlIntoView(Me.ChartJS_Generazione)

    End Sub

    ''' <summary>
    ''' Writes a column header row, then one row per service of solar thermal energy: heating and
    ''' hot water always, cooling only when that flag is off, with only the hot-water row filled
    ''' grey.
    ''' </summary>
    Private Sub RisultatiGenerazione_Solare(ByVal Centrale As cl_CentraleTermica)
        On Error Resume Next

        RigaIntestazioniColonne_RisultatiGenerazione()

        aggiungiRiga_RisultatiGenerazione()
        ' The label is written once in the first data row; the covered range added below merges it
        ' down across the service rows.
        Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Cosa).Text = My.Resources.Energia_termica_da_solare_term0
        Dim nRigaA As Integer = Me.nRigaRisultatiGenerazione

        Me.RisultatiGenerazione_SolarePerServizio(Centrale, clDati.E_SINGOLO_SERVIZIO.H, False)

        aggiungiRiga_RisultatiGenerazione()
        Me.RisultatiGenerazione_SolarePerServizio(Centrale, clDati.E_SINGOLO_SERVIZIO.W, True)

        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then 'per scatenare il calcolo di RAFF_2013 devono essere scelte delle SORGENTI FREDDE
            aggiungiRiga_RisultatiGenerazione()
            Me.RisultatiGenerazione_SolarePerServizio(Centrale, clDati.E_SINGOLO_SERVIZIO.C, False)
        End If

        ' Merges the label cells from the first service row down to the last one written; for
        ' example, with rows 3, 4 and 5 for H, W and C, cells 3 to 5 of the Cosa column become
        ' one.
        Me.GridRisultatiGenerazione.CoveredRanges.Add(GridRangeInfo.Cells(nRigaA, E_COLONNA_RISULTATI_GENERAZIONE.Cosa, Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Cosa))

        ' Fits the first service row's height to its text, which can wrap within the 192-pixel
        ' label column.
        Me.GridRisultatiGenerazione.RowHeights.ResizeToFit(GridRangeInfo.Row(nRigaA))

    End Sub

    ''' <summary>
    ''' Fills the current row with one service's twelve monthly solar values and their yearly total,
    ''' then draws its borders; the caller must already have added the row.
    ''' </summary>
    Private Sub RisultatiGenerazione_SolarePerServizio(ByVal Centrale As cl_CentraleTermica, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        Dim Lout As cl_CentraleTermica_OUTPUT_PerServizio = Nothing

        ' Picks the plant's per-service output that matches the requested service and writes its
        ' letter in the service column.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Lout = Centrale.outH
                Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Servizio).Text = "H"
            Case clDati.E_SINGOLO_SERVIZIO.W
                Lout = Centrale.outW
                Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Servizio).Text = "W"
            Case clDati.E_SINGOLO_SERVIZIO.C
                Lout = Centrale.outC
                Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Servizio).Text = "C"
        End Select

        Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Um).Text = "kWh"

        Dim c As Double
        Dim Tot As Double
        For m As Short = 0 To 11

            ' Each month's value is divided by 3.6 and rounded to two decimals before it is added,
            ' so the total is the sum of the shown values; for example 10 / 3.6 gives 2.78, and
            ' twelve such months total 33.36, not 33.33.
            c = Math.Round(Lout.Q_sol_out(m) / 3.6, 2)

            Tot += c

            Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, (E_COLONNA_RISULTATI_GENERAZIONE.Gen + m)).CellValue = c

        Next
        Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Totale).CellValue = Tot

        ' Borders: a dark left line on the label, unit and total columns; a grey bottom line and a
        ' dark right line on every column except the three spacer columns; and a light grey fill
        ' on those columns when backColor_Grigio is True.
        For icol = 1 To nColonneTotali_RisultatiGenerazione

            If icol = E_COLONNA_RISULTATI_GENERAZIONE.Cosa OrElse _
               icol = E_COLONNA_RISULTATI_GENERAZIONE.Um OrElse _
               icol = E_COLONNA_RISULTATI_GENERAZIONE.Totale Then Strumenti.Griglia.RigaSinistraGrigioScuro(GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)

            If icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_inizio AndAlso _
               icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_1 AndAlso _
               icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_2 Then
                Strumenti.Griglia.RigaSottoGrigia(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)
                Strumenti.Griglia.RigaDestraGrigioScuro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)

                If backColor_Grigio Then Strumenti.Griglia.RiempimentoGrigioChiaro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes one generator block: a header row, then a row for its service; a plant serving
    ''' heating and hot water gets two rows, with the second filled grey.
    ''' </summary>
    Private Sub RisultatiGenerazione_Generatore(ByVal Centrale As cl_CentraleTermica, ByVal gen_DB As clGeneratore_DB)
        On Error Resume Next

        ' Pairs the stored generator record with its calculation object by ID; without a match
        ' nothing is written, but the caller still adds its blank row after this block.
        Dim gen_CALCOLO As clGeneratore_Calcolo_2013 = Centrale.generatori_CALCOLO.FindBy_ID_DB(gen_DB.ID)

        If gen_CALCOLO Is Nothing Then Exit Sub

        RigaIntestazioniColonne_RisultatiGenerazione()

        aggiungiRiga_RisultatiGenerazione()

        ' The generator's name goes in the label column of its first data row and, for a plant
        ' serving heating and hot water, is merged over both rows below.
        Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Cosa).Text = gen_DB.NomeGeneratore

        Dim nRigA As Integer = Me.nRigaRisultatiGenerazione

        ' Only the four service values H, C, W and HW write data; for any other value the block
        ' has a header and a name row with no monthly figures.
        Select Case Centrale.Servizio

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H

                Me.RisultatiGenerazione_GeneratorePerServizio(gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.H, False)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                Me.RisultatiGenerazione_GeneratorePerServizio(gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.C, False)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

                Me.RisultatiGenerazione_GeneratorePerServizio(gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.W, False)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                '------------------------------------------------------------------------------------
                'PRIMA RIGA
                '------------------------------------------------------------------------------------

                Me.RisultatiGenerazione_GeneratorePerServizio(gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.H, False)

                '------------------------------------------------------------------------------------
                'SECONDA RIGA
                '------------------------------------------------------------------------------------

                Me.aggiungiRiga_RisultatiGenerazione()

                RisultatiGenerazione_GeneratorePerServizio(gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.W, True)

                ' Merges the name cell over the heating and hot-water rows, just as the solar
                ' block does.
                Me.GridRisultatiGenerazione.CoveredRanges.Add(GridRangeInfo.Cells(nRigA, E_COLONNA_RISULTATI_GENERAZIONE.Cosa, Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Cosa))

        End Select

        gen_CALCOLO = Nothing

        ' Fits the name row's height to its text, so long generator names wrap and are not
        ' clipped.
        Me.GridRisultatiGenerazione.RowHeights.ResizeToFit(GridRangeInfo.Row(nRigA))

    End Sub

    ''' <summary>
    ''' Does the same work as the solar row writer, but reads the generator's per-service output
    ''' values; each month is divided by 3.6 and rounded to two decimals before being added to the
    ''' total.
    ''' </summary>
    Private Sub RisultatiGenerazione_GeneratorePerServizio(ByVal gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        Dim Lout As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Lout = gen_CALCOLO.outH
                Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Servizio).Text = "H"
            Case clDati.E_SINGOLO_SERVIZIO.W
                Lout = gen_CALCOLO.outW
                Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Servizio).Text = "W"
            Case clDati.E_SINGOLO_SERVIZIO.C
                Lout = gen_CALCOLO.outC
                Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Servizio).Text = "C"
        End Select

        Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Um).Text = "kWh"

        Dim c As Double
        Dim Tot As Double
        For m As Short = 0 To 11

            c = Math.Round(Lout.Qgn_out(m) / 3.6, 2)

            Tot += c

            Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, (E_COLONNA_RISULTATI_GENERAZIONE.Gen + m)).CellValue = c

        Next
        Me.GridRisultatiGenerazione(nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Totale).CellValue = Tot

        For icol = 1 To nColonneTotali_RisultatiGenerazione

            If icol = E_COLONNA_RISULTATI_GENERAZIONE.Cosa OrElse _
               icol = E_COLONNA_RISULTATI_GENERAZIONE.Um OrElse _
               icol = E_COLONNA_RISULTATI_GENERAZIONE.Totale Then Strumenti.Griglia.RigaSinistraGrigioScuro(GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)

            If icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_inizio AndAlso _
               icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_1 AndAlso _
               icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_2 Then
                Strumenti.Griglia.RigaSottoGrigia(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)
                Strumenti.Griglia.RigaDestraGrigioScuro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)

                If backColor_Grigio Then Strumenti.Griglia.RiempimentoGrigioChiaro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Adds a new row and writes the column titles there; it is called at the start of the solar
    ''' block and of each generator block, so each block has its own header.
    ''' </summary>
    Private Sub RigaIntestazioniColonne_RisultatiGenerazione()
        On Error Resume Next

        Me.aggiungiRiga_RisultatiGenerazione()

        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Cosa).Text = My.Resources.Generatore
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Servizio).Text = My.Resources.Servizio

        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Um).Text = My.Resources.Um

        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Gen).Text = My.Resources.GEN0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Feb).Text = My.Resources.FEB0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Mar).Text = My.Resources.MAR0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Apr).Text = My.Resources.APR0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Mag).Text = My.Resources.MAG0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Giu).Text = My.Resources.GIU0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Lug).Text = My.Resources.LUG0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Ago).Text = My.Resources.AGO0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Sett).Text = My.Resources._SET0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Ott).Text = My.Resources.OTT0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Nov).Text = My.Resources.NOV0
        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Dic).Text = My.Resources.DIC0

        Me.GridRisultatiGenerazione(Me.nRigaRisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE.Totale).Text = My.Resources.TOTALI

        ' The range runs over all columns, 1 to 19, as enum values; each non-spacer column gets
        ' dark top, bottom and right lines and a light grey fill, and the label, unit and total
        ' columns also get a dark left line.
        For icol = E_COLONNA_RISULTATI_GENERAZIONE.Spazio_inizio To CType(nColonneTotali_RisultatiGenerazione, E_COLONNA_RISULTATI_GENERAZIONE)

            If icol = E_COLONNA_RISULTATI_GENERAZIONE.Cosa OrElse
               icol = E_COLONNA_RISULTATI_GENERAZIONE.Um OrElse
               icol = E_COLONNA_RISULTATI_GENERAZIONE.Totale Then Strumenti.Griglia.RigaSinistraGrigioScuro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)

            If icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_inizio AndAlso
               icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_1 AndAlso
               icol <> E_COLONNA_RISULTATI_GENERAZIONE.Spazio_2 Then
                Strumenti.Griglia.RigaSopraGrigioScuro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)
                Strumenti.Griglia.RigaSottoGrigioScuro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)
                Strumenti.Griglia.RigaDestraGrigioScuro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)
                Strumenti.Griglia.RiempimentoGrigioChiaro(Me.GridRisultatiGenerazione, nRigaRisultatiGenerazione, icol)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds one chart series per named row: the first sums the solar H, W and, when cooling is in
    ''' use, C values each month; then comes one series per generator that has a calculation object,
    ''' summing only the services the plant serves.
    ''' </summary>
    Private Sub Grafici_Generazione(ByVal Centrale As cl_CentraleTermica)
        On Error Resume Next

        Dim dic As New Dictionary(Of String, List(Of Double))

        Dim Tot As Double
        Dim l As New List(Of Double)

        For m As Short = 0 To 11

            Tot = 0

            ' Uses the same rounding as the grid, so a month's solar point equals the sum of the
            ' rounded H, W and C cells shown for that month.
            Tot += Math.Round(Centrale.outH.Q_sol_out(m) / 3.6, 2)
            Tot += Math.Round(Centrale.outW.Q_sol_out(m) / 3.6, 2)
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then Tot += Math.Round(Centrale.outC.Q_sol_out(m) / 3.6, 2)
            l.Add(Tot)

        Next

        dic.Add(My.Resources.Energia_termica_da_solare_term0, l)

        If Not Centrale.generatori_DB Is Nothing AndAlso
            Not Centrale.generatori_DB.Count < 0 Then

            For Each gen_DB As clGeneratore_DB In Centrale.generatori_DB

                Dim gen_CALCOLO As clGeneratore_Calcolo_2013 = Centrale.generatori_CALCOLO.FindBy_ID_DB(gen_DB.ID)
                ' A generator without a calculation object is left out of the chart, just as its
                ' grid block is left empty.
                If gen_CALCOLO Is Nothing Then Continue For

                l = New List(Of Double)

                For m As Short = 0 To 11

                    Tot = 0
                    ' The Serve_H, Serve_W and Serve_C flags pick the services added; a plant
                    ' serving heating and hot water gives, for each month, H plus W, the same as
                    ' its two grid rows added together.
                    If Centrale.Serve_H Then Tot += Math.Round(gen_CALCOLO.outH.Qgn_out(m) / 3.6, 2)
                    If Centrale.Serve_W Then Tot += Math.Round(gen_CALCOLO.outW.Qgn_out(m) / 3.6, 2)
                    If Centrale.Serve_C Then Tot += Math.Round(gen_CALCOLO.outC.Qgn_out(m) / 3.6, 2)

                    l.Add(Tot)

                Next

                gen_CALCOLO = Nothing
                ' Generator names are the dictionary keys; a second generator with a name already
                ' used makes Add raise, which On Error Resume Next skips, so that series is not
                ' drawn.
                dic.Add(gen_DB.NomeGeneratore, l)

            Next

        End If

        ' The title joins a fixed text with the plant's name; the dictionary's keys and lists of
        ' twelve monthly values become the chart's series before the page is loaded.
        Me.ChartJS_Generazione.SetGrafico_RisultatiGenerazione("Fabbisogno in uscita dalla centrale " & Centrale.Text, String.Empty, dic)
        Me.ChartJS_Generazione.CaricaGrafico()

        dic.Clear()
        dic = Nothing

    End Sub

    Private Sub btnEsporta_GridGenerazione_Click(sender As Object, e As EventArgs) Handles btnEsporta_GridGenerazione.Click

        ' The workbook always has the same file name in the projects folder, so each export
        ' replaces the earlier file.
        Dim nomeFile As String = IO.Path.Combine(Programma.Folder_Progetti, "Calcolo_Generazione.xls")

        ' The grid, the chart and two numbers are passed on; the first number is the current row
        ' cursor plus 5, so a grid ending at row 20 gives 25, and the second is 1.
        Griglia.EsportaXLS_conGrafico(Me.GridRisultatiGenerazione, nomeFile, Me.ChartJS_Generazione, Me.nRigaRisultatiGenerazione + 5, 1)

    End Sub

    Private Sub btnStampa_GridGenerazione_Click(sender As Object, e As EventArgs) Handles btnStampa_GridGenerazione.Click
        ' Prints the grid only; the chart is not part of the print.
        Griglia.Stampa(Me.GridRisultatiGenerazione)
    End Sub

    Private Sub PanelGrafici_Generazione_Paint(sender As Object, e As PaintEventArgs) Handles PanelGrafici_Generazione.Paint
    End Sub

End Class
