' Sets up and refreshes the structure-insertion dialog. The constructor builds the designer
' controls and then calls initForm. initForm sets tab icons, tooltips and tab styling, and shows
' or hides fields according to global program flags. It also fills the user-room combo from the
' project zones. The other routines re-apply visibility and enabled states afterwards: the layout
' refresh, the solar-gain grid toggle that records its state in RigaAggiunta, the Panele enabling,
' and a scan of the solar-gain grid for filled rows.
Option Explicit On

Imports System


Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Linq
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports Syncfusion.Windows.Forms

Imports System.Data.Odbc
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Diagram
Imports Syncfusion.Windows.Forms.Diagram.Controls
Imports Syncfusion.Windows.Forms.Diagram.Routing

Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clsComuni
Imports TERMOLOG.IG
Imports LibraryEvidenzia
Imports System.Drawing.Imaging
Imports Bralerex.XCAD2D.D2D.Designer

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Declared WithEvents so procedures in this class can attach to its events with a Handles
    ''' clause.
    ''' </summary>
    Private WithEvents ctrPontiAssociati1 As ctrPontiAssociati


    ''' <summary>
    ''' Altezza lorda
    ''' </summary>


    Public p_Config As New XCAD2D.D2D.Entities.DesignerConfiguration

    Private pEsci As Boolean = True
    Private pANNULLA As Boolean
    ''' <summary>
    ''' Created together with the form, so it holds an empty list, not Nothing, right after
    ''' construction.
    ''' </summary>
    Public listStruttureOpache As New List(Of Struttura)
    Private pScala As Single = 1
    Private pGUIDBF As String = ""
    Private pagingSelezionaStruttura As Integer

    ''' <summary>
    ''' InitializeComponent must run first because initForm reads and changes controls that only
    ''' exist after the designer code has created them.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub



#Region "Initializer"
    Private Sub initForm()
        ' With Resume Next, a statement that fails is skipped and setup continues, so one missing
        ' resource or control only leaves that setting unapplied.
        On Error Resume Next
        'imposto l'icona
        Me.TopMost = True
        Me.TabPageApportiSolari.Image = My.Resources.ombreggiamenti1
        Me.TabPageCopertura.Image = My.Resources.coordinate
        Me.TabPageGrafica.Image = My.Resources.proprieta_grafiche
        Me.TabPagePontiAssociati.Image = My.Resources.ponte
        Me.TabPageStruttura.Image = My.Resources.geometria

        ' ImageSize is taken from each bitmap, so every tab shows its icon at the icon's own size.
        Me.TabPageApportiSolari.ImageSize = My.Resources.ombreggiamenti1.Size
        Me.TabPageCopertura.ImageSize = My.Resources.coordinate.Size
        Me.TabPageGrafica.ImageSize = My.Resources.proprieta_grafiche.Size
        Me.TabPagePontiAssociati.ImageSize = My.Resources.ponte.Size
        Me.TabPageStruttura.ImageSize = My.Resources.geometria.Size

        TabPageStruttura.SuperTooltip = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TabPageStruttura.SuperTooltip.Header.Text = "STRUTTURA"
        TabPageStruttura.SuperTooltip.Header.Font = Programma.fontNuovoBold
        TabPageStruttura.SuperTooltip.Body.Text = "Inserisci le dimensioni della struttura"
        TabPageStruttura.SuperTooltip.Body.Font = Programma.fontNuovo
        TabPageStruttura.SuperTooltip.BackColor = Color.White

        TabPageGrafica.SuperTooltip = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TabPageGrafica.SuperTooltip.Header.Text = "GRAFICA"
        TabPageGrafica.SuperTooltip.Header.Font = Programma.fontNuovoBold
        TabPageGrafica.SuperTooltip.Body.Text = "Definisci le proprietà grafiche della struttura"
        TabPageGrafica.SuperTooltip.Body.Font = Programma.fontNuovo
        TabPageGrafica.SuperTooltip.BackColor = Color.White

        TabPageCopertura.SuperTooltip = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TabPageCopertura.SuperTooltip.Header.Text = "COORDINATE"
        TabPageCopertura.SuperTooltip.Header.Font = Programma.fontNuovoBold
        TabPageCopertura.SuperTooltip.Body.Text = "Visualizza e modifica le coordinate della copertura"
        TabPageCopertura.SuperTooltip.Body.Font = Programma.fontNuovo
        TabPageCopertura.SuperTooltip.BackColor = Color.White

        TabPageApportiSolari.SuperTooltip = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TabPageApportiSolari.SuperTooltip.Header.Text = "OMBREGGIAMENTI"
        TabPageApportiSolari.SuperTooltip.Header.Font = Programma.fontNuovoBold
        TabPageApportiSolari.SuperTooltip.Body.Text = "Visualizza e modifica gli ombreggiamenti che agiscono sulla struttura"
        TabPageApportiSolari.SuperTooltip.Body.Font = Programma.fontNuovo
        TabPageApportiSolari.SuperTooltip.BackColor = Color.White

        TabPagePontiAssociati.SuperTooltip = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TabPagePontiAssociati.SuperTooltip.Header.Text = "ASSOCIA STRUTTURE"
        TabPagePontiAssociati.SuperTooltip.Header.Font = Programma.fontNuovoBold
        TabPagePontiAssociati.SuperTooltip.Body.Text = "Associa questo ponte termico alle strutture opache"
        TabPagePontiAssociati.SuperTooltip.Body.Font = Programma.fontNuovo
        TabPagePontiAssociati.SuperTooltip.BackColor = Color.White

        TabControlImpianti.BorderColor = TabControlImpianti.SeparatorColor
        TabControlImpianti.ShowSeparator = True
        TabControlImpianti.FixedSingleBorderColor = Color.Silver
        TabControlImpianti.ShowSuperToolTips = True
        TabControlImpianti.Multiline = False
        TabControlImpianti.TabGap = 0
        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta
        PanelPrincipale.AutoScroll = False

        ' The Tag holds "A" only while the saved option is assigned, then goes back to empty. Any
        ' CheckedChanged handling that runs during this assignment sees "A", while later clicks by
        ' the user see an empty Tag.
        chkComplicato.Tag = "A" 'per il filtro
        chkComplicato.Checked = Programma.opzioniGenerali.IG.DettagliInserimentoIG
        chkComplicato.Tag = ""

        ' IIf picks the word from the state just restored: checked gives "Mostra meno dettagli",
        ' unchecked gives "Mostra più dettagli".
        Me.LinkLabel1.Text = String.Format("Mostra {0} dettagli", IIf(chkComplicato.Checked, "meno", "più"))

        ' A number assigned to Text is converted to a string using the current culture, so an
        ' Italian locale shows "0,15". The field and its label are then hidden.
        txtSpessoreFinestra.Text = 0.15
        lblSpessoreFinestra.Visible = False
        txtSpessoreFinestra.Visible = False

        'SOLO LA CERTIFICAZIONE VUOLE "Valore Fattore di Esposizione"
        txtFattoreEsposizione.Visible = (Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE) And Archivi.ClGlobal.prog.HO_CalcoloProgetto_Invernale
        ' Both controls are visible only when the program is not certification-only and winter
        ' design calculation is on. `And` evaluates both flags every time.
        chkFattoreE.Visible = (Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE) And Archivi.ClGlobal.prog.HO_CalcoloProgetto_Invernale

        CaricaCombo()

        AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()
        
        MostraArchivioAggetti("", 0)
        InizializzaGrigliaApporti()

        PanelBetaGamma.Visible = True

        ' The net-height fields appear only for Lombardia with FiloFisso equal to 2. In every
        ' other case the lorda/netta labels and the three net text boxes are hidden.
        Dim lLomb As Boolean = Archivi.ClGlobal.prog.IsLombardia And Archivi.ClGlobal.prog.FiloFisso = 2
        lblLorda.Visible = lLomb
        lblLorda2.Visible = lLomb
        lblNetta.Visible = lLomb
        lblNetta2.Visible = lLomb
        txtValUtenteNetto.Visible = lLomb
        txtH1Netto.Visible = lLomb
        txtH2Netto.Visible = lLomb

        ' Outside Lombardia, the angle link and combo move left by one net-box width to close the
        ' gap left by the hidden field. In Lombardia with FiloFisso other than 2, the fields are
        ' hidden but nothing moves.
        If Not Archivi.ClGlobal.prog.IsLombardia Then
            LinkLabelAngolo.Left = (LinkLabelAngolo.Left - txtH1Netto.Width)
            cmbAngolo.Left = (cmbAngolo.Left - txtH1Netto.Width)
        End If

        ' Each tip box reads its entry by key from the shared tooltip file and its images from the
        ' help-image folder. The partenza key is used by two boxes.
        tipGamma.SetMsgTip(Programma.File_Tooltip(), "000047_Involucro_Gamma", Programma.Folder_ImmaginiHelp())
        tipBeta.SetMsgTip(Programma.File_Tooltip(), "000046_Involucro_Beta", Programma.Folder_ImmaginiHelp())
        tipAltezzaAuto.SetMsgTip(Programma.File_Tooltip(), "000048_Involucro_AltezzaAutomatica", Programma.Folder_ImmaginiHelp())
        tipAltezzaHP.SetMsgTip(Programma.File_Tooltip(), "000049_Involucro_AltezzaPartenza", Programma.Folder_ImmaginiHelp())

        LogicalTipBox1.SetMsgTip(Programma.File_Tooltip(), "000050_Involucro_PosizioneVerticalePonte", Programma.Folder_ImmaginiHelp())
        LogicalTipBox2.SetMsgTip(Programma.File_Tooltip(), "000049_Involucro_AltezzaPartenza", Programma.Folder_ImmaginiHelp())

        ' AndAlso skips the dynamic-engine check whenever the program is certification-only.
        chkSonda.Visible = Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Strumenti.AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True)

        btnChiudiPannello.Image = Archivi.My.Resources.aggiungi_16

        ' The intervention tab stays only when the program is in tax-bonus-only mode; otherwise it
        ' is removed from the tab control.
        If Not Archivi.ClGlobal.prog.SoloBonusFiscali Then
            TabControlImpianti.TabPages.Remove(Me.TabPageIntervento)
        End If

        ButtonX1.Tooltip = "Mostra/nasconde le strutture lontane dal ponte termico"
        ToolTip1.SetToolTip(txtCercaPonte, "Cerca nel nome o nel codice")

        'carico l'elenco dei locali utente
        cmbLocaleUtente.BeginUpdate()
        ' Zones are read from index 1 to gb_numZone. Inside each zone, room indexes run from 1 to
        ' Count - 1, so position 0 is never listed. For example, a Locali_Nomi list of 4 entries
        ' adds rooms 1 to 3. Locali_GUID is read at the same index, so both lists must stay
        ' aligned.
        For i As Int16 = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            For d As Int16 = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi.Count - 1
                Dim ci As New comboboxCustomItem
                ci.Text = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Nome & " - " & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi(d)
                ci.Tag1 = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(d)
                cmbLocaleUtente.Items.Add(ci)
            Next d
        Next i
        cmbLocaleUtente.EndUpdate()
        ' If no zone contributes a room, the combo is left with no selection.
        If cmbLocaleUtente.Items.Count > 0 Then
            cmbLocaleUtente.SelectedIndex = 0
        End If

        CtrFalda1.mostraNascondiSpessore(False)
        
    End Sub
#End Region
    ''' <summary>
    ''' Layout is suspended so that the many visibility changes below cause a single re-layout at
    ''' ResumeLayout.
    ''' </summary>
    Private Sub mostranascondi()
        PanelPrincipale.SuspendLayout()
        ' The separator line follows the detail checkbox, so it appears only in the detailed view.
        Line1.Visible = chkComplicato.Checked
        AbilitaFinestra()
        AbilitaAltro()

        AbilitaSoleSoloVisual(False) ' True significa che sto creando l'elemento

        PreparaSchermoApportiSolari()

        AbilitaColoreInterno()
        PanelPrincipale.ResumeLayout()

    End Sub

    ''' <summary>Whether the solar-gain rows are included (RadioIncludi).</summary>
    Private RigaAggiunta As Boolean

    ''' <summary>
    ''' Shows the solar-gain grid only when RadioIncludi is checked, and stores the same choice in
    ''' RigaAggiunta.
    ''' </summary>
    Private Sub ApportiSolari()
        On Error Resume Next
        If RadioIncludi.Checked = False Then
            GridApporti.Visible = False
            GridApporti.Hide()
            RigaAggiunta = False
        Else
            GridApporti.Visible = True
            GridApporti.Show()
            RigaAggiunta = True
        End If
    End Sub


    Private Sub AbilitaDisabilita_e()
        On Error Resume Next
        ' The rotation box and its label appear only for probe-type structures.
        txtRot.Visible = Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SONDA
        Label8.Visible = Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SONDA

        ' Panele is disabled for an unheated zone or sunspace direction, and for a probe. Any
        ' other combination enables it.
        If GetVerso() = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then 'AMB_NON_RISC
            Panele.Enabled = False
        Else
            If Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SONDA Then
                Panele.Enabled = False
            Else
                Panele.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Walks the grid rows 1 to RowCount and looks at column 1. It sets the flag and stops at the
    ''' first row with non-empty text there. The flag stays False when every row is blank or the
    ''' grid has no rows.
    ''' </summary>
    Private Function Apporti_ImmagineSfondo()
        On Error Resume Next
        Dim Lb_VediApportiPresenti As Boolean

        For i As Integer = 1 To GridApporti.RowCount
            If GridApporti(i, 1).Text <> "" Then
                Lb_VediApportiPresenti = True
                Exit For
            End If
        Next

        If Lb_VediApportiPresenti = False Then
        Else
        End If

    End Function

End Class
