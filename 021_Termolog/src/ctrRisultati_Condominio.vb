' Shows the condominium results, but only when the building has centralized heating. New_Load sets
' the chart's HTML file under the temp folder and shows a progress panel while a
' clGriglia_Condominio is built. That object fills the grid and supplies the lists the chart
' draws, and the Condominio field keeps the last one built. The buttons export the grid with the
' chart to an .xls file in the projects folder, print the grid, or open the automatic print form
' with the AsseverazioneCondominio template.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrRisultati_Condominio
    Dim Condominio As clGriglia_Condominio
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ToolStripCondominio.Renderer = New MyRendererToolbarPiatta
    End Sub
    ''' <summary>
    ''' Each resize reloads the chart with the same arguments used right after it is filled.
    ''' </summary>
    Private Sub ctrRisultati_Condominio_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ChartJS_Condominio.CaricaGrafico(False, "", 0.0F)
    End Sub
    Public Sub New_Load()
        ChartJS_Condominio.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_CONDOMINIO.html")
        ' The chart file name is set in every case, but without centralized heating nothing is
        ' loaded.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            PanelProgress.Dock = DockStyle.Fill
            PanelProgress.Visible = True
            PanelProgress.BringToFront()
            lblStato.Text = My.Resources.Carico_risultati_condominio
            Mostra_Risultaticondominio()
            ' Errors inside Mostra_Risultaticondominio are skipped there, so the panel is hidden
            ' even when loading fails.
            PanelProgress.Visible = False
        End If
    End Sub
    Private Sub Mostra_Risultaticondominio()
        ' A failing step is skipped and the following steps still run.
        On Error Resume Next
        Condominio = New clGriglia_Condominio(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, GridRisultatiCondominio, Nothing, Nothing)
        Condominio.CreazioneTabelle()
        ChartJS_Condominio.SvuotaGrafico()
        ChartJS_Condominio.SetGrafico_Condominio(Condominio.listui, Condominio.listaEPH, Condominio.listaEPC, Condominio.listaEPW)
        ChartJS_Condominio.CaricaGrafico(False, "", 0.0F)
        Griglia.SettaHGriglia(GridRisultatiCondominio, True, -1)
    End Sub
    Public Sub Esporta_Grid()
        On Error Resume Next
        Dim NomeFile As String = IO.Path.Combine(Programma.Folder_Progetti(), "Calcolo_Condominio.xls")
        Griglia.EsportaXLS_conGrafico(GridRisultatiCondominio, NomeFile, ChartJS_Condominio, GridRisultatiCondominio.RowCount + 5, 1, True)
    End Sub
    Public Sub Stampa_Grid()
        On Error Resume Next
        Griglia.Stampa(GridRisultatiCondominio)
    End Sub
    Private Sub btnEsportaCondominio_Click(sender As Object, e As EventArgs) Handles btnEsportaCondominio.Click
        Esporta_Grid()
    End Sub
    Private Sub btnStampaCondominio_Click(sender As Object, e As EventArgs) Handles btnStampaCondominio.Click
        Stampa_Grid()
    End Sub
    Private Sub btnStampa_assev_Click(sender As Object, e As EventArgs) Handles btnStampa_assev.Click
        On Error Resume Next
        Dim Configurato As Boolean = False
        Using Stampa As New FrmStampaAutomatica(ClGlobal.prog, ClGlobal.edificio, ClGlobal.folderTemp, "", ClGlobal.E_COSA_STAMPO.ASSEVERAZIONE, Configurato, IO.Path.Combine(Programma.Folder_Templates(), "AsseverazioneCondominio.txt"), Nothing)
            ' The dialog opens only if Configurato is still False here. It starts False and is
            ' passed to the form's constructor, and Using disposes the form once the dialog
            ' closes.
            If Configurato = False Then
                Stampa.ShowDialog()
            End If
        End Using
    End Sub
End Class
