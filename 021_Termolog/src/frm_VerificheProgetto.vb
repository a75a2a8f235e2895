' For the heating units listed in cmbUI, the form shows a grid of legal checks and a chart of how
' many checks pass. A selection calls MostraRisultati with the unit's key. The first time a key is
' seen, it builds a grid, caches it in DictGriglie and stores per-table counts in
' DatiGraficoVerifiche; later selections for that key only swap which grid is visible.
' Grafici_Verifiche redraws the chart from the stored counts. Export and print act on
' GrigliaCorrente, so a selection must come first, which the Shown handler triggers.
Imports TERMOLOG.Strumenti
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports Syncfusion.GridHelperClasses
Imports System.IO
Imports System.Drawing.Printing
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.Archivi.ClGlobal
Imports Termolog.VerificheDiLegge.clCompilaVerificheDiLegge

Public Class frm_VerificheProgetto : Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Replaced for every newly built grid, and Grid_Mostra reads it, so it must be assigned before
    ''' Grid_Mostra runs.
    ''' </summary>
    Private Grid_Verifica As clGriglia_Verifiche
    Private GrigliaCorrente As GridControl

    ''' <summary>
    ''' Keyed by the unit key; each grid stays in PanelRisultati and is hidden rather than removed
    ''' when another unit is selected.
    ''' </summary>
    Private DictGriglie As Dictionary(Of String, GridControl)
    ''' <summary>
    ''' Per unit key, maps each check table to an integer array; Grafici_Verifiche reads index 1 as
    ''' the total and index 2 as the count used for the passing percentage.
    ''' </summary>
    Private DatiGraficoVerifiche As Dictionary(Of String, Dictionary(Of E_TABELLE_VERIFICHE, Integer()))
    Public Sub New()
        InitializeComponent()
        Me.Text = My.Resources.Verifica + " " + BonusFiscali.clBonusFiscali.Verifica_Titolo(BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).ToUpper
        Init()
    End Sub
    Private Sub Init()
        ' With Resume Next, a failing step such as loading the combo is skipped and the remaining
        ' setup still runs.
        On Error Resume Next

        DictGriglie = New Dictionary(Of String, GridControl)
        DatiGraficoVerifiche = New Dictionary(Of String, Dictionary(Of E_TABELLE_VERIFICHE, Integer()))

        btnEsportaXLS.Image = My.Resources.Resources.xls_24
        btnEsportaDOC.Image = My.Resources.Resources.stampa_relazione
        btnStampa.Image = My.Resources.Resources.stampa_
        btnEsportaXLS.Text = ""
        btnEsportaDOC.Text = ""
        btnStampa.Text = ""

        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarMain)

        btnEsportaDOC.Visible = False

        edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(prog, cmbUI, True)

        ChartJS.Height = 400
        ChartJS.NomeFile = Path.Combine(folderTemp, "CHART_RISULTATI_VERIFICHE_PROGETTO.html")
    End Sub
    Private Sub MostraRisultati(guid As String)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        ' Hides the previous unit's grid so only one grid shows in the shared panel.
        If GrigliaCorrente IsNot Nothing Then GrigliaCorrente.Visible = False

        If DictGriglie.ContainsKey(guid) Then
            GrigliaCorrente = DictGriglie(guid)

        Else
            ' The panel stays hidden while the new grid is filled and sized, and is shown again
            ' after Refresh.
            PanelRisultati.Visible = False
            GrigliaCorrente = CreaGriglia(guid)

            Grid_Verifica = New clGriglia_Verifiche(GrigliaCorrente)
            ' BeginUpdate and EndUpdate bracket the fill and row sizing so the grid is not
            ' repainted at each step.
            Grid_Verifica.Grid.BeginUpdate()

            Grid_Verifica.InitGrid()

            Grid_Mostra(guid)

            Grid_Verifica.AutoSizeHeight()

            Grid_Verifica.Grid.EndUpdate()


            Grid_Verifica.Grid.Refresh()
            PanelRisultati.Visible = True
        End If
        GrigliaCorrente.Visible = True
        GrigliaCorrente.BringToFront()

        ' Runs for cached grids too, because the chart is cleared and rebuilt on every selection.
        Grafici_Verifiche(guid)
        Me.Cursor = Cursors.Default
    End Sub
    Private Function CreaGriglia(guid As String) As GridControl
        On Error Resume Next
        Dim G As New GridControl
        G.Tag = guid
        G.Dock = DockStyle.Top
        G.Visible = False
        AddHandler G.KeyDown, AddressOf GridControlRisultati_KeyDown
        PanelRisultati.Controls.Add(G)

        DictGriglie.Add(guid, G)

        Return G
    End Function

    Private Sub Grid_Mostra(guid As String)
        On Error Resume Next
        Dim c As New VerificheDiLegge.clCompilaVerificheDiLegge_90(Grid_Verifica)

        c.ScriviVerificheDiLegge(guid, "", Nothing, Nothing)
        ' Dictionary.Add fails on a repeated key; this only runs on the first build for a key, so
        ' each key is added once.
        DatiGraficoVerifiche.Add(guid, c.CheckList_nrRiga)
    End Sub
    Private Sub EsportaImmagineGrafico()

        On Error Resume Next


        ChartJS.EsportaGrafico()

    End Sub
    Public Sub Grafici_Verifiche(guid As String)
        On Error Resume Next

        ChartJS.SvuotaGrafico()
        ' With no stored data, the chart is left empty.
        If DatiGraficoVerifiche.Count = 0 Then Return

        Dim labels As List(Of String)

        labels = New List(Of String)

        Dim data As New Dictionary(Of String, List(Of Double))
        data.Add("positivo", New List(Of Double))
        data.Add("negativo", New List(Of Double))

        ' For an unknown key the chart is still drawn, but with no labels or values.
        If DatiGraficoVerifiche.Keys.Contains(guid) Then
            With DatiGraficoVerifiche(guid)

                For Each chiave As E_TABELLE_VERIFICHE In .Keys
                    labels.Add(ControlliStringhe.controlloStringaDaRegistrare(Tabelle_Verifiche_ToString(chiave, True), False))

                    Dim tot As Double
                    tot = .Item(chiave)(1)
                    ' A zero total gives 0 to both series instead of dividing by zero.
                    If tot = 0 Then
                        data("positivo").Add(0)
                        data("negativo").Add(0)
                    Else
                        Dim perc As Double
                        perc = .Item(chiave)(2)
                        ' Example: total 8 and value 6 give 75, so positivo gets 75 and negativo
                        ' gets -25, and the two bars span 100 together.
                        perc = perc / tot * 100
                        data("positivo").Add(perc)
                        data("negativo").Add(-100 + perc)
                    End If
                Next
            End With
        End If

        Dim titolo As String
        titolo = My.Resources.Esito_delle_verifiche_di_legge + nome_Impianto_RISCALDAMENTO_2013(edificio, guid)
        Dim legenda As String = My.Resources.Percentuale_di_verifiche_soddi

        ChartJS.SetGrafico_RisultatiVerifiche(titolo, legenda, labels.ToArray, data)
        ChartJS.CaricaGrafico(False, "", 0)

        labels.Clear()
        labels = Nothing
        data.Clear()
        data = Nothing

    End Sub
    Private Sub Esporta_XLS()

        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        Dim nomeFile As String
        nomeFile = Path.Combine(Programma.Folder_Progetti(), "Esportazione_VerificheProgetto.xls")

        ' The chart goes five rows below the grid's last row, in column 1.
        Griglia.EsportaXLS_conGrafico(GrigliaCorrente, nomeFile, ChartJS, GrigliaCorrente.RowCount + 5, 1, False)

        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub Esporta_Word()
        On Error Resume Next


    End Sub
    Private Sub Stampa()

        On Error Resume Next
        GrigliaCorrente.Model.Properties.PrintFrame = False
        Dim printDocument As GridPrintDocumentAdv = New GridPrintDocumentAdv(GrigliaCorrente)
        printDocument.ScaleColumnsToFitPage = True

        Using frm As New PrintPreviewDialogSelectPrinter
            frm.Document = printDocument
            frm.OrientamentoDocumento = PrintPreviewDialogSelectPrinter.Orientamento.Verticale
            frm.MarginiDocumento = PrintPreviewDialogSelectPrinter.Margini.Normale
            frm.ShowDialog()
        End Using
    End Sub
    Private Sub Panel_UI_Paint(sender As Object, e As PaintEventArgs) Handles Panel_UI.Paint

        On Error Resume Next
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.Width, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width, sender.Height - 1)

    End Sub
    Private Sub btnEsportaXLS_Click(sender As Object, e As EventArgs) Handles btnEsportaXLS.Click
        ' The chart image is exported before the workbook is written with ChartJS.
        EsportaImmagineGrafico()

        Esporta_XLS()
    End Sub

    Private Sub btnEsportaDOC_Click(sender As Object, e As EventArgs) Handles btnEsportaDOC.Click
        EsportaImmagineGrafico()
        Esporta_Word()

    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Stampa()


    End Sub
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next
        ' The selected item's InfoAggiuntiva is the key under which grids and chart data are
        ' stored.
        MostraRisultati(DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
    End Sub

    Private Sub GridControlRisultati_KeyDown(sender As Object, e As KeyEventArgs)
        On Error Resume Next
        ' A key is swallowed whenever IsKeyPermesso returns False, which limits editing of the
        ' results grid.
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
    Private Sub frm_VerificheProgetto_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Selecting the last item raises SelectedIndexChanged and loads the first results; with an
        ' empty combo the index becomes -1.
        cmbUI.SelectedIndex = cmbUI.Items.Count - 1

        Application.DoEvents()
    End Sub

End Class
