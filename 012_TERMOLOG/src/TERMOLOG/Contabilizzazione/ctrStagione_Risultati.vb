' Shows a heating season's results in up to three grids: consumption, expenses and involuntary
' consumption. New_Load runs the season calculation against ilCondo, then places the grids on the
' control and calls Mostra to draw one. In single-grid mode the grid sits on the control itself;
' in full mode each grid goes in its own tab page. Stagione must be set before New_Load, because
' New_Load calls Calcola on it. Esporta_XLS writes the selected tab's grid to an .xls file.
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.Contabilizzazione
Public Class ctrStagione_Risultati

    Private pStagione As Stagione
    Private pDemo As Boolean

    Public Property Stagione As Stagione
        Get
            Return pStagione
        End Get
        Set(value As Stagione)
            pStagione = value
        End Set
    End Property

    Sub New()
        ' vengono aggiunte chiamate richieste dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Public Sub New_Load(_demo As Boolean, cosa As E_COSA)
        ' Any failing step is skipped and the next one runs, so a failed calculation still leads
        ' to the grids being laid out and drawn.
        On Error Resume Next

        pDemo = _demo
        Stagione.Calcola(ilCondo)

        ' The tab pages are emptied first, because Controls.Add moves a grid to its new parent and
        ' a grid must not stay inside a tab.
        TabPageAdvConsumi.Controls.Clear()
        TabPageAdvSpese.Controls.Clear()
        TabPageAdvInvo.Controls.Clear()
        Select Case cosa
            Case E_COSA.Consumi
                Me.Controls.Add(gridConsumi)
                gridConsumi.BringToFront()
            Case E_COSA.Spese
                Me.Controls.Add(gridSpese)
                gridSpese.BringToFront()
            Case E_COSA.involontario
                Me.Controls.Add(gridInvo)
                gridInvo.BringToFront()

            Case E_COSA.Tutto
                TabPageAdvConsumi.Controls.Add(gridConsumi)
                TabPageAdvSpese.Controls.Add(gridSpese)
                TabPageAdvInvo.Controls.Add(gridInvo)
        End Select

        ' For example, cosa = Spese hides the tab control and leaves only gridSpese visible.
        TabControlAdv1.Visible = (cosa = E_COSA.Tutto)
        gridConsumi.Visible = (cosa = E_COSA.Tutto Or cosa = E_COSA.Consumi)
        gridSpese.Visible = (cosa = E_COSA.Tutto Or cosa = E_COSA.Spese)
        gridInvo.Visible = (cosa = E_COSA.Tutto Or cosa = E_COSA.involontario)

        Mostra()

    End Sub


    ''' <summary>
    ''' Tutto puts all three grids in tabs; each other value shows a single grid directly on the
    ''' control.
    ''' </summary>
    Enum E_COSA
        Tutto = 0
        Consumi
        Spese
        involontario
    End Enum

    Public Sub Mostra()
        ' Tab indexes 0, 1 and 2 map to consumption, expenses and involuntary consumption; any
        ' other index draws nothing.
        Select Case TabControlAdv1.SelectedIndex
            Case 0
                Report_Consumi()
            Case 1
                Report_Spese()
            Case 2
                Report_Invo()
        End Select
    End Sub

    Dim GrigliaProspettoSpese As clGriglia_ProspettoSpese

    Private Sub Report_Spese()
        On Error Resume Next

        ' A new builder is made on each call from the current ilCondo and Stagione; demo values
        ' are applied after the tables are built, so they overwrite the real figures.
        GrigliaProspettoSpese = New clGriglia_ProspettoSpese(ilCondo, gridSpese, Stagione)
        GrigliaProspettoSpese.CreazioneTabelle()
        If pDemo Then Griglia.ValoriDemo(gridSpese)

    End Sub

    Dim GrigliaProspettoConsumi As clGriglia_ProspettoConsumi

    Private Sub Report_Consumi()
        On Error Resume Next

        GrigliaProspettoConsumi = New clGriglia_ProspettoConsumi(ilCondo, gridConsumi, Stagione)
        GrigliaProspettoConsumi.CreazioneTabelle()
        If pDemo Then Griglia.ValoriDemo(gridConsumi)

    End Sub

    Dim GrigliaProspettoInvo As clGriglia_ConsumoInvolontarioStagione

    Private Sub Report_Invo()
        On Error Resume Next

        GrigliaProspettoInvo = New clGriglia_ConsumoInvolontarioStagione(ilCondo, gridInvo, Stagione)
        GrigliaProspettoInvo.CreazioneTabelle()
        If pDemo Then Griglia.ValoriDemo(gridInvo)

    End Sub

    ''' <summary>
    ''' Switching tabs rebuilds the newly selected report, so its grid is regenerated each time the
    ''' tab is opened.
    ''' </summary>
    Private Sub TabControlAdv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        Mostra()
    End Sub

    Public Sub Esporta_XLS()

        On Error Resume Next

        Dim g As New GridControl

        Select Case TabControlAdv1.SelectedIndex
            Case 0 : g = gridConsumi
            Case 1 : g = gridSpese
            Case 2 : g = gridInvo
        End Select
        ' The file is named after the selected tab's caption, so exporting the same tab again
        ' writes to the same path.
        Dim filename As String = IO.Path.Combine(Folder_Progetti(), TabControlAdv1.SelectedTab.Text & ".xls")

        Griglia.EsportaXLS(g, filename, folderTemp, False, True)

    End Sub

End Class
End Namespace
