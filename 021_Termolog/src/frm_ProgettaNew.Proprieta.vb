' Holds the form state for editing a structure, and the Load handler uses it to choose how the
' window starts. IDStruttura decides whether an existing structure is shown or a new one is
' created. ModalitàVeloce then decides whether the window is cut down to a geometry-centred layout
' or opens on the general data tab. Both properties are read in Load, so callers must set them
' before the form is shown.
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.Elementi
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.WordML
Imports DevComponents.DotNetBar
Imports TERMOLOG.ImportatoreCataloghi

Partial Public Class frm_ProgettaNew
    Inherits RensaTra.LogicalForm

#Region "Variabili"

    Private Property pIDComune As Integer '2 per Bolzano e 76 per Sondrio
    Private Property p_MeseInizioRisc As Integer
    Private Property p_MeseFineRisc As Integer
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Public Property SoloVetro As Boolean
    Private Property StrutturaUtilizzataNelleDispersioni As Boolean
    Private Property oggettoDispersioni As ctrDispersioni
    Private Property pEsci As Boolean
    Private Property p_cartellaImmagini As Object



    Private Property pCondizioniAlContorno As CondizioniAlContorno

    ''' <summary>
    ''' A value above zero makes Load show that structure; zero or a negative value makes Load start
    ''' a new one.
    ''' </summary>
    Public Property IDStruttura As Integer
    ''' <summary>
    ''' Se FALSE sono in modalità PROGETTI (e posso accedere allo slid sulla mappa del solare ed ai documenti come leggere relazioni e cose così)
    ''' se vero non posso visualizzare il solare e le relazioni perchè ho aperto gli archivi rapidi come opaca / involucro come finestra o vetrata
    ''' la farà sulla base Locale Master tendendo conto di altro
    ''' </summary>
    Private Property pCopia As Boolean
    Private Property p_oldIdCopia As Long

    ''' <summary>
    ''' When true, Load hides the file and checks ribbons and shrinks the ribbon panel to a height
    ''' of 30. It also removes the general data, Sfasa, RC, CAM, acoustics, drawing and documents
    ''' tab pages.
    ''' </summary>
    Public Property ModalitàVeloce As Boolean


#End Region

#Region "Load e setup iniziali"

#End Region

#Region "Eventi Acustica"

#End Region

#Region "Eventi Stratigrafia"

#End Region

#Region "Eventi Geometria"

#End Region

#Region "Documenti"

#End Region

#Region "Eventi Glaser"
#End Region

#Region "Eventi Mite 2D"

#End Region

#Region "Eventi Mite 3D"

#End Region

#Region "AutoDimensiona controlli"
#End Region

#Region "Checked List Box CAM 3D"
#End Region

#Region "WERT"

#End Region

#Region "RedBox"
#End Region

#Region "DatiGenerali"
    Public Property versoDispDefault As Integer
#End Region

#Region "Risultati"
#End Region

    Private Sub frm_ProgettaNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With this handler, any failing step is skipped and loading goes on. An error while
        ' showing or creating the structure therefore does not stop the layout changes below.
        On Error Resume Next
        If (Me.IDStruttura > 0) Then
            Struttura_Mostra()
        Else
            Struttura_Nuova()
        End If
        If (Me.ModalitàVeloce) Then
            Me.RibbonBarFile.Visible = False
            Me.RibbonBarVerifiche.Visible = False
            Me.PanelRibbons.Height = 30
            ' Geometry is selected before the removals, so the selected tab is one that stays in
            ' the control.
            Me.TabControlAdvMain.SelectedTab = TabPageAdvGeometria
            ' Each removal is guarded by Contains, so only pages still present in the tab control
            ' are removed.
            If (Me.TabControlAdvMain.TabPages.Contains(Me.TabPageAdvDatiGenerali)) Then Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvDatiGenerali)
            If (Me.TabControlAdvMain.TabPages.Contains(Me.TabPageAdvSfasa)) Then Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvSfasa)
            If (Me.TabControlAdvMain.TabPages.Contains(Me.TabPageAdvRC)) Then Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvRC)
            If (Me.TabControlAdvMain.TabPages.Contains(Me.TabPageAdvCAM)) Then Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvCAM)
            If (Me.TabControlAdvMain.TabPages.Contains(Me.TabPageAdvAcustica)) Then Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvAcustica)
            If (Me.TabControlAdvMain.TabPages.Contains(Me.TabPageAdvDisegno)) Then Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvDisegno)
            If (Me.TabControlAdvMain.TabPages.Contains(Me.TabPageAdvDocumenti)) Then Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvDocumenti)

            ' The general data panel moves onto the geometry tab, so its fields stay reachable
            ' after their own tab page is removed.
            Me.PanelNome.Controls.Remove(Me.ExpandablePanelDatiGenerali)
            Me.TabPageAdvGeometria.Controls.Add(Me.ExpandablePanelDatiGenerali)
            Me.ctrOpaca_Nome1.Veloce()
            Me.tblBottoni.Visible = True
        Else
            ' In normal mode the form opens on the general data tab, and all tab pages are kept.
            Me.TabControlAdvMain.SelectedTab = TabPageAdvDatiGenerali
        End If

    End Sub

#Region "Form attivo"
#End Region

#Region "Altezza WinForm"
#End Region

End Class
