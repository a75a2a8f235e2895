' Shows, for the whole building or for one property unit chosen in cmbUI, which structure
' dispersions each thermal bridge is attached to, grouped by bridge and then by room. A change of
' cmbUI selection calls MostraRisultati, which runs the shared CalcolaAssociazioniPonti to build a
' bridge → room → dispersion tree. It then resets the grid with Grid_Init and has Grid_Mostra
' write the tree row by row. The grid helpers share the row counter nRiga, so Grid_Init must run
' before any rows are written. Grid_Mostra also fills cmbPonti with the grid row of each bridge,
' so picking a bridge scrolls the grid to it.
Option Explicit On

Imports DevComponents.DotNetBar
Imports RensaTra
Imports RensaTra.HelperUserControl
Imports Syncfusion.GridConverter.Windows
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti
Imports Termolog.Strumenti.Chart
Imports Termolog.Strumenti.Griglia

Public Class frmAssociazioniPonti

#Region "DECLARE GRIGLIA"
    ''' <summary>
    ''' Current last grid row: Grid_Init sets it to 0, each Grid_AggiungiRiga call extends the grid,
    ''' and callers then write their cells at row nRiga.
    ''' </summary>
    Private nRiga As Integer = 1
    ''' <summary>
    ''' Shading flag for detail rows, flipped after each row and reset to False at the start of each
    ''' room table.
    ''' </summary>
    Private rigaGrigia As Boolean

    ''' <summary>
    ''' Values are the grid column indices; column 0 is hidden by Grid_Init, so numbering starts at
    ''' 1 with a narrow spacer column.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1
        PONTE = 2
        CODICE = 3
        STRUTTURA = 4
        Lunghezza = 5
    End Enum
    ''' <summary>
    ''' Must match the highest E_COLONNA value, because it sets ColCount and bounds every per-column
    ''' loop.
    ''' </summary>
    Private Const nColonneTotali As Integer = 5
    ''' <summary>
    ''' Set while QueryCellInfo reads a cell's text, so the nested QueryCellInfo raised by that read
    ''' returns at once.
    ''' </summary>
    Private norecurs As Boolean
#End Region

    Public Sub New()
        Call InitializeComponent()
        Call Init()
    End Sub

    ''' <summary>
    ''' Zone collection cached across cmbUI changes: MostraRisultati loads it only when still
    ''' Nothing, so a caller can assign it before showing the form to skip the database load.
    ''' </summary>
    Public Property ZoneRiscaldate() As clCollezione_ZoneRiscaldate

    ''' <summary>
    ''' The connection is open only while zones (if not supplied) and the bridge list are loaded;
    ''' the rest works on in-memory collections. INTERO_EDIFICIO requests dispersions with an empty
    ''' GUID, every other mode passes _GUID. Only bridges with at least one PONTE dispersion get an
    ''' entry.
    ''' </summary>
    Public Shared Function CalcolaAssociazioniPonti(_CosaCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE, _GUID As String, Optional ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing) As CalcoloAssPonti
        ' Any runtime error moves on to the next statement, so a failed lookup leaves the affected
        ' field unset and the loop carries on.
        On Error Resume Next
        Dim strConn As SqlServerCe.SqlCeConnection = clGlobal.ApriConnessioneDB(False)
        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New clCollezione_ZoneRiscaldate(clGlobal.prog, clGlobal.folderTemp, False)
            Call ZoneRiscaldate.RetrieveFromDB(strConn, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, clGlobal.edificio, String.Empty, True, True, False) ' vedo nuove 10300
        End If
        Dim Ponti = clCollezionePontiTermici.ElencoElementi(String.Empty, strConn, False)
        clHelperDBSqlCE.ChiudiDB(strConn)
        strConn = Nothing

        Dim allDisp As clCollezioneDispersioni_11300
        If _CosaCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO Then
            allDisp = ZoneRiscaldate.GetDispersioni(String.Empty)
        Else
            allDisp = ZoneRiscaldate.GetDispersioni(_GUID)
        End If

        Dim assPo As New CalcoloAssPonti
        assPo.Ponti = New List(Of CalcoloAssPonti.AssPonti)

        ' Bridge keys are passed as structure IDs to look up the dispersions of type PONTE that
        ' use each bridge.
        For Each KV In Ponti.Keys
            Dim lDsp = allDisp.GetDispersioniStruttura(KV, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE)
            If lDsp.Count = 0 Then Continue For

            Dim PO As New CalcoloAssPonti.AssPonti
            PO.Nome = Ponti(KV).Nome

            PO.Locali = New List(Of CalcoloAssPonti.AssPontiLocale)

            Dim curloc As CalcoloAssPonti.AssPontiLocale = Nothing
            ' Room tracking starts at 0; a new room entry opens whenever the pair (IDLocale,
            ' IDZona) differs from the previous dispersion's.
            Dim curLoc_ID As Integer = 0
            Dim curLoc_ZR As Integer = 0

            For Each dsp In lDsp
                ' Grouping depends on order: dispersions in rooms (L1,Z1), (L1,Z1), (L2,Z1),
                ' (L1,Z1) give three room entries, because the room is compared only with the
                ' previous dispersion.
                If dsp.IDLocale <> curLoc_ID OrElse dsp.IDZona <> curLoc_ZR Then
                    curLoc_ID = dsp.IDLocale
                    curLoc_ZR = dsp.IDZona
                    curloc = New CalcoloAssPonti.AssPontiLocale
                    ' Display names come from the zone (description), its property unit found by
                    ' GUID_UI (name) and the room inside the zone (description).
                    Dim z = ZoneRiscaldate.Find(curLoc_ZR)
                    curloc.ZR = z.Descrizione
                    curloc.UI = clGlobal.edificio.UnitàImmobiliari.Find(z.GUID_UI).Nome
                    curloc.Nome = z.collLocali.Find(curLoc_ID).Descrizione

                    curloc.Dispersioni = New List(Of CalcoloAssPonti.Dispersione_AssPonti)
                    PO.Locali.Add(curloc)
                End If

                ' A bridge dispersion with no matching structure adds no row, so a room entry can
                ' stay empty; Grid_Mostra skips such rooms.
                Dim dspStr = GetStruttureAssociate(dsp, allDisp)
                If dspStr Is Nothing Then Continue For

                Dim daPonte As New CalcoloAssPonti.Dispersione_AssPonti(dspStr, dsp)
                curloc.Dispersioni.Add(daPonte)
            Next

            assPo.Ponti.Add(PO)
        Next

        Return assPo
    End Function
    ''' <summary>
    ''' Linear scan returning the first dispersion that PonteDellaStruttura pairs with the bridge
    ''' dispersion, or Nothing if none does.
    ''' </summary>
    Private Shared Function GetStruttureAssociate(ponte As clDispersione_11300, dispersioni As clCollezioneDispersioni_11300) As clDispersione_11300
        On Error Resume Next
        For Each disp In dispersioni
            If clDispersione_11300.PonteDellaStruttura(disp, ponte) Then Return disp
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' True only for opaque, window, precalculated, opaque-opening and ground structures whose
    ''' Verso maps to EST, OVEST or SUD. Extended opaque structures, bridges, internal bridges,
    ''' other orientations and structures not found give False.
    ''' </summary>
    Private Shared Function DispersioneDisperde(disp As clDispersione_11300) As Boolean
        On Error Resume Next
        Dim str = clGlobal.prog.IstanzaProprieta.GetStruttura(disp.tipoStrutt, disp.IDStruttura, False)
        If str Is Nothing Then Return False

        Select Case str.Tipo
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                Select Case ClGlobal.VERSO_DaStringaAEnum(disp.Verso)
                    Case ClGlobal.E_VERSO.EST, ClGlobal.E_VERSO.OVEST, ClGlobal.E_VERSO.SUD
                        Return True
                End Select
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_ESTESA
            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTEINTERNO
        End Select
        Return False
    End Function

#Region "INIT"
    ''' <summary>
    ''' Sets up the ribbon, unit combo, chart file and two-step progress panel before the form is
    ''' shown.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next
        Call init_Form_SistemaRibbonBar(Me.RibbonBarMain)
        Call clGlobal.edificio.CaricaInCombo_UI(Me.cmbUI, True)
        ' With two items or fewer there is at most one unit besides the whole building, so the
        ' unit combo and its navigation buttons are hidden.
        If Me.cmbUI.Items.Count <= 2 Then
            Me.cmbUI.Visible = False
            Me.btnPrev.Visible = False
            Me.btnNext.Visible = False
            Me.btnTop.Visible = False
        Else
            Dim MaxWidth As Integer = Me.cmbUI.ComboWidth
            Dim g As Graphics = Me.CreateGraphics
            ' Item 0 is skipped and the others are cast to UnitàImmobiliare; each name's width
            ' plus 30 widens the dropdown when it exceeds the current width.
            For i As Integer = 1 To Me.cmbUI.Items.Count - 1
                MaxWidth = Math.Max(MaxWidth, HelperTextBox.GetStringWidth(DirectCast(Me.cmbUI.Items(i), Archivi.Edificio.UnitàImmobiliare).Nome, Me.RibbonBarMain.Font, g) + 30)
            Next
            Me.cmbUI.DropDownWidth = MaxWidth
            g.Dispose()
        End If

        Me.cmbPonti.DisplayMember = "Text"

        Me.ChartJS.NomeFile = IO.Path.Combine(clGlobal.folderTemp, "CHART_RISULTATI_AssociazioniPonti.html")

        Me.PanelGrafico.Visible = False

        Me.StepProgress.Dock = DockStyle.Fill
        Me.StepProgress.Visible = False
        Me.StepProgress.LabelStato.Text = ""
        ' MostraRisultati sets step 1 before the calculation and step 2 before the grid is filled.
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.NomeStep(1) = My.Resources.Caricamento
        Me.StepProgress.NomeStep(2) = My.Resources.Esposizione

    End Sub
#End Region

#Region "Combo,编aggiornamannto Griglia, Grafico, stampa, esporta, NEXT, PREV, ECC..."

    ''' <summary>
    ''' Swaps the results panel for the progress panel, runs the calculation for the given GUID and
    ''' rebuilds the grid. DoEvents lets the progress panel paint before the blocking work. The
    ''' building's own GUID selects whole-building mode and any other GUID is treated as a property
    ''' unit.
    ''' </summary>
    Private Sub MostraRisultati(guid As String)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Me.PanelRisultati.Visible = False
        Me.StepProgress.Visible = True
        Me.StepProgress.BringToFront()
        Me.StepProgress.Progress.Text = My.Resources.Associazione_ponti_termici
        Me.StepProgress.CurrentStep = 1
        System.Windows.Forms.Application.DoEvents()

        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New clCollezione_ZoneRiscaldate(clGlobal.prog, clGlobal.folderTemp, False)
            ' Loaded once with no connection passed; later unit selections reuse the same
            ' collection.
            Call ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, clGlobal.edificio, String.Empty, True, True, False) ' vedo nuove 10300
        End If

        Dim Ass As CalcoloAssPonti

        If guid = clGlobal.edificio.GUID Then
            Ass = CalcolaAssociazioniPonti(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, clGlobal.edificio.GUID, ZoneRiscaldate)
        Else
            Ass = CalcolaAssociazioniPonti(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, guid, ZoneRiscaldate)
        End If
        Me.StepProgress.CurrentStep = 2
        ' Clears the grid and resets nRiga to 0; without it the new rows would follow the previous
        ' selection's rows.
        Call Grid_Init(Me.GridControlRisultati)
        Me.GridControlRisultati.BeginUpdate()
        Call Grid_Mostra(Ass)
        Me.GridControlRisultati.EndUpdate()

        Me.GridControlRisultati.Refresh()
        Me.StepProgress.Visible = False
        Me.PanelRisultati.Visible = True

        Me.Cursor = Cursors.Default
    End Sub
#Region "GRIGLIA"
    ''' <summary>
    ''' Resets the grid: clears it, sets the styles, hides header row and column 0, and leaves five
    ''' static columns and no rows.
    ''' </summary>
    Private Sub Grid_Init(GridRisultati As GridControl)
        On Error Resume Next
        GridRisultati.BeginUpdate()
        initGriglia(GridRisultati, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(GridRisultati)

        GridRisultati.Properties.DisplayHorzLines = False
        GridRisultati.Properties.DisplayVertLines = False

        GrigliaDefaultAlignLeft(GridRisultati)

        ' Column 5 is Lunghezza, right-aligned for numbers; column 4 is STRUTTURA, cut with an
        ' ellipsis, and QueryCellInfo supplies its full text as a tooltip.
        GridRisultati.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.ColStyles(4).Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        GridRisultati.HideCols(0) = True
        GridRisultati.HideRows(0) = True

        ' aggiorno il numero di colonne...
        GridRisultati.ColCount = nColonneTotali
        nRiga = 0
        ' Rows are added one at a time as Grid_Mostra writes them.
        GridRisultati.RowCount = nRiga

        For i As Integer = 1 To nColonneTotali
            GridRisultati.Model.ColStyles(i).CellType = "Static"
        Next
        Call Grid_ResizeColonne(GridRisultati)
        GridRisultati.EndUpdate()
    End Sub

    Private Sub Grid_ResizeColonne(GridRisultati As GridControl)
        On Error Resume Next
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_INIZIO, 8)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.PONTE, 100)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.CODICE, 100)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.STRUTTURA, 400)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Lunghezza, 130)
    End Sub

    Private Sub Grid_AggiungiRiga()
        Call AggiungiRiga(Me.GridControlRisultati, nRiga)
    End Sub

    Private Sub Grid_TitoloVerde(ByVal titolo As String)
        Call Titolo_Verde(Me.GridControlRisultati, titolo, nRiga, E_COLONNA.PONTE, nColonneTotali, True)
    End Sub
    Private Sub Grid_Commento(ByVal commento As String)
        Call Commento_Libero(Me.GridControlRisultati, commento, nRiga, E_COLONNA.PONTE, nColonneTotali, False)
    End Sub

    Private Sub Grid_TitoloTabella(ByVal tabella As String)
        Call Titolo_SenzaRettangolo(Me.GridControlRisultati, tabella, nRiga, E_COLONNA.PONTE, nColonneTotali, True)
    End Sub

    ''' <summary>
    ''' Borders for a detail row: left border only on PONTE and Lunghezza, right border and light
    ''' bottom line on columns 2 to 5, fill only when backColor_Grigio is set; the spacer column
    ''' stays blank.
    ''' </summary>
    Private Sub Grid_ChiudiRiga(ByVal nrRiga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next
        For nColonna As Integer = 1 To nColonneTotali
            If nColonna = E_COLONNA.PONTE OrElse nColonna = E_COLONNA.Lunghezza Then
                RigaSinistraGrigioScuro(Me.GridControlRisultati, nrRiga, nColonna)
            End If

            If nColonna <> E_COLONNA.SPAZIO_INIZIO Then

                RigaDestraGrigioScuro(Me.GridControlRisultati, nrRiga, nColonna)
                RigaSottoGrigia(Me.GridControlRisultati, nrRiga, nColonna)

                If backColor_Grigio Then
                    RiempimentoGrigioChiaro(Me.GridControlRisultati, nrRiga, nColonna)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as Grid_ChiudiRiga, except the bottom line is dark grey.
    ''' </summary>
    Private Sub Grid_ChiudiTabella(ByVal nrRiga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next
        For nColonna As Integer = 1 To nColonneTotali
            If nColonna = E_COLONNA.PONTE OrElse nColonna = E_COLONNA.Lunghezza Then
                RigaSinistraGrigioScuro(Me.GridControlRisultati, nrRiga, nColonna)
            End If

            If nColonna <> E_COLONNA.SPAZIO_INIZIO Then
                RigaDestraGrigioScuro(Me.GridControlRisultati, nrRiga, nColonna)
                RigaSottoGrigioScuro(Me.GridControlRisultati, nrRiga, nColonna)
                If backColor_Grigio Then
                    RiempimentoGrigioChiaro(Me.GridControlRisultati, nrRiga, nColonna)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the result tree into the grid and fills cmbPonti, with progress advancing once per
    ''' bridge out of Count + 1. Tag "A" makes cmbPonti_SelectedIndexChanged ignore the events
    ''' raised while the items are cleared and added.
    ''' </summary>
    Private Sub Grid_Mostra(AssPonti As CalcoloAssPonti)
        On Error Resume Next
        If AssPonti Is Nothing Then Exit Sub
        Me.StepProgress.Progress.Value = 0
        Me.StepProgress.Progress.Maximum = AssPonti.Ponti.Count + 1

        Me.cmbPonti.Tag = "A"
        Me.cmbPonti.Items.Clear()
        Dim MaxWidth As Integer = Me.cmbPonti.ComboWidth
        Dim g As Graphics = Me.CreateGraphics

        Grid_TitoloTabella("Elenco delle dispersioni a cui sono associati i ponti termici")
        Grid_AggiungiRiga()

        For Each Po In AssPonti.Ponti
            ' Stores nRiga + 1 as the item's extra info: the row the green bridge title is written
            ' on next, used later to scroll to it.
            Me.cmbPonti.Items.Add(New clElementoComboInfoAggiuntiva(Po.Nome.ToUpper, CStr(nRiga + 1)))
            MaxWidth = Math.Max(MaxWidth, HelperTextBox.GetStringWidth(Po.Nome.ToUpper, Me.RibbonBarMain.Font, g) + 30)

            Grid_TitoloVerde("Ponte " & Po.Nome.ToUpper)
            For Each loc As CalcoloAssPonti.AssPontiLocale In Po.Locali
                ' Rooms left without dispersions by the calculation get no table.
                If loc.Dispersioni.Count = 0 Then Continue For
                Grid_TitoloTabella(String.Format("{0} {1} - {2} {3} - {4} {5}", My.Resources.UNITÀ_IMMOBILIARE1, loc.UI, My.Resources.Zona, loc.ZR, My.Resources.Locale, loc.Nome))
                Grid_Intestazione_Dettagli()

                rigaGrigia = False
                For Each dsp In loc.Dispersioni
                    Grid_Riga_Dettagli(dsp, rigaGrigia)
                    rigaGrigia = Not rigaGrigia
                Next

                Grid_AggiungiRiga()
            Next

            Grid_AggiungiRiga()
            Me.StepProgress.Progress.Value += 1
        Next

        Me.cmbPonti.Tag = ""
        Me.cmbPonti.SelectedIndex = -1
        ' The bridge combo appears only when there are at least two bridges to choose between.
        Me.cmbPonti.Visible = (Me.cmbPonti.Items.Count > 1)
        Me.cmbPonti.DropDownWidth = MaxWidth
        g.Dispose()

        Call VisualizzaGrafico(AssPonti)

    End Sub

    ''' <summary>
    ''' Header row for a room table: column titles, with dark borders on all sides and a light fill
    ''' on columns 2 to 5.
    ''' </summary>
    Private Sub Grid_Intestazione_Dettagli()
        On Error Resume Next
        Call Grid_AggiungiRiga()
        Me.GridControlRisultati(nRiga, E_COLONNA.PONTE).Text = My.Resources.PonteTermico
        Me.GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = My.Resources.Codice
        Me.GridControlRisultati(nRiga, E_COLONNA.STRUTTURA).Text = My.Resources.Struttura
        Me.GridControlRisultati(nRiga, E_COLONNA.Lunghezza).Text = My.Resources.Lunghezza & " [m]"

        For nColonna As Integer = 1 To nColonneTotali
            If nColonna = E_COLONNA.PONTE Then
                Call RigaSinistraGrigioScuro(Me.GridControlRisultati, nRiga, nColonna)
            End If
            If nColonna <> E_COLONNA.SPAZIO_INIZIO Then
                Call RigaDestraGrigioScuro(Me.GridControlRisultati, nRiga, nColonna)
                Call RigaSopraGrigioScuro(Me.GridControlRisultati, nRiga, nColonna)
                Call RigaSottoGrigioScuro(Me.GridControlRisultati, nRiga, nColonna)
                Call RiempimentoGrigioChiaro(Me.GridControlRisultati, nRiga, nColonna)
            End If
        Next
    End Sub

    Private Sub Grid_Riga_Dettagli(disp As CalcoloAssPonti.Dispersione_AssPonti, backColor_Grigio As Boolean)
        On Error Resume Next
        Call Grid_AggiungiRiga()
        Me.GridControlRisultati(nRiga, E_COLONNA.PONTE).Text = disp.Ponte
        Me.GridControlRisultati(nRiga, E_COLONNA.CODICE).Text = disp.Codice
        Me.GridControlRisultati(nRiga, E_COLONNA.STRUTTURA).Text = disp.Nome
        ' Length with two decimals, formatted by the current culture.
        Me.GridControlRisultati(nRiga, E_COLONNA.Lunghezza).Text = disp.L.ToString("N2")
        Call Grid_ChiudiRiga(nRiga, backColor_Grigio)
    End Sub
#End Region


    Private Sub EsportaImmagineGrafico()
        On Error Resume Next
    End Sub

#Region "GRAFICO"
    Private Sub VisualizzaGrafico(AssPonti As CalcoloAssPonti)
        On Error Resume Next
        Me.ChartJS.SvuotaGrafico()
    End Sub


#End Region
    Private Sub Esporta_XLS()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim fname As String = IO.Path.Combine(Programma.Folder_Progetti, "Esportazione_AssociazioniPonti.xls")
        ' Exports the grid as shown, including column and row headers, to a fixed file name in the
        ' projects folder.
        Call EsportaXLS(Me.GridControlRisultati, fname, False, True, ConverterOptions.ColumnHeaders Or ConverterOptions.RowHeaders)
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub Esporta_Word()
        On Error Resume Next

    End Sub

    Private Sub Stampa()
        On Error Resume Next
        ' Printed without a frame, with columns scaled to the page width, through a landscape
        ' preview with normal margins.
        Me.GridControlRisultati.Model.Properties.PrintFrame = False
        Dim doc As New GridPrintDocumentAdv(Me.GridControlRisultati)
        doc.ScaleColumnsToFitPage = True

        Using PopPrev As New PrintPreviewDialogSelectPrinter
            PopPrev.Document = doc
            PopPrev.OrientamentoDocumento = PrintPreviewDialogSelectPrinter.Orientamento.Orizzontale
            PopPrev.MarginiDocumento = PrintPreviewDialogSelectPrinter.Margini.Normale
            PopPrev.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' For rows above 0 in column 4 (STRUTTURA), the cell's full text becomes its tooltip. Reading
    ''' the text raises QueryCellInfo again, and norecurs ends that nested call at once.
    ''' </summary>
    Private Sub GridControlRisultati_QueryCellInfo(sender As Object, e As GridQueryCellInfoEventArgs) Handles GridControlRisultati.QueryCellInfo
        On Error Resume Next
        If norecurs Then Exit Sub
        If e.RowIndex > 0 Then
            If e.ColIndex = 4 Then
                norecurs = True
                e.Style.CellTipText = Me.GridControlRisultati(e.RowIndex, e.ColIndex).Text
                norecurs = False
            End If
        End If
    End Sub

    Private Sub btnEsportaXLS_Click(sender As Object, e As EventArgs) Handles btnEsportaXLS.Click
        Call EsportaImmagineGrafico()
        Call Esporta_XLS()
    End Sub

    Private Sub btnEsportaDOC_Click(sender As Object, e As EventArgs)
        Call EsportaImmagineGrafico()
        Call Esporta_Word()
    End Sub


    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Call Stampa()
    End Sub


    Private Sub GridControlRisultati_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControlRisultati.KeyDown
        On Error Resume Next
        ' Keys not allowed by IsKeyPermesso are marked handled, which keeps the grid read-only
        ' from the keyboard.
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    Private Sub frmUmedia_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next
        System.Windows.Forms.Application.DoEvents()

        ' Selecting item 0 raises SelectedIndexChanged, so the whole-building results load once
        ' the form is on screen.
        Me.cmbUI.SelectedIndex = 0
    End Sub

    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        On Error Resume Next
        ' From the first item the selection is cleared instead of moving before it.
        If Me.cmbUI.SelectedIndex > 0 Then
            Me.cmbUI.SelectedIndex -= 1
        Else
            Me.cmbUI.SelectedIndex = -1
        End If
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        On Error Resume Next
        Me.cmbUI.SelectedIndex += 1
    End Sub

    ''' <summary>
    ''' Item 0 is the whole building; item n corresponds to UnitàImmobiliari(n - 1), the order
    ''' CaricaInCombo_UI fills the combo in.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next

        If Me.cmbUI.SelectedIndex = 0 Then
            Call MostraRisultati(clGlobal.edificio.GUID)
        Else
            Call MostraRisultati(clGlobal.edificio.UnitàImmobiliari(Me.cmbUI.SelectedIndex - 1).GUID)
        End If
    End Sub

    Private Sub btnTop_Click(sender As Object, e As EventArgs) Handles btnTop.Click
        Me.cmbUI.SelectedIndex = 0
    End Sub

    Private Sub cmbPonti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPonti.SelectedIndexChanged
        On Error Resume Next

        ' Skips the events raised while Grid_Mostra rebuilds the items.
        If Me.cmbPonti.Tag = "A" Then Exit Sub

        Dim nr As Integer
        ' With no selection the grid goes back to row 1; otherwise the row saved in InfoAggiuntiva
        ' is used, and the grid scrolls it to the top and moves the current cell there.
        If Me.cmbPonti.SelectedIndex = -1 Then
            nr = 1
        Else
            nr = CInt(DirectCast(Me.cmbPonti.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        End If

        Me.GridControlRisultati.TopRowIndex = nr
        Me.GridControlRisultati.CurrentCell.MoveTo(nr, 1, CType(8, GridSetCurrentCellOptions))
    End Sub
#End Region

End Class
