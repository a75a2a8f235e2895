' Runs the BACS efficiency calculation on the global project and shows the results in a grid.
' Init_Form sets up the toolbar, tags each class button with a BACS class value, and shows a
' placeholder image panel while the grid is hidden. Calcola runs the calculation, rebuilds the
' grid through GrigliaBACS, then swaps the panel for the grid and enables export and print. Class
' buttons first set the chosen class from their Tag, then recalculate.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class ctrBACS_Calcolo
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Built at the end of Init_Form around GridRisultati; Calcola draws the results through it.
    ''' </summary>
    Private GrigliaBACS As clGriglia_BACS

    Public Sub New()
        ' Chiamata richiesta da Progettazione 
        InitializeComponent()
        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        Init_Form()
    End Sub
    Private Sub Init_Form()
        On Error Resume Next
        Me.Font = clFont.FontStandard(10)

        'BarraStrumenti
        ToolStripCalcolo.Renderer = New MyRendererToolbarPiatta

        butCalcola.Image = Archivi.My.Resources.calcola_24
        butClasse.Image = Archivi.My.Resources.calcola_24
        butClasseA.Text = "A - Controllo avanzato e automazione"
        ' The Tag carries the class that butClasse_Click passes to ImpostaClasse;
        ' butClasseNormativa reuses class B.
        butClasseA.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.A
        butClasseB.Text = "B - Controllo avanzato"
        butClasseB.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.B
        butClasseC.Text = "C - Controllo standard"
        butClasseC.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.C
        butClasseD.Text = "D - Nessun controllo"
        butClasseD.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.D
        butClasseNormativa.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.B
        butEsporta.Image = Archivi.My.Resources.salva_16
        butEsporta.Enabled = False
        butStampa.Image = Archivi.My.Resources.stampa_
        butStampa.Enabled = False
        ' Stays hidden even after Calcola enables it.
        butStampa.Visible = False

        butTip.DisplayStyle = ToolStripItemDisplayStyle.Image
        butTip.Image = Archivi.My.Resources._023_Tip_16x16_72
        tipBACS.SetMsgTip(Programma.File_Tooltip, "000173_BACS", Programma.Folder_ImmaginiHelp)

        'Visualizzazione iniziale
        pnlTarga.BackgroundImage = Immagini.CaricaImmagine(BACS.BACS_Immagini.INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO())
        pnlTarga.BackgroundImageLayout = ImageLayout.None
        ' With layout None the image is drawn unscaled, so the panel is sized to the image height
        ' to show all of it.
        pnlTarga.Height = pnlTarga.BackgroundImage.Height
        Me.GridRisultati.Visible = False

        Me.GrigliaBACS = New clGriglia_BACS(Me.GridRisultati)
    End Sub
    Public Sub Calcola()
        ' If a step fails the remaining ones still run, so the control is re-enabled and the
        ' cursor restored at the end.
        On Error Resume Next
        Me.UseWaitCursor = True
        ' Disabling the control blocks further clicks while the calculation runs.
        Me.Enabled = False

        'prepara la visualizzazione
        Me.pnlTarga.Visible = True
        Me.GridRisultati.Visible = False

        'calcolo
        ClGlobal.prog.BACS_Calcola()

        'disegna le griglie dei risultati
        Me.GrigliaBACS.CreazioneTabelle(ClGlobal.prog.BACS)
        Me.GrigliaBACS.AutoSizeHeight()

        'Visualizza i risultati
        pnlTarga.Visible = False
        Me.GridRisultati.Visible = True
        Me.butEsporta.Enabled = True
        Me.butStampa.Enabled = True

        Me.Enabled = True
        Me.UseWaitCursor = False
    End Sub
    Public Sub Esporta()
        On Error Resume Next
        ' esporta griglia risultati ***
        Dim path_e_nome_xls As String = System.IO.Path.Combine(Programma.Folder_Progetti, "Risulati_efficienza_BACS.xls")
        ' The file name is fixed, so each export replaces the previous file in the projects
        ' folder.
        Griglia.EsportaXLS(GridRisultati, path_e_nome_xls)    'da mantenere il nome file xls *COSTANTE*
    End Sub
    Public Sub Stampa()
        On Error Resume Next
        Griglia.Stampa(GridRisultati)
    End Sub

    Private Sub butCalcola_Click(sender As Object, e As EventArgs) Handles butCalcola.Click
        Calcola()
    End Sub
    Private Sub butEsporta_Click(sender As Object, e As EventArgs) Handles butEsporta.Click
        Esporta()
    End Sub
    Private Sub butStampa_Click(sender As Object, e As EventArgs) Handles butStampa.Click
        Stampa()
    End Sub
    Private Sub GridRisultati_KeyDown(sender As Object, e As KeyEventArgs) Handles GridRisultati.KeyDown
        'gestisce delete
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
    End Sub
    Private Sub butClasse_Click(sender As Object, e As EventArgs) Handles _
        butClasseA.Click,
        butClasseB.Click,
        butClasseC.Click,
        butClasseD.Click,
        butClasseNormativa.Click
        'imposta la classe BACS scelta
        ClGlobal.prog.BACS.ImpostaClasse(sender.tag)
        ' Recalculates at once so the grid reflects the new class.
        Calcola()
    End Sub
    Private Sub butTip_Click(sender As Object, e As EventArgs) Handles butTip.Click
        tipBACS.ShowMsgTip()
    End Sub
End Class
