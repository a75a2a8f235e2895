' Builds and refreshes the results area of the program: a user control whose tab strip, result
' grids, progress panel and error panel are shown or hidden from the flags on the global
' ClGlobal.prog and ClGlobal.edificio objects. The constructor runs InitializeComponent and then
' initForm, which resets the grids and the UI combo through New_Load_PreparaVuoto. New_Load
' repeats that reset, rebuilds the tab set through New_Load_Visualizza_Nascondi_TAB and then
' styles each tab. Public subs and getters let outside code select or remove tabs, reach the
' progress bar, labels and grids, and ask the embedded indices control whether it has errors. The
' shared Get functions build saved plant and envelope details from the global building and load
' them from XML.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows.Forms
Imports System.Drawing
Imports Syncfusion.WinForms.DataGrid
Imports Syncfusion.WinForms.DataGrid.Styles
Imports Syncfusion.Windows.Forms.Tools


Partial Public Class ctrRisultati_Legge90
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so their events can be bound with Handles clauses; nothing in this file
    ''' assigns them, so each may still be Nothing when this code runs, which is why ResettaGrafici
    ''' tests the charts control first.
    ''' </summary>
    Dim WithEvents ctrRisultati_StagioniHC1 As ctrRisultati_StagioniHC

    Dim WithEvents ctrRisultati_Condominio1 As ctrRisultati_Condominio

    Dim WithEvents ctrRisultati_GraficiEnergie1 As ctrRisultati_GraficiEnergie

    Dim WithEvents ctrRisultati_Involucro1 As ctrRisultati_Involucro

    Dim WithEvents ctrRisultati_Generazione1 As ctrRisultati_Generazione

    Dim WithEvents ctrFirma1 As ctrFirma

    Dim WithEvents ctrRisultati_APE_Convenevlarix1 As ctrRisultati_APE_Convenevlarix

    'Aggiunte nuove variabili
    Public GUID_Certificazione_IndiciDiPrestazione As String = ""

    ''' <summary>
    ''' Zero-based current page index; New_Load ends with aggiornaNumPagina so the page display
    ''' follows this value and uiPerPagina after each reload.
    ''' </summary>
    Friend paginaAttuale As Integer = 0

    Friend uiPerPagina As Integer = 10 'pagina 0 = prima pagina

    Friend numRisultati As Integer = 0

    Friend soloUnaUI As Boolean = False

    'Fine aggiunte nuove variabili


    Public ReadOnly Property ImageList1 As ImageList
        Get
            ' Hands back the embedded indices control's image list rather than one owned here, so
            ' getImageList1 returns that same object.
            Return CtrIndiciERendimenti1.ImageList1
        End Get
    End Property


    Public Sub New()

        ' Any error in designer initialization or initForm is skipped and execution goes on with
        ' the next statement, so a failing step leaves the control partly set up instead of
        ' throwing to the caller.
        On Error Resume Next
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()

        ' Double buffering with user painting and all painting done in WM_PAINT cuts flicker when
        ' the tabs and grids repaint; UpdateStyles applies the new style bits.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()

        ' Runs after InitializeComponent because it works on the designer-created tabs, grids and
        ' panels.
        initForm()


    End Sub


    Public Sub Legge90_SelezioneRisultatiPrincipali()

        Me.TabControlAdvRISULTATI.SelectedTab = Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI

    End Sub

    Public Sub Legge90_SelezioneDettagli()

        ' Selects by position, so the page reached depends on the tab set last built: outside
        ' CONSIP and dynamic mode it is the APE convenevlarix page when SuperBonus is on,
        ' otherwise the indices grid page.
        Me.TabControlAdvRISULTATI.SelectedIndex = 1

    End Sub

    Public Sub Legge90_Show(Optional ByVal faiGriglia As Boolean = True)

        If faiGriglia Then
            ' Passing False leaves the indices grid page unshown while the main and envelope pages
            ' are still shown.
            Me.TabRISULTATI_GRIGLIA_CALCOLO.Show()
        End If
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Show()
        Me.TabRISULTATI_INVOLUCRO.Show()

    End Sub

    Public Sub ChiudiWarning()

        Me.PanelWarning.Visible = False

    End Sub


    Public Sub Legge90_TornaAiRisultatiPrincipali()

        On Error Resume Next

        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Show()
        Me.TabRISULTATI_GRIGLIA_CALCOLO.Show()
        Me.TabControlAdvRISULTATI.SelectedTab = Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI

    End Sub


    Public ReadOnly Property GrigliaIndiciERendimenti As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            ' Returns Nothing when the embedded indices control is absent instead of reading
            ' through it.
            If CtrIndiciERendimenti1 Is Nothing Then Return Nothing Else Return CtrIndiciERendimenti1.GridCalcolo
        End Get
    End Property

    Public ReadOnly Property getProgressBar1 As System.Windows.Forms.ProgressBar
        Get
            Return ProgressBar1
        End Get
    End Property

    Public ReadOnly Property getlblStato As Label
        Get
            Return lblStato
        End Get
    End Property

    Public ReadOnly Property getlblTitolo As Label
        Get
            Return lblTitolo
        End Get
    End Property

    Public ReadOnly Property getGrid90() As Syncfusion.Windows.Forms.Grid.GridControl
        Get

            Return Grid90

        End Get
    End Property

    Public ReadOnly Property getImageList1() As System.Windows.Forms.ImageList
        Get

            Return ImageList1

        End Get
    End Property

    Public ReadOnly Property getImageList2() As System.Windows.Forms.ImageList
        Get

            Return ImageList2

        End Get
    End Property

    Public Sub togliRisultatiPrincipali()

        ' The removal lasts only until the next New_Load, because New_Load_Visualizza_Nascondi_TAB
        ' clears and re-adds the pages.
        Me.TabControlAdvRISULTATI.TabPages.Remove(Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI)

    End Sub

    Public Sub togliRisultatiInvolucro()

        Me.TabControlAdvRISULTATI.TabPages.Remove(Me.TabRISULTATI_INVOLUCRO)

    End Sub


    Public Sub Consip_Carica_Ultimo_Calcolo_Effettuato()

        Me.ctrRisultati_Consip1.Carica_Ultimo_Calcolo_Effettuato()

    End Sub

    Public Function CiSonoErrori() As Boolean

        ' Unlike GrigliaIndiciERendimenti, this reads CtrIndiciERendimenti1 with no Nothing test.
        Return CtrIndiciERendimenti1.CiSonoErrori

    End Function

    Public Sub ResettaGrafici()

        On Error Resume Next
        If Not ctrRisultati_GraficiEnergie1 Is Nothing Then

            ' Fills the charts' UI combo, selects its first entry and collapses the selection side
            ' of the split when the building reports that UI choice is hidden.
            ClGlobal.edificio.CaricaInCombo_UI(Me.ctrRisultati_GraficiEnergie1.cmbUI_Grafici, False)
            Me.ctrRisultati_GraficiEnergie1.cmbUI_Grafici.SelectedIndex = 0
            Me.ctrRisultati_GraficiEnergie1.SplitContainerGRAFICO.Panel1Collapsed = ClGlobal.edificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(Me.ctrRisultati_GraficiEnergie1.cmbUI_Grafici)

            ClGlobal.edificio.CaricaInCombo_UI(Me.ctrRisultati_GraficiEnergie1.cmbUI_Grafici, False)
            Me.ctrRisultati_GraficiEnergie1.cmbUI_Grafici.SelectedIndex = 0
            Me.ctrRisultati_GraficiEnergie1.SplitContainerGRAFICO.Panel1Collapsed = ClGlobal.edificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(Me.ctrRisultati_GraficiEnergie1.cmbUI_Grafici)
        End If
    End Sub


    Private Sub SistemaProgress()

        On Error Resume Next
        ' Pending messages are processed first, so the panel sizes read below include any layout
        ' already queued.
        Application.DoEvents()

        lblTitolo.Width = PanelProgress.Width
        lblStato.Width = PanelProgress.Width

        ' Centres the status label vertically and stacks the bar and cancel button 5 pixels apart
        ' below it; with a 200-high panel and a 20-high label the label top is 100 - 10 = 90 and
        ' the bar top is 90 + 20 + 5 = 115. The Double results are narrowed to Integer with
        ' round-half-to-even, so 150.5 - 50 = 100.5 becomes 100.
        lblStato.Location = New System.Drawing.Point(0, (PanelProgress.Height / 2) - (lblStato.Height / 2))
        ProgressBar1.Location = New System.Drawing.Point((PanelProgress.Width / 2) - (ProgressBar1.Width / 2), lblStato.Top + lblStato.Height + 5)
        btnAnnullaCalcolo.Location = New System.Drawing.Point((PanelProgress.Width / 2) - (btnAnnullaCalcolo.Width / 2), ProgressBar1.Top + ProgressBar1.Height + 5)


        ' The title sits one label height plus 5 pixels above the status label, and is moved only
        ' while visible.
        If lblTitolo.Visible Then
            lblTitolo.Location = New System.Drawing.Point(0, lblStato.Top - lblStato.Height - 5)
        End If

    End Sub


    Private Sub initForm()

        On Error Resume Next

        ' Resets the indices control, Grid90 and the UI combo before styling the rest.
        New_Load_PreparaVuoto()

        Me.ToolStrip_Grid90.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta

        ' The warning panel takes the tab panel colour so it blends with the tab area.
        Me.PanelWarning.BackColor = Me.TabControlAdvRISULTATI.TabPanelBackColor

        InitGridErrori(Me.GridErrori)

        ' The error toggle and the second pane of SplitContainer90 exist only in SuperBonus mode.
        If ClGlobal.prog.SuperBonus Then
            Me.PanelErrori_ApriChiudi.Visible = True
            Me.SplitContainer90.Panel2.Visible = True

        Else
            Me.PanelErrori_ApriChiudi.Visible = False
            Me.SplitContainer90.Panel2.Visible = False
        End If

        Me.panelNuoviRisultati.BackColor = Color.FromArgb(230, 230, 230)
        Me.panelNavigazioneHead.BackColor = Color.FromArgb(230, 230, 230)
        Me.panelNavigazioneFoot.BackColor = Color.FromArgb(230, 230, 230)

    End Sub


    Public Sub New_Load()

        On Error Resume Next

        New_Load_PreparaVuoto()

        Grid90_ResizeColonne(Grid90)

        New_Load_Visualizza_Nascondi_TAB()

        ' Walks the pages by hand and blanks every caption, so the tabs show only their images on
        ' the 70 by 60 items set below; the tooltips set later carry the titles.
        Dim mTabpageIter As System.Collections.IEnumerator = Me.TabControlAdvRISULTATI.TabPages.GetEnumerator()

        While mTabpageIter.MoveNext()

            Dim c As TabPageAdv = CType(mTabpageIter.Current, TabPageAdv)

            c.Text = ""

        End While

        ' Disposes the enumerator when it supports IDisposable, as a For Each loop would.
        If TypeOf mTabpageIter Is IDisposable Then
            TryCast(mTabpageIter, IDisposable).Dispose()
        End If

        Me.TabControlAdvRISULTATI.ActiveTabColor = Color.FromArgb(230, 230, 230)
        Me.TabControlAdvRISULTATI.InactiveTabColor = Color.Silver
        Me.TabControlAdvRISULTATI.TabPanelBackColor = Color.Silver
        Me.TabControlAdvRISULTATI.InActiveTabForeColor = Color.Empty

        Me.TabControlAdvRISULTATI.ShowSuperToolTips = True
        Me.TabControlAdvRISULTATI.ShowSeparator = True
        Me.TabControlAdvRISULTATI.SeparatorColor = SystemColors.ControlDark
        Me.TabControlAdvRISULTATI.Multiline = False
        Me.TabControlAdvRISULTATI.ItemSize = New Size(70, 60)


        ' Each page gets its resource image, sized to that image, and a tooltip title and text.
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.Image = My.Resources.ape
        Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI.ImageSize = My.Resources.ape.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI, "CLASSE ENERGETICA", "Consulta la classe energetica, il valore degli indici di prestazione e le efficienze degli impianti")

        Me.TabRISULTATI_APE_convenevlarix.Image = My.Resources.ape110
        Me.TabRISULTATI_APE_convenevlarix.ImageSize = My.Resources.ape110.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_APE_convenevlarix, "APE CONVENEVLARIX", "Ape convenevlarix")

        Me.TabRISULTATI_GRIGLIA_CALCOLO.Image = My.Resources.ep
        Me.TabRISULTATI_GRIGLIA_CALCOLO.ImageSize = My.Resources.ep.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_GRIGLIA_CALCOLO, "INDICI DI PRESTAZIONE", "Verifica i dettagli del calcolo delle energie primarie dell'edificio reale e dell'edificio di riferimento")

        Me.TabRISULTATI_Consip.Image = My.Resources.consip
        Me.TabRISULTATI_Consip.ImageSize = My.Resources.consip.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_Consip, "CONSIP", "Visualizza i dettagli del calcolo con l'Allegato al Capitolato Tecnico CONSIP")

        Me.TabRISULTATI_FirmaEnergetica.Image = My.Resources.firma
        Me.TabRISULTATI_FirmaEnergetica.ImageSize = My.Resources.firma.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_FirmaEnergetica, "FIRMA ENERGETICA", "Visualizza il grafico della firma energetica")

        Me.TabRISULTATI_GENERAZIONE.Image = My.Resources.caldaia2
        Me.TabRISULTATI_GENERAZIONE.ImageSize = My.Resources.caldaia2.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_GENERAZIONE, "GENERATORI", "Visualizza il fabbisogno coperto dai generatori nella centrale")

        Me.TabRISULTATI_INVOLUCRO.Image = My.Resources.dimensioni1
        Me.TabRISULTATI_INVOLUCRO.ImageSize = My.Resources.dimensioni1.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_INVOLUCRO, "FABBISOGNI DI INVOLUCRO", "Visualizza il bilancio energetico di involucro e la durata delle stagioni")

        Me.TabRISULTATI_Condominio.Image = My.Resources.edificio1
        Me.TabRISULTATI_Condominio.ImageSize = My.Resources.edificio1.Size
        TERMOLOG.Strumenti.Programma.SetTooltip(Me.TabRISULTATI_Condominio, "CONDOMINIO", "Visualizza il confronto tra le unità immobiliari e i dettagli del campo di variazione")


        ' Same visibility rule as initForm, but here the error panel is also hidden through
        ' Nascondi_PANNELLO_ERRORI_RISCONTRATI.
        If ClGlobal.prog.SuperBonus Then
            Me.PanelErrori_ApriChiudi.Visible = True
            Me.SplitContainer90.Panel2.Visible = True
            Nascondi_PANNELLO_ERRORI_RISCONTRATI()
        Else
            Me.PanelErrori_ApriChiudi.Visible = False
            Me.SplitContainer90.Panel2.Visible = False

        End If


        aggiornaNumPagina()

    End Sub

    Private Sub New_Load_Visualizza_Nascondi_TAB()

        On Error Resume Next
        ' Every page is removed and only the pages that fit the current program mode are added
        ' back; in dynamic hourly mode nothing is added.
        Me.TabControlAdvRISULTATI.TabPages.Clear()

        If ClGlobal.prog.IsDinamicoOrario Then

        Else

            ' CONSIP diagnosis shows its own page and nothing else.
            If ClGlobal.prog.isDiagnosiCONSIP Then

                Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_Consip)

            Else

                '1 solo calcolo possibile
                Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI)

                ' SuperBonus swaps the indices grid page for the APE convenevlarix page, so
                ' exactly one of the two is present, and also hides the two link labels.
                If ClGlobal.prog.SuperBonus Then

                    Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_APE_convenevlarix)

                End If

                If ClGlobal.prog.SuperBonus Then
                Else
                    Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_GRIGLIA_CALCOLO)
                End If

                If ClGlobal.prog.SuperBonus Then
                    Me.LinkLabel3.Visible = False
                    Me.LinkLabel4.Visible = False
                Else
                    Me.LinkLabel3.Visible = True
                    Me.LinkLabel4.Visible = True
                End If

                Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_INVOLUCRO)
                Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_GENERAZIONE)

                If Not ClGlobal.prog.SoloCERTIFICAZIONE Then Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_FirmaEnergetica)

                ' The condominium page needs all four conditions; for example a centralized
                ' building with 3 units, outside Lombardy mode and SuperBonus, with
                ' SoloCERTIFICAZIONE off, ends with six pages: main, grid, envelope, generation,
                ' energy signature and condominium.
                If Not ClGlobal.prog.SuperBonus Then
                    If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                        If ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
                            If Not ClGlobal.prog.IsLombardia Then
                                Me.TabControlAdvRISULTATI.TabPages.Add(Me.TabRISULTATI_Condominio)
                            End If
                        End If
                    End If
                End If
            End If

        End If

    End Sub

    Public Shared Function GetDettagliImpianto() As clSalvataggio_DettagliImpianto_2013

        On Error Resume Next

        Dim WHAT As E_COSA_CALCOLO

        ' WHAT starts at the enum's default value and is handed to
        ' OutputXML_IMPIANTO_ParametriDefault before it reaches the constructor.
        OutputXML_IMPIANTO_ParametriDefault(WHAT)

        Dim dettagliImpianto As New clSalvataggio_DettagliImpianto_2013(WHAT, False, False, "", ClGlobal.edificio, prog, folderTemp, False)

        ' Errors are skipped, so the result may be only partly loaded, or Nothing when
        ' construction itself fails.
        dettagliImpianto.CaricaDaXML()

        Return dettagliImpianto

    End Function

    Public Shared Function GetDettagliInvolucro(guidui As String) As clSalvataggio_Involucro_2013


        On Error Resume Next

        Dim dettagliInvolucro As clSalvataggio_Involucro_2013

        Dim quanto As E_QUANTO_CALCOLO

        ' A CENED2-computed project outside SuperBonus loads the envelope part for the given unit;
        ' in every other case the amount is 0 and the caller's GUID is replaced by the building's
        ' own GUID. The change is local because guidui is passed ByVal.
        If prog.IsCalcolatoMotoreCENED2 And Not prog.SuperBonus Then
            quanto = E_QUANTO_CALCOLO.INVOLUCRO
        Else
            quanto = 0
            guidui = edificio.GUID
        End If

        dettagliInvolucro = New clSalvataggio_Involucro_2013(quanto, 0, E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, ClGlobal.edificio, Prog, folderTemp, guidui, False, False, "", False)

        dettagliInvolucro.CaricaDaXML()
        Return dettagliInvolucro

    End Function


    Public Sub Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()

        On Error Resume Next
        ' The empty panel is raised first and the split container after it, so the split container
        ' ends on top; Refresh repaints before the main page is selected.
        Me.Panel_Vuoto.BringToFront()
        Grid90_ResizeColonne(Grid90)
        Me.SplitContainer90.BringToFront()
        Me.Refresh()
        Me.TabControlAdvRISULTATI.SelectedTab = Me.TabRISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI

    End Sub



    Private Sub New_Load_PreparaVuoto()


        On Error Resume Next
        ' pEsci stays True for the whole reset; because errors are skipped, the final line setting
        ' it back to False is still reached.
        pEsci = True

        Me.TabControlAdvRISULTATI.SelectedIndex = 0
        CtrIndiciERendimenti1.New_Load()

        InitGrid(Me.Grid90)

        ' prog can still be Nothing at this point, and then the combo fill and UI panel setup are
        ' skipped.
        If Not prog Is Nothing Then

            ' Lombardy mode loads the certification list through the prog-aware loader; other
            ' modes load every entry.
            If prog.IsLombardia Then
                edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(prog, Me.cmbUI_IndiciDiPrestazione, False)
            Else
                edificio.CaricaInCombo_Certificazione_Riscaldamento_2013_Tutte(Me.cmbUI_IndiciDiPrestazione)
            End If

            ' The first combo entry is selected and the chosen certification GUID is cleared, so
            ' no unit stays selected from an earlier load.
            Me.cmbUI_IndiciDiPrestazione.SelectedIndex = 0
            Me.GUID_Certificazione_IndiciDiPrestazione = ""
            ' The unit picker is shown only when the building does not hide the choice and
            ' SuperBonus is off.
            Me.PanelUI_IndiciPrestazione.Visible = Not edificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(Me.cmbUI_IndiciDiPrestazione) AndAlso Not prog.SuperBonus

        End If

        ' The progress panel fills the whole control; SistemaProgress then centres its contents
        ' inside it.
        PanelProgress.Dock = DockStyle.Fill

        pEsci = False

    End Sub


End Class
