' Sets up a user control that shows zones in a tree with help tooltips and hosts a nested plant
' control inside a panel. The constructor runs first: it fills the branch-priority combo,
' registers tree styles, fonts, toolbar images and tooltip texts, and creates the nested control
' only outside the designer. The init method is then called with the owning form, which it stores
' before making the second split panel visible.
Imports Termolog.Archivi.helper
Imports Termolog.Archivi.Edificio
Imports devDept.Eyeshot
Imports Termolog.Archivi
Imports DevComponents.DotNetBar
Imports RensaTra.Controlli
Imports DevComponents.AdvTree

Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl

#Region "Classi"

#End Region


#Region "Variabili Private"

    ''' <summary>
    ''' Starts empty, so no node counts as the last selected one until a selection is recorded.
    ''' </summary>
    Private pUltimoNodoSelezionato As String = ""

    Private pListaEmissioni1 As New List(Of String)
    Private pListaRegolazione1 As New List(Of String)
    Private pListaDistribuzionePrimaria1 As New List(Of String)
    Private pListaDistribuzioneSecondaria1 As New List(Of String)
    Private pListaDistribuzioneTerziaria1 As New List(Of String)
    Private pListaSI1 As New List(Of String)
    Private pListaZone1 As New List(Of String)

    Private DizioZone As New Dictionary(Of Integer, clZonaRiscaldata_11300)

#End Region


#Region "Variabili Pubbliche"

    Public GUID_UISelezionata As String = ""
    Public GUID_EISelezionato_2012 As String = ""
    ''' <summary>
    ''' A new control starts in the zone state.
    ''' </summary>
    Public pStato As E_COSA_STO_FACENDO = E_COSA_STO_FACENDO.E_ZONA

    Private pStileBold As New ElementStyle
    Private pStileBoldGray As New ElementStyle
    Private pStileNormale As New ElementStyle


#End Region

#Region "Controlli"

#End Region

#Region "Metodi Pubblici"


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Index 0 is Parallelo, so a new control starts with parallel branches selected; the order
        ' of these two Add calls decides which index stands for which mode.
        cmbPrioritaRamificazioni.Items.Add("Parallelo")
        cmbPrioritaRamificazioni.Items.Add("A priorit" & "à")
        cmbPrioritaRamificazioni.SelectedIndex = 0
        AdvTree1.DoubleClickTogglesNode = False
        ' Two left-aligned styles are added to the tree's style collection, the second one with
        ' gray text.
        Dim s As New ElementStyle()
        s.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        AdvTree1.Styles.Add(s)
        Dim s1 As New ElementStyle()
        s1.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        s1.TextColor = Color.Gray
        AdvTree1.Styles.Add(s1)
        pStileBold.Font = New Font("segoe ui", 10, FontStyle.Regular)
        pStileNormale.Font = New Font("segoe ui", 10, FontStyle.Regular)
        pStileBoldGray.Font = New Font("segoe ui", 10, FontStyle.Regular)
        pStileBoldGray.TextColor = Color.Gray
        AdvTree_SistemaColori(AdvTree1, True, False, 3)
        ' Indexing column 1 needs the tree to already have at least two columns.
        AdvTree1.Columns(1).Visible = True
        btnComprimiTutto.Image = Archivi.My.Resources.Resources.comprimi_16
        btnEspandiSoloSelezione.Image = Archivi.My.Resources.Resources.espandi_selezione_16
        btnEspandiTutto.Image = Archivi.My.Resources.Resources.espandi_16

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta()

        ' Each tip loads its text by key from the tooltip file and its images from the help image
        ' folder; both terminal tips use the same key.
        pctHelpSI.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000077_ClimaInv_Attivasistema", Strumenti.Programma.Folder_ImmaginiHelp())
        tipTerminale1.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000063_ClimaInv_Terminaleuno", Strumenti.Programma.Folder_ImmaginiHelp())
        tipTerminale2.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000063_ClimaInv_Terminaleuno", Strumenti.Programma.Folder_ImmaginiHelp())
        tipPrioritaRamificazioni.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000156_ClimaEst_TerminaliFunzionamento", Strumenti.Programma.Folder_ImmaginiHelp())


        ' DesignMode is false at runtime, so the nested control is built and docked to fill
        ' PanelSI only when the program runs, not in the designer.
        If Not Me.DesignMode Then


            '-Questo solo se il programma lo richiede
            CtrIMPIANTO_SI1 = New ctrIMPIANTO_SI
            PanelSI.Controls.Add(CtrIMPIANTO_SI1)
            CtrIMPIANTO_SI1.Dock = DockStyle.Fill

        End If

    End Sub

    Public Sub init(ByVal formowner As frmTermolog)
        ' With On Error Resume Next, a failure in either assignment below is skipped silently and
        ' the next line still runs.
        On Error Resume Next
        Me.owner = formowner
        ' Shows the second panel even if it had been collapsed.
        Me.SplitContainerPrincipale.Panel2Collapsed = False
    End Sub


#End Region
End Class
