' Sets up a user control that shows two styled trees, a generator-type filter and an archive
' panel, and pairs used fuels with their bills. The constructor builds the designer components and
' then runs initForm. initForm starts a background worker with the current search text and
' favourites flag, then adds tree styles, fills the filter combo and assigns icons. init must be
' called afterwards to supply the project, temp folder, owner form and building. The two
' dictionary helpers read that building, so they depend on init having run.
Option Explicit On

Imports Termolog.Archivi
Imports Termolog.Archivi.GEN
Imports Termolog.Archivi.Sistemi
Imports Termolog.Archivi.Intervento
Imports Termolog.Archivi.IMPIANTO
Imports Termolog.Archivi.PontiTermici
Imports Termolog.Archivi.DIAGNOSI

Imports Termolog.Archivi.helper

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl

    Dim ultimoNodoSelezionato As String = ""

    Private dizionarioNodi As New Dictionary(Of String, String)

    ''' <summary>
    ''' Starts at TUTTI, the same filter as the combo's first entry, which initForm selects.
    ''' </summary>
    Private TipoDiGeneratore As ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI
    Public inibisciRefresh As Boolean = False
    Public ChiaveElementoAppenaGenerato As String = ""

    Private folderTemp As String = ""

    Dim pGUIDCentraleSelezionata As String = ""
    Dim pGUIDGeneratoreSelezionato As String = ""
    Dim pGUIDUTASelezionata As String = ""
    ''' <summary>
    ''' Only stores and returns the backing field, with no side effects.
    ''' </summary>
    Public Property GUIDCentraleSelezionata As String
        Set(value As String)
            pGUIDCentraleSelezionata = value
        End Set
        Get
            Return pGUIDCentraleSelezionata
        End Get
    End Property

    Public pStato As E_COSA_STO_FACENDO = E_COSA_STO_FACENDO.E_NULLO
    Public pStatoNuovo As E_COSA_STO_FACENDO = E_COSA_STO_FACENDO.E_NULLO

    ''' <summary>
    ''' Default splitter distance that init reapplies to SplitContainer1 when the archive panel is
    ''' expanded.
    ''' </summary>
    Private pSplitter1Position As Integer = 350
    Private pSplitterMainPosition As Integer = 500
    ''' <summary>
    ''' True only while InitializeComponent or init's splitter restoration runs, marking those
    ''' layout changes as programmatic.
    ''' </summary>
    Private isInit As Boolean = False


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        Me.isInit = True

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent

        Me.isInit = False

        ' Runs after isInit is reset, so the combo selection and styling below happen with the
        ' flag false.
        initForm()

    End Sub

    Private Sub initForm()
        ' Any failing step is skipped and the rest still runs, so one missing resource or control
        ' does not stop the remaining setup.
        On Error Resume Next

        ' The search text and checkbox values are captured now and passed as one object array, so
        ' the worker runs alongside the styling below.
        BackgroundWorker1.RunWorkerAsync(New Object() {txtCercaGenerale.Text, chkPreferiti.Checked})

        Me.BackColor = Color.FromArgb((CType((240), Byte)), (CType((240), Byte)), (CType((240), Byte)))

        CtrGestioneGeneratori1.Dock = DockStyle.Fill

        Strumenti.RibbonControl.initExpandable(ExpandablePanelArchivio, False, False, True)

        Me.pStileBoldConBordo = New DevComponents.DotNetBar.ElementStyle
        Me.pStileBoldConBordo.Font = Strumenti.Programma.fontNuovo

        Me.pStileBoldSenzaBordo = New DevComponents.DotNetBar.ElementStyle
        Me.pStileBoldSenzaBordo.Font = Strumenti.Programma.fontNuovo

        Me.pStileSenzabold = New DevComponents.DotNetBar.ElementStyle
        Me.pStileSenzabold.Font = Strumenti.Programma.fontNuovo
        Me.pStileSenzabold.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.EllipsisPath

        AdvTree_SistemaColori(Me.AdvTree1, True, False, 3)
        AdvTree_SistemaColori(Me.AdvTree2, True, False, 3)
        Me.AdvTree2.AllowDrop = False

        ' The styles are added to AdvTree2 in a fixed order: right-aligned, then right-aligned
        ' blue, then right-aligned red. Code that picks a style by its position relies on this
        ' order.
        Dim background As New DevComponents.DotNetBar.ElementStyle
        background.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.AdvTree2.Styles.Add(background)

        background = New DevComponents.DotNetBar.ElementStyle
        background.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        background.TextColor = Color.Blue
        Me.AdvTree2.Styles.Add(background)

        background = New DevComponents.DotNetBar.ElementStyle
        background.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        background.TextColor = Color.Red
        Me.AdvTree2.Styles.Add(background)

        background = New DevComponents.DotNetBar.ElementStyle
        background.TextColor = Color.Red
        Me.AdvTree1.Styles.Add(background)

        ' This last AdvTree2 style is also used as the column header style and the header
        ' background.
        background = New DevComponents.DotNetBar.ElementStyle
        background.BackColor = System.Drawing.Color.White
        background.BackColor2 = System.Drawing.Color.White
        background.TextColor = System.Drawing.Color.Gray
        background.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        background.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        background.BorderBottomColor = System.Drawing.Color.FromArgb((CType((224), Byte)), (CType((224), Byte)), (CType((224), Byte)))
        background.BorderBottomWidth = 1

        ' The header uses a fixed Segoe UI 8 bold font, while the other controls use
        ' Strumenti.Programma.fontNuovo.
        background.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        background.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.AdvTree2.Styles.Add(background)
        Me.AdvTree2.ColumnStyleNormal = background
        Me.AdvTree2.ColumnsBackgroundStyle = background

        Me.cmbTipoGeneratore.BeginUpdate()
        Me.cmbTipoGeneratore.Items.Add("Tutti i generatori")
        Me.cmbTipoGeneratore.Items.Add("Generatori a combustione fossile")
        Me.cmbTipoGeneratore.Items.Add("Generatori a biomassa")
        Me.cmbTipoGeneratore.Items.Add("Pompe di calore riscaldamento")
        Me.cmbTipoGeneratore.Items.Add("Pompe di calore raffrescamento")
        ' Tag holds "A" only while SelectedIndex is set. The selection event raised by that
        ' assignment therefore sees a marker that user selections, made with Tag "", do not.
        Me.cmbTipoGeneratore.Tag = "A"
        Me.cmbTipoGeneratore.SelectedIndex = 0
        Me.cmbTipoGeneratore.Tag = ""
        Me.cmbTipoGeneratore.EndUpdate()

        Me.NuovoToolStripMenuItem.Image = Archivi.My.Resources.Resources.nuovo_
        Me.NuovoGeneratoreToolStripMenuItem.Image = Archivi.My.Resources.Resources.nuovo_
        Me.EliminaToolStripMenuItem.Image = Archivi.My.Resources.Resources.elimina_16
        Me.DuplicaToolStripMenuItem.Image = Archivi.My.Resources.Resources.duplica_16
        Me.PrimaToolStripMenuItem.Image = Archivi.My.Resources.Resources.prima_16
        Me.DopoToolStripMenuItem.Image = Archivi.My.Resources.Resources.dopo_16

        Me.btnPreferiti.Image = Archivi.My.Resources.Resources.preferiti_16
        Me.btnArchivio.Image = Archivi.My.Resources.Resources.cerca_16
        Me.btnFiltro.Image = Archivi.My.Resources.Resources.filtra

        Me.txtCercaGenerale.Font = Strumenti.Programma.fontNuovo
        Me.cmbTipoGeneratore.Font = Strumenti.Programma.fontNuovo

    End Sub

    ''' <summary>
    ''' Wraps the event so code inside the class can raise istanziaIG through a plain method call.
    ''' </summary>
    Private Sub istanziaIG_()

        RaiseEvent istanziaIG()

    End Sub


    ''' <summary>
    ''' Maps each used fuel's name to the bill for its category. If two fuels share a name, the
    ''' second Add throws and Resume Next skips it, so the first fuel's entry is kept.
    ''' </summary>
    Private Function getDizionarioCombustibili() As Dictionary(Of String, Archivi.DIAGNOSI.clBollette)
        On Error Resume Next

        Dim dizCombustibili As New Dictionary(Of String, Archivi.DIAGNOSI.clBollette)

        Dim combustibilicorrenti = New Archivi.clCollezioneCombustibili

        combustibilicorrenti.CaricaCombustibiliUsati(Me.pEdificio, True, False, False)

        For i = 0 To combustibilicorrenti.Count - 1
            dizCombustibili.Add(combustibilicorrenti(i).NomeCombustibile, Me.pEdificio.GetBolletta(combustibilicorrenti(i).Categoria, ""))
        Next

        Return dizCombustibili

    End Function
    ''' <summary>
    ''' Keyed by category instead of name. Two used fuels in the same category give one entry: the
    ''' second Add fails and is skipped. No bill is lost, because GetBolletta gets the same
    ''' arguments for both fuels.
    ''' </summary>
    Private Function getDizionarioCombustibiliPerCategoria() As Dictionary(Of clCombustibile.E_CATEGORIA, Archivi.DIAGNOSI.clBollette)
        On Error Resume Next

        Dim dizCombustibili As New Dictionary(Of clCombustibile.E_CATEGORIA, Archivi.DIAGNOSI.clBollette)

        Dim combustibilicorrenti = New Archivi.clCollezioneCombustibili

        combustibilicorrenti.CaricaCombustibiliUsati(Me.pEdificio, True, False, False)

        For i = 0 To combustibilicorrenti.Count - 1
            dizCombustibili.Add(combustibilicorrenti(i).Categoria, Me.pEdificio.GetBolletta(combustibilicorrenti(i).Categoria, ""))
        Next

        Return dizCombustibili

    End Function
    ''' <summary>
    ''' Stores the references the rest of the control reads, including pEdificio, which the
    ''' dictionary helpers use.
    ''' </summary>
    Public Sub init(ByVal progetto As Archivi.clProgetto, ByVal cartellatemp As String,
                    ByVal formowner As frmTermolog, ByVal Ledificio As Archivi.Edificio.Edificio)
        On Error Resume Next

        owner = formowner

        Me.ProgettoCorrente = progetto
        Me.folderTemp = cartellatemp

        Me.pEdificio = Ledificio

        Me.isInit = True
        ' The archive splitter is set before and after the main splitter. Moving the main splitter
        ' resizes SplitContainer1, which can shift its own splitter distance.
        If Me.ExpandablePanelArchivio.Expanded Then
            Me.SplitContainer1.SplitterDistance = pSplitter1Position
            Me.SplitContainerMain.SplitterDistance = Me.SplitContainer1.Width
            Me.SplitContainer1.SplitterDistance = pSplitter1Position
        End If

        Me.isInit = False

        ' Runs whether or not the panel is expanded, matching the panel's height to the height of
        ' the left pane after the splitters are placed.
        Me.ExpandablePanelArchivio.Height = Me.SplitContainer1.Panel1.Height

    End Sub


#End Region


End Class
