Partial Class frm_Progetta
    Inherits RensaTra.LogicalForm

    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents txtMite As System.Windows.Forms.Label
    Public WithEvents lblMite As System.Windows.Forms.Label

    Private Property pIDComune As Integer
    Private Property bordoscuro As Syncfusion.Windows.Forms.Grid.GridBorder
    Private Property bordoChiusura As Syncfusion.Windows.Forms.Grid.GridBorder
    Private Property p_EsciSubito As Boolean
    Private Property p_EsciCalcolo As Boolean
    Private Property p_MeseInizioRisc As Integer
    Private Property p_MeseFineRisc As Integer
    Private Property p_Irraggia As Double
    Public Property DevoDuplicare As Boolean
    Public Property DevoMigliorare As Boolean
    Private Property nomeOpacaAlCaricamento As String
    Private Property pModificato As Boolean
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Private Property p_nonfarloora As Boolean
    Private Property p_IndiceZonaComune As Integer
    Public Property SoloVetro As Boolean
    Public Property HoRegistrato_Cancellato_Qualcosa As Boolean
    Private Property StrutturaUtilizzataNelleDispersioni As Boolean
    Private Property oggettoDispersioni As ctrDispersioni
    Private Property p_OrdinamentoMat As enum_OrdinaMateriale
    Private Property FolderTemp As String
    Private Property VisualizzaComeCERTIFICATORE As Boolean
    Private Property pEsci As Boolean
    Private Property ControllareComuneELimiti As Boolean
    Private Property p_sfasamento As Double
    Private Property p_attenuazione As Double
    Private Property p_datiOra As List(Of Termolog.Archivi.Sfasamento.Sfasamento_Risultati.RisultatoDiUnOra)
    Private Property p_CapacitaTermica1 As Single
    Private Property p_CapacitaTermica2 As Single
    Private Property p_Y11_Modulo As Double
    Private Property p_Y11_Sfasamento As Double
    Private Property p_Y22_Modulo As Double
    Private Property p_Y22_Sfasamento As Double
    Private Property p_Y12_Modulo As Double
    Private Property context As System.Drawing.BufferedGraphicsContext
    Private Property contesto As System.Drawing.BufferedGraphics
    Private Property p_cartellaImmagini As Object
    Private Property p_spessore As Single
    Private Property p_r As Single
    Private Property p_k As Single
    Private Property p_ro As Single
    Private Property nomeDb As String
    Private Property progettoCorrente As Termolog.Archivi.clProgetto
    Private Property p_Struttura As Termolog.Archivi.Elementi.Opaca
    Private Property p_Cc As Termolog.Archivi.Glaser.CondizioniAlContorno
    Private Property p_VerificaDiGlaser As Termolog.Archivi.Glaser.VerificaGlaser
    Private Property p_DisegnoOpaca As Termolog.Archivi.Draw.DrawOpaca
    Public Property IDStruttura As Integer
    Private Property CategoriaStruttura_perNuovo_COMBO As String
    Private Property CategoriaMaterialeTemp As String
    Private Property LavoroSuArchivioGenerale As Boolean
    Private Property p_IdMatSel As Integer
    Private Property p_SorgenteTree As Boolean
    Private Property p_Strato As Integer
    Private Property p_Copia As Boolean
    Private Property p_oldIdCopia As Long
    Public Property ModalitàVeloce As Boolean
    Private Property ascoltaEventoDisegnoCompletato As Boolean

    Private ReadOnly Property CategoriaMiTESelezionata As Termolog.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get
            If cmbMite.SelectedIndex < 0 Then
                ' No selection gives -1, cast into the enum, so callers must treat -1 as "no
                ' category" rather than as a real category.
                Return CType(-1, Termolog.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            Else
                ' The selected item must be a clElementoCombo whose Id converts to Integer, or
                ' CInt throws.
                Return CType(CInt(CType(cmbMite.SelectedItem, Termolog.Strumenti.clElementoCombo).Id), Termolog.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            End If
        End Get
    End Property

    Public Property versoDispDefault As Integer

    Private Sub frm_Progetta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error raised below is skipped and the next statement runs, so a failed load of the
        ' structure still lets the quick-mode layout be applied.
        On Error Resume Next
        ' Only a positive ID opens a stored structure; zero or a negative value starts a new one.
        If IDStruttura > 0 Then
            Struttura_Mostra()
        Else
            Struttura_Nuova()
        End If
        ' Quick mode keeps only the geometry work visible and hides the secondary tabs and ribbon
        ' bars.
        If ModalitàVeloce Then
            RibbonBarFile.Visible = False
            RibbonBarVerifiche.Visible = False
            ItemContainer1.Visible = False
            ' With the file and checks bars hidden, 30 pixels is enough for what remains of the
            ' ribbon panel.
            PanelRibbons.Height = 30
            ' The geometry tab is selected before the others are removed, so removal never takes
            ' away the current page.
            TabControlAdvMain.SelectedTab = TabPageAdvGeometria
            ' Each page is removed only if it is still in the collection, so the steps hold when a
            ' page is already gone.
            If TabControlAdvMain.TabPages.Contains(TabPageAdvDatiGenerali) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvDatiGenerali)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvSfasa) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvSfasa)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvRC) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvRC)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvCAM) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvCAM)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvAcustica) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvAcustica)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvDisegno) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvDisegno)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvDocumenti) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvDocumenti)
            End If
            ' The general data panel is moved into the geometry tab, which quick mode opens on, so
            ' those fields stay reachable.
            PanelNome.Controls.Remove(ExpandablePanelDatiGenerali)
            TabPageAdvGeometria.Controls.Add(ExpandablePanelDatiGenerali)
            lblColore.Visible = False
            cmbColore.Visible = False
            PanelTipo.Visible = False
            Panelnote.Visible = False
            tblBottoni.Visible = True
            ' In this handler, the material list is loaded only in quick mode, and only after the
            ' structure has been opened or created.
            Materiali_Carica()
        End If
    End Sub
End Class
