' Provides the options panel of the legal-checks report: the user describes the building and the
' kind of intervention, and two read-only grids show which statutory checks, and which regional or
' municipal checks, apply. Every change in the controls is written back into the global project by
' RegistraRelazione before the required-check functions are evaluated, so the grids always reflect
' the project as it now stands. A data-change listener is suspended during construction and while
' New_Load fills the controls, so programmatic updates neither mark the panel as modified nor
' trigger a refresh. A snapshot of the edited project fields is taken once at construction as a
' list of strings, and Annulla writes it back. CambiatoIntervento is raised after every
' user-driven refresh so the host can react.
Namespace VerificheDiLegge
''' <summary>
''' User control that holds no project data of its own: it reads from and writes to
''' Archivi.ClGlobal.prog, and it needs that project to exist when it is constructed outside the
''' designer.
''' </summary>
Public Class ctrOpzioniVerifiche_Relazione


#Region "Membri"
    ''' <summary>
    ''' Created in InitRelazione; SistemaCheckRelazione later rewrites the body and header text of
    ''' the ChkristrRilevante entry, so that entry must already be registered before the
    ''' intervention combo first changes.
    ''' </summary>
    Private Tooltip As DevComponents.DotNetBar.SuperTooltip
    ''' <summary>
    ''' Tracks edits to the child controls; while it is suspended, the event handlers below skip the
    ''' refresh and the event, and Modificato reports its state.
    ''' </summary>
    Private datalistener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' Passed to the fiscal-bonus check only when the project is a SuperBonus certification; it may
    ''' be Nothing otherwise.
    ''' </summary>
    Private _ScenarioCollettivo As Archivi.Certificazione.Scenario

    ''' <summary>
    ''' Snapshot of twelve project fields, stored as strings at fixed positions, taken once at
    ''' construction and used by Annulla.
    ''' </summary>
    Private BackupProgetto As New List(Of String)

    ''' <summary>
    ''' Row counter shared by the AggiungiRigaCheckVerifiche overloads: after each added row it
    ''' holds that row's index, and it must be reset to 0 before a grid is filled.
    ''' </summary>
    Private nRiga As Integer = 0

    ''' <summary>
    ''' Latest required/not-required result per statutory check, updated in place on each refresh so
    ''' that every check has exactly one entry.
    ''' </summary>
    Private DizioVerificheRichieste As New Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, Boolean)

    Private _Skip As Boolean = False
    ''' <summary>
    ''' When True, the renewable-source fallback checks (D.Lgs 28 and D.Lgs 199) are reported as not
    ''' required, with a note explaining why.
    ''' </summary>
    Private _UsoTeleriscaldamentoHW As Boolean

#End Region


#Region "Enumeratori"
    ''' <summary>
    ''' Column numbers of both grids: 1 holds the check mark, 2 the check name, 3 the note; the code
    ''' below uses the same numbers as literals.
    ''' </summary>
    Private Enum E_COLONNA_CHECK_VERIFICHE
        Check = 1
        Verifica = 2
        Note = 3
    End Enum

#End Region


#Region "Costruttore"
    Public Sub New()
        Me.InitializeComponent()

        ' The whole setup runs only at run time, because it reads the global project, which does
        ' not exist in the designer.
        If Not Me.DesignMode Then
            Call InitRelazione()

        End If

    End Sub
#End Region


#Region "ProprietaPubbliche"
    ''' <summary>
    ''' Hidden from the property grid and never serialized by the designer, because it is run-time
    ''' state only.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Before InitRelazione has run (for example in the designer) there is no listener, so
            ' the panel reports itself as unmodified.
            If datalistener Is Nothing Then Return False
            Return datalistener.IsDataChanged
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ScenarioCollettivo As Archivi.Certificazione.Scenario
        Get
            Return Me._ScenarioCollettivo
        End Get
        Set(ByVal value As Archivi.Certificazione.Scenario)
            _ScenarioCollettivo = value
        End Set
    End Property

    Public Property Skip As Boolean
        Get
            Return _Skip
        End Get
        Set(ByVal value As Boolean)
            _Skip = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property UsoTeleriscaldamentoHW() As Boolean
        Get
            Return Me._UsoTeleriscaldamentoHW
        End Get
        Set(ByVal value As Boolean)
            _UsoTeleriscaldamentoHW = value
        End Set
    End Property
#End Region


#Region "Metodi Privati"
    '--------------------------------------------------------------------------------------------
    Private Sub InitRelazione()
        ' Any failing step is skipped and setup continues, so a missing resource or a null project
        ' field leaves only that part uninitialised.
        On Error Resume Next

        ' Widens the drop-down list beyond the combo so the long intervention names fit: a combo
        ' 200 px wide gets a list 300 px wide.
        Me.cmbIntervento.ComboBox.DropDownWidth = Me.cmbIntervento.Width * 1.5

        '-------------------
        'datachange

        datalistener = New RensaTra.Controlli.DataChangeListener
        ' Registering the whole control lets the listener watch every child input at once.
        datalistener.RegistraControllo(Me)

        ' Stays suspended until New_Load has filled the controls, so the initial loading is
        ' neither counted as a change nor triggers refreshes.
        datalistener.SospendiListener()

        ' Captures the project values as they are before any edit in this panel; it is not called
        ' again, so Annulla always returns to this state.
        BackupProgettoPrepara()


        'Tooltip
        Tooltip = New DevComponents.DotNetBar.SuperTooltip()
        ' The tooltip must be initialised before any entry is created on it.
        TERMOLOG.Strumenti.Tooltip.Tooltip_InitSuperTooltip(Tooltip)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, chkEdificioEnergiaQuasiZero, chkEdificioEnergiaQuasiZero.Text, "Se selezionato attiva tutte le verifiche previste per edifici a energia quasi zero", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, chkEdificioPubblico, chkEdificioPubblico.Text, "Se selezionato incrementa i limiti di verifica sulle fonti rinnovabili", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, ChkEdificioInCentroStorico, ChkEdificioInCentroStorico.Text, "Se selezionato riduce i limiti di verifica sulla potenza da installare per il rispetto dei requisiti sulle fonti rinnovabili (Dlgs 28/2011)", Nothing)

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, ChkristrRilevante, ChkristrRilevante.Text, "Se selezionato attiva le verifiche sulle fonti energetiche rinnovabili", Nothing)

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, ChkCoinvolgeImpianto, ChkCoinvolgeImpianto.Text, "Da selezionare solo se l’intervento coinvolge contemporaneamente generazione, emissione e distribuzione", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, ChkSoloGeneratore, ChkSoloGeneratore.Text, "Da selezionare solo se l’intervento coinvolge il sistema di generazione ma non emissione e distribuzione", Nothing)

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, chkmanutenzionePiemonte, chkmanutenzionePiemonte.Text, "Se selezionato consente di incrementare del 30% i limiti di trasmittanza previsti dall’Allegato 3 della DGR 46-11968/2016", Nothing)

        ' In certification-only mode the building options are hidden and the intervention panel is
        ' disabled; RegistraRelazione skips the same fields, so they are left untouched.
        PanelCheckEdificio.Visible = Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE

        ' Each help picture gets its message by key from the shared tooltip file and the help
        ' image folder.
        PictureBoxDIA.SetMsgTip(Strumenti.Programma.File_Tooltip, "000005_DTDataDIA", Strumenti.Programma.Folder_ImmaginiHelp)
        PictureBoxNZEB.SetMsgTip(Strumenti.Programma.File_Tooltip, "000004_chkEdificioEnergiaQuasiZero", Strumenti.Programma.Folder_ImmaginiHelp)
        PictureBoxPubblico.SetMsgTip(Strumenti.Programma.File_Tooltip, "000139_ChkEdifPropPubbl", Strumenti.Programma.Folder_ImmaginiHelp)
        PictureBoxCentroStorico.SetMsgTip(Strumenti.Programma.File_Tooltip, "000164_BONUS_centroStorico", Strumenti.Programma.Folder_ImmaginiHelp)

        PanelTipoIntervento.Enabled = Not Archivi.ClGlobal.prog.SoloCERTIFICAZIONE
        PictureBoxristrRilevante.SetMsgTip(Strumenti.Programma.File_Tooltip, "000002_ChkristrRilevante", Strumenti.Programma.Folder_ImmaginiHelp)
        PictureBoxCoinvolgeImpianto.SetMsgTip(Strumenti.Programma.File_Tooltip, "000003_ChkCoinvolgeImpianto", Strumenti.Programma.Folder_ImmaginiHelp)

        'Controlli come da confronto LOAD DATI
        Call Carica_TuttigliInterventiRispettoAlDecreto()

        ' The Piedmont transmittance options appear only for projects located in that region.
        PanelPiemonte.Visible = Archivi.ClGlobal.prog.istanzaComune.IDRegione = Termolog.Archivi.Elementi.Comune.E_ID_REGIONE.Piemonte
        cmbTrasmittanzaPiemonte.ComboBox.Items.Add("DGR 46-11968 1° livello")
        cmbTrasmittanzaPiemonte.ComboBox.Items.Add("DGR 46-11968 2° livello")

        ' Index 0 stands for the first level; RegistraRelazione saves PrimoLivello_Piemonte as
        ' "index = 0", and MostraRelazione maps it back the same way.
        Me.cmbTrasmittanzaPiemonte.ComboBox.SelectedIndex = 0

        ' The intervention picture acts as a link that opens the online guide, hence the hand
        ' cursor; AutoSize lets each resource image keep its own size.
        Me.picIntervento.Cursor = Cursors.Hand
        Me.picIntervento.SizeMode = PictureBoxSizeMode.AutoSize

        ' Both grids are built last, after the combos and panels exist; the first refresh of their
        ' content happens in MostraRelazione.
        InitGridCheckVerifiche()

    End Sub

    Private Sub InitGridCheckVerifiche()
        ' Builds both check grids with their rows in a fixed order;
        ' SettaCheckVerifiche_RispettoIntervento fills their marks and notes later.
        On Error Resume Next


        ' The overload taking a grid resets it to three static columns and no rows.
        InitGridCheckVerifiche(Me.Grid_CheckVerifiche)
        ' Row numbering restarts at 0 so that the first AggiungiRigaCheckVerifiche call creates
        ' row 1.
        nRiga = 0
        ' Row additions are batched between BeginUpdate and EndUpdate so the grid is not repainted
        ' once per row.
        Grid_CheckVerifiche.BeginUpdate()

        ' The statutory checks in display order; each row's name cell carries the check's enum
        ' value as its Tag, and the refresh loop reads the check back from it.
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28)
        ' D.Lgs 199 gets its own row but shows the D.Lgs 28 label; the refresh hides one of the
        ' two rows according to the project's date.
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerifiche, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199)

        ' a capo
        Dim GridFontInfo As New Syncfusion.Windows.Forms.Grid.GridFontInfo(TERMOLOG.Strumenti.Programma.fontNuovo12)
        ' The larger font is set on the mark and name columns; the note column keeps the italic
        ' set when the row was added.
        For i As Integer = 1 To Me.Grid_CheckVerifiche.RowCount
            Me.Grid_CheckVerifiche(i, 1).Font = GridFontInfo
            Me.Grid_CheckVerifiche(i, 2).Font = GridFontInfo

        Next

        ' Widths are computed after the text and fonts are in place, because column 2 is fitted to
        ' its content.
        InitWidthGridCheckVerifiche(Me.Grid_CheckVerifiche)

        ' Row heights are adjusted after the widths are set, so wrapped names get enough height.
        Call TERMOLOG.Strumenti.Griglia.AutoSizeHeight(Me.Grid_CheckVerifiche)

        ' With column headers hidden, the first row has no upper line; this top border frames the
        ' grid.
        Me.Grid_CheckVerifiche.Item(1, 1).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigio220
        Me.Grid_CheckVerifiche.Item(1, 2).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigio220

        Grid_CheckVerifiche.EndUpdate()

        'GridVerificheAggiuntive
        InitGridCheckVerifiche(Me.Grid_CheckVerificheAggiuntive)
        nRiga = 0
        Grid_CheckVerificheAggiuntive.BeginUpdate()
        ' Rows 1 to 8 are added in a fixed order that the Select Case in
        ' SettaCheckVerifiche_RispettoIntervento relies on (1-3 Milan, 4-5 Piedmont, 6 Trento, 7-8
        ' Emilia-Romagna); reordering them here means changing both places.
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "Regolamento Edilizio Comune di Milano – Indice di prestazione globale edificio")
        ' Right after the add, nRiga is the new row, so each row is hidden at once unless the
        ' project is located where that rule applies; the municipality name is compared in lower
        ' case.
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Archivi.ClGlobal.prog.Comune.ToLower <> "milano"
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "Regolamento Edilizio Comune di Milano – Verifica trasmittanza media pesata dell’elemento")
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Archivi.ClGlobal.prog.Comune.ToLower <> "milano"
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "Regolamento Edilizio Comune di Milano – Sfasamento termico e fattore di attenuazione")
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Archivi.ClGlobal.prog.Comune.ToLower <> "milano"
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "DGR 46-11968 / 2016 - Trasmittanza media per tipologia di struttura")
        ' The Piedmont rows depend on the region of the project's municipality, not on its name.
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Not (Archivi.ClGlobal.prog.istanzaComune.IDRegione = Termolog.Archivi.Elementi.Comune.E_ID_REGIONE.Piemonte)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "DGR 46-11968 / 2016 - Verifiche sostituzione manto copertura")
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Not (Archivi.ClGlobal.prog.istanzaComune.IDRegione = Termolog.Archivi.Elementi.Comune.E_ID_REGIONE.Piemonte)
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "DGP 162/2016 e 163/2017 - Verifica EPclasse")
        ' The Trento and Emilia-Romagna rows rely on the project's own flags for those areas.
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Not Archivi.ClGlobal.prog.IsTrento
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "DGR 1261/2022 - Verifica efficienza dei sottosistemi di utilizzazione ηu")
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Not Archivi.ClGlobal.prog.IsEmiliaRomagna
        AggiungiRigaCheckVerifiche(Me.Grid_CheckVerificheAggiuntive, "DGR 1261/2022 - Verifica efficienze media ηgn dei sottosistemi di generazione")
        Grid_CheckVerificheAggiuntive.HideRows(nRiga) = Not Archivi.ClGlobal.prog.IsEmiliaRomagna
        ' a capo
        For i As Integer = 1 To Me.Grid_CheckVerificheAggiuntive.RowCount
            Me.Grid_CheckVerificheAggiuntive(i, 1).Font = GridFontInfo
            Me.Grid_CheckVerificheAggiuntive(i, 2).Font = GridFontInfo
        Next
        InitWidthGridCheckVerifiche(Me.Grid_CheckVerificheAggiuntive)
        Call TERMOLOG.Strumenti.Griglia.AutoSizeHeight(Me.Grid_CheckVerificheAggiuntive)
        Grid_CheckVerificheAggiuntive.EndUpdate()
        ' When none of the four location conditions holds, every row of the additional grid is
        ' hidden, so the grid and its label are hidden too.
        If Archivi.ClGlobal.prog.Comune.ToLower <> "milano" Then
            If Archivi.ClGlobal.prog.istanzaComune.IDRegione <> Termolog.Archivi.Elementi.Comune.E_ID_REGIONE.Piemonte Then
                If Archivi.ClGlobal.prog.IsTrento = False Then
                    If Archivi.ClGlobal.prog.IsEmiliaRomagna = False Then
                        Me.lblVerificheAggiuntive.Visible = False
                        Me.Grid_CheckVerificheAggiuntive.Visible = False
                    End If
                End If
            End If
        End If

        ' The top border goes on the first visible row only, since earlier hidden rows would not
        ' show it; the loop stops after that row.
        For i As Integer = 1 To Me.Grid_CheckVerificheAggiuntive.RowCount
            If Not Me.Grid_CheckVerificheAggiuntive.GetRowHidden(i) Then
                For j As Integer = 1 To Me.Grid_CheckVerificheAggiuntive.ColCount
                    Me.Grid_CheckVerificheAggiuntive.Item(i, j).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigio220
                Next
                Exit For
            End If
        Next

        '--------------
        Me.Grid_CheckVerifiche.AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.None
        Me.Grid_CheckVerifiche.ListBoxSelectionMode = SelectionMode.None

        Me.Grid_CheckVerificheAggiuntive.AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.None
        Me.Grid_CheckVerificheAggiuntive.ListBoxSelectionMode = SelectionMode.None
        '--------------


    End Sub

    ''' <summary>
    ''' Resets a grid to the shared look and to three static (read-only) columns with no rows; both
    ''' check grids are built through it.
    ''' </summary>
    Private Sub InitGridCheckVerifiche(ByRef Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        ' The shared helpers set colours, clear previous content and align text left; the
        ' assignments below override part of that default setup.
        Call TERMOLOG.Strumenti.Griglia.initGriglia(Grid, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Call TERMOLOG.Strumenti.Griglia.PulisciGriglia(Grid)
        Call TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignLeft(Grid)

        Grid.Properties.DisplayHorzLines = True
        Grid.Properties.DisplayVertLines = False
        ' Headers are hidden and row and column 0 are hidden as well, so data starts at row 1,
        ' column 1.
        Grid.Properties.ColHeaders = False
        Grid.Properties.RowHeaders = False
        Grid.ListBoxSelectionMode = SelectionMode.One
        Grid.Properties.BackgroundColor = Color.White
        Grid.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)

        Grid.Font = TERMOLOG.Strumenti.Programma.fontNuovoTabelle
        Grid.DefaultRowHeight = 30
        ' No vertical scroll bar: AutoSizeHeight is expected to make all rows fit.
        Grid.VScroll = False

        Grid.HideCols(0) = True
        Grid.HideRows(0) = True

        ' Three columns matching E_COLONNA_CHECK_VERIFICHE; RowCount 0 removes any old rows so the
        ' rows can be added from scratch.
        Grid.ColCount = 3
        Grid.RowCount = 0

        ' Making the columns static keeps the cells from being edited.
        For j As Integer = 1 To Grid.ColCount
            Grid.Model.ColStyles(j).CellType = "Static"
        Next

    End Sub

    ''' <summary>
    ''' Column 1 is fixed, column 2 fits its longest name, and column 3 takes the rest of the width
    ''' less a 35 px margin.
    ''' </summary>
    Private Sub InitWidthGridCheckVerifiche(ByRef Grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Grid.ColWidths(1) = 35

        Grid.Model.ColWidths.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Col(2), CType(2, Syncfusion.Windows.Forms.Grid.GridResizeToFitOptions))
        ' For example, a grid 600 px wide with a name column fitted to 300 px gives 600 - 35 - 300
        ' - 35 = 230 px for the notes.
        Grid.ColWidths(3) = Grid.Width - Grid.ColWidths(1) - Grid.ColWidths(2) - 35

    End Sub

    ''' <summary>
    ''' Appends one row with an empty mark, the given name and an empty italic note; the mark and
    ''' the note are filled later by the refresh.
    ''' </summary>
    Private Sub AggiungiRigaCheckVerifiche(ByRef Grid As Syncfusion.Windows.Forms.Grid.GridControl, ByVal verifica As String)
        On Error Resume Next


        ' The helper advances the shared counter, and every line below writes to the row whose
        ' index it now holds.
        Call TERMOLOG.Strumenti.Griglia.AggiungiRiga(Grid, nRiga)

        'Check verifica
        Grid.Item(nRiga, 1).Text = String.Empty
        Grid.Item(nRiga, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        'Nome verifica
        Grid.Item(nRiga, 2).Text = verifica

        'note
        Grid.Item(nRiga, 3).Text = String.Empty
        Grid.Item(nRiga, 3).Font.Italic = True
        ' Each row's back colour is set to the grid's own, overriding any alternating row colour
        ' from the default setup.
        Grid.RowStyles(nRiga).BackColor = Grid.BackColor

    End Sub
    ''' <summary>
    ''' Adds a statutory-check row labelled from the enum and keeps the enum value in the name
    ''' cell's Tag, so the refresh can identify the row whatever its label.
    ''' </summary>
    Private Sub AggiungiRigaCheckVerifiche(ByRef Grid As Syncfusion.Windows.Forms.Grid.GridControl, ByVal verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        ' D.Lgs 199 uses the D.Lgs 28 label; the Tag below still tells the two rows apart.
        If verifica = clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199 Then
            AggiungiRigaCheckVerifiche(Grid, clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28, False))
        Else
            AggiungiRigaCheckVerifiche(Grid, clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(verifica, False))
        End If
        Grid.Item(nRiga, 2).Tag = CInt(verifica)

    End Sub

    ''' <summary>
    ''' Loads the saved project values into the controls, then runs one full refresh; New_Load calls
    ''' it with the listener suspended.
    ''' </summary>
    Private Sub MostraRelazione()
        On Error Resume Next

        '------------------------------------------
        'Tab 1) Tipologia

        Me.txtNDIA.Text = Termolog.Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(Archivi.ClGlobal.prog.DIA)
        ' An unset date has year 1, so the picker keeps its current value instead of taking that
        ' default.
        If Archivi.ClGlobal.prog.DataDIA.Year > 1 Then Me.DTDataDIA.Value = Archivi.ClGlobal.prog.DataDIA

        Me.ChkEdificioInCentroStorico.Checked = Archivi.ClGlobal.prog.EdificioInCentroStorico
        Me.chkEdificioPubblico.Checked = Archivi.ClGlobal.prog.EdificioPubblico
        Me.chkEdificioEnergiaQuasiZero.Checked = Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero

        'Intervento sul territorio
        Me.cmbIntervento.Text = Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(Archivi.ClGlobal.prog.TipoIntervento_Legge90)

        ' Which flags are loaded depends on the intervention type and mirrors the Select Case in
        ' RegistraRelazione; a flag whose checkbox does not apply to the type keeps its previous
        ' UI state.
        If Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello Or _
            Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello Then
            Me.ChkristrRilevante.Checked = Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante
            Me.ChkCoinvolgeImpianto.Checked = Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto
            Me.ChkSoloGeneratore.Checked = Archivi.ClGlobal.prog.boolSostituzione_Generatore

        Else
            If Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente Or _
                Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico Or _
                Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente Or Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico Then
                Me.ChkristrRilevante.Checked = Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante
            Else
                ' For envelope requalification the ChkristrRilevante box is relabelled as
                ' including generator replacement, so it shows the generator flag, not the
                ' renovation flag.
                If Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro Then
                    Me.ChkristrRilevante.Checked = Archivi.ClGlobal.prog.boolSostituzione_Generatore
                    Me.ChkCoinvolgeImpianto.Checked = Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto

                Else
                    If Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE Then
                        Me.ChkristrRilevante.Checked = Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante
                    End If
                End If
            End If
        End If

        ' IIf returns Object; True selects index 0 (first level), False index 1.
        Me.cmbTrasmittanzaPiemonte.ComboBox.SelectedIndex = IIf(Archivi.ClGlobal.prog.PrimoLivello_Piemonte, 0, 1)
        Me.chkmanutenzionePiemonte.Checked = Archivi.ClGlobal.prog.Manutenzione_Piemonte

        ' The label and the grids are refreshed last, when all controls hold the project values.
        Call CambialblNorma()
        Call SettaCheckVerifiche_RispettoIntervento()

    End Sub

    '--------------------------------------------------------------------------------------------
    Private Sub CambialblNorma()
        ' For a nearly-zero-energy building the checks do not depend on the intervention, so the
        ' label drops the decree name.
        If Me.chkEdificioEnergiaQuasiZero.Checked Then
            Me.lblNorma.Text = "Edificio NZEB - le verifiche previste sono indipendenti dall'intervento:"
        Else : Me.lblNorma.Text = String.Format("Le verifiche previste per il tuo intervento secondo la {0} sono:", Archivi.clDati.DECRETO_Da_Enum_a_String(Archivi.ClGlobal.prog.Decreto, True))
        End If

    End Sub


    '--------------------------------------------------------------------------------------------
    Private Sub RegistraRelazione()
        ' Copies the controls into the global project; it runs on every refresh, so the project
        ' follows the controls even before Registra is called.
        On Error Resume Next

        ' Tab 1) Tipologia intervento
        Archivi.ClGlobal.prog.DIA = Termolog.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.txtNDIA.Text, False)
        Archivi.ClGlobal.prog.DataDIA = Me.DTDataDIA.Value
        Archivi.ClGlobal.prog.annoDataDIA = Me.DTDataDIA.Value.Year

        ' In certification-only mode the building and intervention fields keep their stored
        ' values, because those panels are hidden or disabled.
        If Archivi.ClGlobal.prog.SoloCERTIFICAZIONE = False Then
            Archivi.ClGlobal.prog.EdificioInCentroStorico = Me.ChkEdificioInCentroStorico.Checked
            Archivi.ClGlobal.prog.EdificioPubblico = Me.chkEdificioPubblico.Checked
            Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero = Me.chkEdificioEnergiaQuasiZero.Checked

            'Intervento sul territorio
            Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(Me.cmbIntervento.Text())

            ' All three flags are cleared first, so each intervention type stores False for any
            ' flag whose checkbox it does not use.
            Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante = False
            Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto = False
            Archivi.ClGlobal.prog.boolSostituzione_Generatore = False

            ' Each type saves only the checkboxes SistemaCheckRelazione shows for it;
            ' MostraRelazione reads them back with the same mapping.
            Select Case Archivi.ClGlobal.prog.TipoIntervento_Legge90
                Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE
                    Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante = Me.ChkristrRilevante.Checked

                Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                    Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante = Me.ChkristrRilevante.Checked

                Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                    Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante = Me.ChkristrRilevante.Checked
                    Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto = Me.ChkCoinvolgeImpianto.Checked
                    Archivi.ClGlobal.prog.boolSostituzione_Generatore = Me.ChkSoloGeneratore.Checked
                ' Here the ChkristrRilevante box means generator replacement, so its state goes
                ' into boolSostituzione_Generatore.
                Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                    Archivi.ClGlobal.prog.boolSostituzione_Generatore = (Me.ChkristrRilevante.Checked)
                    Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto = Me.ChkCoinvolgeImpianto.Checked
            End Select

        End If

        ' The Piedmont options are saved whatever the region, even when their panel is hidden.
        Archivi.ClGlobal.prog.PrimoLivello_Piemonte = (Me.cmbTrasmittanzaPiemonte.ComboBox.SelectedIndex = 0)
        Archivi.ClGlobal.prog.Manutenzione_Piemonte = Me.chkmanutenzionePiemonte.Checked

    End Sub

    '--------------------------------------------------------------------------------------------
    Private Sub Carica_TuttigliInterventiRispettoAlDecreto()
        ' Fills the intervention combo with plain text items; the name strings are turned into
        ' enum values by INTERVENTI_LEGGE90_Da_String_a_Enum.
        On Error Resume Next

        Me.cmbIntervento.ComboBox.BeginUpdate()

        ' Clearing first means that running this again never duplicates items.
        Me.cmbIntervento.ComboBox.Items.Clear()
        ' The list is requested for a fixed decree value, cast from the integer 21, and not for
        ' the project's own decree.
        Dim nomiInterventi As String() = Archivi.clDati.TuttigliInterventiRispettoAlDecreto(False, True, CType(21, Archivi.clProgetto.eDECRETO))
        For i As Int16 = 0 To nomiInterventi.Length - 1
            Dim comboitem As New DevComponents.DotNetBar.ComboBoxItem(nomiInterventi(i))
            comboitem.Text = nomiInterventi(i)
            Me.cmbIntervento.ComboBox.Items.Add(comboitem)
        Next

        ' DisplayMember "Text" makes the list show each item's Text property.
        CType(Me.cmbIntervento.ComboBox, ComboBox).DisplayMember = "Text"
        Me.cmbIntervento.ComboBox.EndUpdate()

    End Sub

    ''' <summary>
    ''' Shows, hides and relabels the intervention checkboxes and their help for the chosen
    ''' intervention type, then applies the mutual exclusions for that type.
    ''' </summary>
    Private Sub SistemaCheckRelazione(ByVal intervento As Archivi.clProgetto.E_INTERVENTI_LEGGE90)
        On Error Resume Next

        Me.PanelTipoIntervento.SuspendLayout()

        ' ChkristrRilevante starts hidden and is shown again only by one of the branches below;
        ' for other types it stays hidden.
        Me.ChkristrRilevante.Visible = False
        ' Coinvolge-impianto is offered for second-level renovation and for envelope
        ' requalification; Solo-generatore for second-level renovation only.
        Me.ChkCoinvolgeImpianto.Visible = intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello Or intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
        Me.ChkSoloGeneratore.Visible = intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello

        ' Both levels of important renovation, and the extension and recovery cases below, use the
        ' box with its renovation meaning.
        If Not Archivi.ClGlobal.prog Is Nothing AndAlso (intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello Or intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello) Then

            Me.ChkristrRilevante.Text = My.Resources.Ristrutturazione_rilevante_D_L
            Me.ChkristrRilevante.Visible = True
            Tooltip.GetSuperTooltip(Me.ChkristrRilevante).BodyText = "Se selezionato attiva le verifiche sulle fonti energetiche rinnovabili"
            PictureBoxristrRilevante.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000002_ChkristrRilevante", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
        Else
            If intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente Or intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico Or
                intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente Or intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico Then


                Me.ChkristrRilevante.Text = My.Resources.Ristrutturazione_rilevante_D_L
                Me.ChkristrRilevante.Visible = True
                Tooltip.GetSuperTooltip(Me.ChkristrRilevante).BodyText = "Se selezionato attiva le verifiche sulle fonti energetiche rinnovabili"
                PictureBoxristrRilevante.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000002_ChkristrRilevante", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)

            Else
                ' For envelope requalification the same box changes label, tooltip and help to
                ' mean generator replacement, and it is hidden in fiscal-bonus-only projects.
                If Not Archivi.ClGlobal.prog Is Nothing AndAlso (intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro) Then
                    Me.ChkristrRilevante.Text = My.Resources.Comprende_la_sostituzione_del_
                    Me.ChkristrRilevante.Visible = Not Archivi.ClGlobal.prog.SoloBonusFiscali
                    Tooltip.GetSuperTooltip(Me.ChkristrRilevante).BodyText = "Da selezionare solo se l’intervento coinvolge il sistema di generazione ma non emissione e distribuzione"
                    PictureBoxristrRilevante.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000016_PictureBoxComprendeGeneratore", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
                Else

                    ' For new construction the box is relabelled for the demolition case and gets
                    ' no help picture message of its own.
                    If Not Archivi.ClGlobal.prog Is Nothing AndAlso intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE Then
                        Me.ChkristrRilevante.Text = "Demolizione anche in manutenzione straord."
                        Me.ChkristrRilevante.Visible = True
                        Tooltip.GetSuperTooltip(Me.ChkristrRilevante).BodyText = "Se selezionato imposta nelle verifiche sulle fonti rinnovabili i limiti per edifici esistenti sottoposti a ristrutturazione rilevante"

                    End If
                End If
            End If
        End If


        ' The tooltip header always follows the current label, in upper case.
        Tooltip.GetSuperTooltip(Me.ChkristrRilevante).HeaderText = Me.ChkristrRilevante.Text.ToUpper

        Me.PictureBoxCoinvolgeImpianto.Visible = Me.ChkCoinvolgeImpianto.Visible
        ' The help picture of ChkristrRilevante stays hidden when the parsed intervention is the
        ' zero enum value, even if the box is visible.
        Me.PictureBoxristrRilevante.Visible = Me.ChkristrRilevante.Visible AndAlso intervento <> 0
        Me.PanelTipoIntervento.ResumeLayout()

        ' Applies the same exclusions as the checkbox handler to values already set: for envelope
        ' work Coinvolge-impianto clears generator replacement; for other types it clears
        ' Solo-generatore.
        If intervento = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro Then
            If Me.ChkCoinvolgeImpianto.Checked Then Me.ChkristrRilevante.Checked = False
        Else
            If Me.ChkCoinvolgeImpianto.Checked Then Me.ChkSoloGeneratore.Checked = False
        End If
    End Sub


    '--------------------------------------------------------------------------------------------
    Private Sub SettaCheckVerifiche_RispettoIntervento()
        ' Refreshes the intervention picture and the marks and notes of both grids from the
        ' current controls.
        On Error Resume Next

        ' Saving first puts the current control values into the project, so the required-check
        ' functions evaluated below see them.
        RegistraRelazione()


        Dim setNuovaCostruzione As Boolean = False
        ' Kept so that the project's intervention can be restored at the end; under On Error
        ' Resume Next an error further down does not skip that restore.
        Dim interventoSaved As Archivi.clProgetto.E_INTERVENTI_LEGGE90 = Archivi.ClGlobal.prog.TipoIntervento_Legge90

        ' A nearly-zero-energy building is evaluated as new construction for this refresh only,
        ' for both the picture and the checks.
        If Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero = True Then
            Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE
            setNuovaCostruzione = True
        End If


        ' Types without a Case leave the previous picture in place.
        Select Case Archivi.ClGlobal.prog.TipoIntervento_Legge90
            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE
                Me.picIntervento.Image = Archivi.My.Resources.nuova_costruzione1
                ' New construction with the demolition box checked shows the
                ' demolition-and-rebuild picture instead.
                If Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante Then
                    Me.picIntervento.Image = Archivi.My.Resources.demolizione_ricostruzione
                End If

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                Me.picIntervento.Image = Archivi.My.Resources.ampliamento

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                Me.picIntervento.Image = Archivi.My.Resources.ampliamento_impianto
            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente, Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                Me.picIntervento.Image = Archivi.My.Resources.recupero_edilizio

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
                Me.picIntervento.Image = Archivi.My.Resources.primo_livello

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                Me.picIntervento.Image = Archivi.My.Resources.secondo_livello

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                Me.picIntervento.Image = Archivi.My.Resources.riqualificazione_involucro

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                Me.picIntervento.Image = Archivi.My.Resources.ristrutturazione_impianto

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_GENERATORE
                Me.picIntervento.Image = Archivi.My.Resources.sostituzione_generatore

        End Select

        ' Both values are set again for each check by VerificaRichiesta, which clears them first.
        Dim richiesta As Boolean = False
        Dim note As String = String.Empty
        For i As Integer = 1 To Me.Grid_CheckVerifiche.RowCount
            ' The Tag holds the enum value stored as an integer when the row was added; it
            ' converts back to the check here.
            Dim verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE = Me.Grid_CheckVerifiche(i, 2).Tag
            VerificaRichiesta(verifica, richiesta, note)
            SettaCheckVerifiche_RispettoIntervento(Me.Grid_CheckVerifiche, i, richiesta, note)
            ' Each check keeps a single entry in the dictionary: it is updated if already there,
            ' added otherwise.
            If Me.DizioVerificheRichieste.ContainsKey(verifica) Then
                Me.DizioVerificheRichieste(verifica) = richiesta
            Else
                Me.DizioVerificheRichieste.Add(verifica, richiesta)
            End If

            ' Gestione visibilità righe D.Lgs 28 e D.Lgs 199
            If verifica = Termolog.VerificheDiLegge.clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28 Then
                ' D.Lgs 28/2011
                Grid_CheckVerifiche.HideRows(i) = Archivi.ClGlobal.prog.DataDIA_DLgs199
            End If
            ' With the Dlgs28 test just above, exactly one of the two renewable-source rows is
            ' visible: D.Lgs 199 when the project's DataDIA_DLgs199 flag is True, D.Lgs 28
            ' otherwise.
            If verifica = Termolog.VerificheDiLegge.clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199 Then
                Grid_CheckVerifiche.HideRows(i) = Not Archivi.ClGlobal.prog.DataDIA_DLgs199
            End If

            ' Both grids have three columns, so the column count of the additional grid also
            ' selects the last column of this grid for the right border.
            Me.Grid_CheckVerifiche.Item(i, Me.Grid_CheckVerificheAggiuntive.ColCount).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigio220

        Next


        ' The additional grid has no enum tags; each row index stands for a fixed rule, in the
        ' order used when the rows were added.
        For i As Integer = 1 To Me.Grid_CheckVerificheAggiuntive.RowCount
            richiesta = False

            ' The three Milan rows share one test, as do the two Emilia-Romagna rows; a row index
            ' with no Case stays not required.
            Select Case i
                Case 1, 2, 3 : richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_RegolamentoEdilizio_Milano

                Case 4 : richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Piemonte_Trasmittanza_Strutture
                Case 5 : richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_CopertureZNR
                Case 6 : richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DGP162
                Case 7, 8 : richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Efficienza_nu_ngn

            End Select

            ' These rows never carry a note.
            SettaCheckVerifiche_RispettoIntervento(Me.Grid_CheckVerificheAggiuntive, i, richiesta, String.Empty)
            Me.Grid_CheckVerificheAggiuntive.Item(i, Me.Grid_CheckVerificheAggiuntive.ColCount).Borders.Right = TERMOLOG.Strumenti.Griglia.bordoGrigio220

        Next


        ' Preserva come da enumeratore il tipo di intervento se quest'ultimo lo abbiamo modificato a seguito dell'attivazione dello specifico certif.
        If setNuovaCostruzione = True Then Archivi.ClGlobal.prog.TipoIntervento_Legge90 = interventoSaved

    End Sub

    ''' <summary>
    ''' Writes a result into one row: the Tag holds the Boolean, the mark cell shows the check
    ''' symbol or nothing, and the note replaces the previous one.
    ''' </summary>
    Private Sub SettaCheckVerifiche_RispettoIntervento(ByRef Grid As Syncfusion.Windows.Forms.Grid.GridControl, ByVal nRiga As Integer, ByVal richiesta As Boolean, ByVal note As String)
        On Error Resume Next
        ' A row index beyond the grid is ignored, so out-of-range rows do nothing.
        If Grid.RowCount < nRiga Then Exit Sub

        Grid.Item(nRiga, 1).Tag = richiesta
        ' The mark is drawn as bold text, so the static cell shows it without a checkbox cell
        ' type.
        Grid.Item(nRiga, 1).Text = IIf(richiesta, TERMOLOG.Strumenti.ControlliStringhe.CheckMarkSimbolo, String.Empty)
        Grid.Item(nRiga, 1).Font.Bold = True

        Grid.Item(nRiga, 3).Text = note

    End Sub

    ''' <summary>
    ''' Works out whether one statutory check is required and which note explains it; both outputs
    ''' are ByRef and are cleared first.
    ''' </summary>
    Private Sub VerificaRichiesta(ByVal verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ByRef richiesta As Boolean, ByRef note As String)
        On Error Resume Next

        richiesta = False
        note = String.Empty

        ' Projects in Lombardy are tested with the CENED2 rules, all others with the national
        ' rules.
        Dim cened As Boolean = Archivi.ClGlobal.prog.IsLombardia
        Select Case verifica

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa
                ' Most checks follow the same pattern: one required-check function chosen by
                ' region, with no note.
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Condensa_Interstiziale_Superficiale, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Condensa_Interstiziale_Superficiale)

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Finestre_ggl_sh, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Finestre_ggl_sh)
                ' In a SuperBonus certification a required check is kept only if the fiscal-bonus
                ' rules also require it for the collective scenario.
                If richiesta AndAlso Archivi.ClGlobal.prog.SuperBonusCertificatore Then
                    richiesta = BonusFiscali.clBonusFiscali.Verifica_Richiesta(BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, Me.ScenarioCollettivo, Nothing)
                End If

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Trasmittanza_Strutture, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                If richiesta Then
                    If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
                        richiesta = BonusFiscali.clBonusFiscali.Verifica_Richiesta(BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, Me.ScenarioCollettivo, Nothing)
                    End If

                    ' The note is added only when the check is still required after the bonus
                    ' filter.
                    If richiesta Then note = "Riferito alle sole strutture oggetto di intervento"

                End If

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne
                ' In a SuperBonus certification the internal-partition check is never required.
                If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
                    richiesta = False
                Else
                    richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_Trasmittanza_PartizioniInterne, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne)
                End If
                If richiesta Then note = "Esclusa zona climatica A e B; riferita solo a strutture da zona non riscaldata verso esterno o divisori di unità"

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT
                ' The note says whether the check covers the whole building or only the structures
                ' involved, depending on the intervention type.
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_HprimoT, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_HprimoT)
                If richiesta Then
                    Select Case Archivi.ClGlobal.prog.TipoIntervento_Legge90
                        Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE
                        Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
                            note = "Riferito a tutte le strutture dell’edificio"


                        Case Else
                            note = "Riferito alle sole strutture oggetto di intervento"
                    End Select

                End If

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_ASolEst_ASupUtile, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_ASolEst_ASupUtile)

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_EtagH_EtagW_EtagC, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC)
                If richiesta Then
                    ' When the generator-efficiency check is also required, the note says this
                    ' check applies only if that one fails.
                    If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_RendimentiImpianti Then note = "Rischiesta solo se il rendimento dei generatori non è verificato"
                End If

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_EpHnd_EpCnd_EpglTOT, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT)

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia
                richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_RendimentiImpianti

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica
                ' The function is called with False to decide whether the check is required;
                ' called with True it reports whether it would apply without the exemptions named
                ' in the note.
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_InerziaTermica(False), Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_InerziaTermica(False))
                If Not richiesta Then
                    ' The note is shown only when the check is not required but the True call
                    ' returns True, meaning one of the listed exemptions applies.
                    If IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_InerziaTermica(True), Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_InerziaTermica(True)) Then
                        note = "Non richiesta perchè il comune ha Im,s < 290 W/m² o si trova in zona climatica F o l'edificio è E.6 o E.8"
                    End If
                End If

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28
                ' Lombardy uses the CENED2 test only; elsewhere, when the main test is not
                ' required, the second test below is applied.
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_DLgs28, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28)
                If Not richiesta AndAlso Not cened Then
                    richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs28_QrW
                    ' Connection to efficient district heating cancels the second test's result
                    ' and explains why.
                    If richiesta AndAlso Me.UsoTeleriscaldamentoHW Then
                        richiesta = False : note = "Non previsto in caso di allacciamento a una rete di teleriscaldamento e/o teleraffrescamento efficiente"
                    End If
                End If

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162
                richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DGP162

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano
                richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_RegolamentoEdilizio_Milano

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa
                richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Muffa

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna
                richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Efficienza_nu_ngn

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte
                richiesta = (Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Piemonte_Trasmittanza_Strutture OrElse Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_CopertureZNR)

            Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199
                ' Lombardy reuses its D.Lgs 28 test for the D.Lgs 199 row; the national rules use
                ' the D.Lgs 199 tests, with the same district-heating exception.
                richiesta = IIf(cened, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_CENED2_DLgs28, Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199)
                If Not richiesta AndAlso Not cened Then
                    richiesta = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DLgs199_QrW
                    If richiesta AndAlso Me.UsoTeleriscaldamentoHW Then
                        richiesta = False : note = "Non previsto in caso di allacciamento a una rete di teleriscaldamento e/o teleraffrescamento efficiente"
                    End If
                End If

        End Select


    End Sub

    Private Sub BackupProgettoPrepara()
        On Error Resume Next

        ' The list positions 0-11 must match BackupProgettoRipristina one for one; adding a field
        ' means appending it in both places.
        Me.BackupProgetto.Clear()
        BackupProgetto.Add(Archivi.ClGlobal.prog.DIA)
        ' Str always writes a dot as the decimal separator and Val always reads one, so the date's
        ' OLE number, for example 45000.5, survives the round trip whatever the system culture.
        BackupProgetto.Add(Str(Archivi.ClGlobal.prog.DataDIA.ToOADate))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.EdificioInCentroStorico))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.EdificioPubblico))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero))
        BackupProgetto.Add(CStr(CInt(Archivi.ClGlobal.prog.TipoIntervento_Legge90)))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.boolSostituzione_Generatore))

        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.PrimoLivello_Piemonte))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.Manutenzione_Piemonte))
        BackupProgetto.Add(CStr(Archivi.ClGlobal.prog.annoDataDIA))

    End Sub
    Private Sub BackupProgettoRipristina()
        On Error Resume Next

        Archivi.ClGlobal.prog.DIA = BackupProgetto(0)
        ' Position 1 holds the date as an OLE number in text form; Val turns it back into a Double
        ' before conversion.
        Archivi.ClGlobal.prog.DataDIA = Date.FromOADate(Val(BackupProgetto(1)))
        ' The flags were stored as "True"/"False" text by CStr and are turned back into Booleans
        ' by implicit conversion on assignment.
        Archivi.ClGlobal.prog.EdificioInCentroStorico = BackupProgetto(2)
        Archivi.ClGlobal.prog.EdificioPubblico = BackupProgetto(3)
        Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero = BackupProgetto(4)
        ' The intervention was stored as its integer value; it is converted back to the enum here.
        Archivi.ClGlobal.prog.TipoIntervento_Legge90 = CInt(BackupProgetto(5))
        Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante = BackupProgetto(6)
        Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto = BackupProgetto(7)
        Archivi.ClGlobal.prog.boolSostituzione_Generatore = BackupProgetto(8)

        Archivi.ClGlobal.prog.PrimoLivello_Piemonte = BackupProgetto(9)
        Archivi.ClGlobal.prog.Manutenzione_Piemonte = BackupProgetto(10)
        Archivi.ClGlobal.prog.annoDataDIA = BackupProgetto(11)


    End Sub

    '--------------------------------------------------------------------------------------------
    Private Sub Cambiato_Intervento()
        ' Shared by all user-driven changes: refresh first, so handlers of the event see the
        ' updated project and grids.
        On Error Resume Next

        Call SettaCheckVerifiche_RispettoIntervento()
        RaiseEvent CambiatoIntervento(Me, EventArgs.Empty)

    End Sub

    '--------------------------------------------------------------------------------------------
    Private Sub SetCheckTextColor(ByVal sender As DevComponents.DotNetBar.Controls.CheckBoxX)
        ' Unchecked boxes are shown in grey so the active options stand out.
        On Error Resume Next

        If sender.Checked Then
            sender.TextColor = Color.Black
        Else
            sender.TextColor = Color.DimGray
        End If

    End Sub


#End Region

#Region "Metodi Pubblici"

    ''' <summary>
    ''' Fills the controls from the project and, once done, lets edits count as changes and trigger
    ''' refreshes.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        ' Suspended so the programmatic assignments in MostraRelazione do not count as edits;
        ' MostraRelazione still runs one refresh itself.
        datalistener.SospendiListener()
        Call MostraRelazione()
        ' From here on, user edits mark the panel as changed and run Cambiato_Intervento.
        datalistener.AttivaListener()

    End Sub

    ''' <summary>
    ''' Saves the controls into the project and clears the change state of the listener.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        Call RegistraRelazione()
        datalistener.ResetListener()

    End Sub

    ''' <summary>
    ''' Writes back the values captured at construction; it does not reload the controls.
    ''' </summary>
    Public Sub Annulla()
        On Error Resume Next

        ' Needed because every refresh has already written the controls into the project.
        Call BackupProgettoRipristina()

    End Sub

#End Region

#Region "Eventi"
    ''' <summary>
    ''' Raised after each user-driven refresh of the intervention or building options.
    ''' </summary>
    Public Event CambiatoIntervento As EventHandler

    '--------------------------------------------------------------------------------------------
    Private Sub cmbIntervento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbIntervento.Changed
        On Error Resume Next

        ' Relabelling runs even while the listener is suspended, so MostraRelazione gets the right
        ' checkboxes before it loads their values.
        Call SistemaCheckRelazione(Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(Me.cmbIntervento.Text))

        ' During loading only the layout is updated; no refresh and no event.
        If datalistener Is Nothing OrElse datalistener.IsSospeso Then Return
        Call Cambiato_Intervento()

    End Sub

    '----------------------------------------------------------------------
    Private Sub ChkCoinvolgeImpianto_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles ChkristrRilevante.CheckedChanged, ChkCoinvolgeImpianto.CheckedChanged, ChkSoloGeneratore.CheckedChanged
        On Error Resume Next
        ' The colour is updated even while loading, so checkboxes set by MostraRelazione show the
        ' right colour.
        Call SetCheckTextColor(sender)

        If datalistener Is Nothing OrElse datalistener.IsSospeso Then Return

        ' Envelope requalification pairs Coinvolge-impianto with generator replacement (the
        ' relabelled ChkristrRilevante); other types pair it with Solo-generatore. In each pair
        ' only one may be checked.
        If Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(Me.cmbIntervento.Text) = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro Then
            If sender Is ChkCoinvolgeImpianto Then
                ' Unchecking the other box raises its own CheckedChanged, which runs this handler
                ' and one more refresh before this one finishes.
                If Me.ChkCoinvolgeImpianto.Checked Then Me.ChkristrRilevante.Checked = False
            End If
            If sender Is ChkristrRilevante Then
                If Me.ChkristrRilevante.Checked Then Me.ChkCoinvolgeImpianto.Checked = False
            End If
        Else
            If sender Is ChkCoinvolgeImpianto Then
                If Me.ChkCoinvolgeImpianto.Checked Then Me.ChkSoloGeneratore.Checked = False
            End If
            If sender Is ChkSoloGeneratore Then
                If Me.ChkSoloGeneratore.Checked Then Me.ChkCoinvolgeImpianto.Checked = False
            End If
        End If

        ' Every effective change, including one that just unchecks the paired box, refreshes the
        ' grids and raises the event.
        Call Cambiato_Intervento()

    End Sub

    '----------------------------------------------------------------------
    Private Sub DTDataDIA_ValueChanged(sender As Object, e As EventArgs) Handles DTDataDIA.ValueChanged
        ' A new date can change which renewable-source row the refresh shows, so it runs the same
        ' refresh as an intervention change.
        On Error Resume Next
        If datalistener Is Nothing OrElse datalistener.IsSospeso Then Return
        Call Cambiato_Intervento()


    End Sub

    '----------------------------------------------------------------------
    Private Sub chkEdificioEnergiaQuasiZero_CheckedChanged(sender As Object, e As EventArgs) Handles chkEdificioEnergiaQuasiZero.CheckedChanged
        On Error Resume Next
        ' The label depends on this box, so it is updated after the refresh has saved the new
        ' value.
        Call SetCheckTextColor(sender)

        If datalistener Is Nothing OrElse datalistener.IsSospeso Then Return
        Call Cambiato_Intervento()
        Call CambialblNorma()


    End Sub

    ''' <summary>
    ''' Keys that the grid helper does not permit are swallowed, so the read-only grids ignore them.
    ''' </summary>
    Private Sub Grid_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid_CheckVerifiche.KeyDown, Grid_CheckVerificheAggiuntive.KeyDown
        On Error Resume Next
        e.Handled = Not Termolog.Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' These options only change the text colour here; their values reach the project on the next
    ''' refresh or on Registra.
    ''' </summary>
    Private Sub chkEdificioPubblico_CheckedChanged(sender As Object, e As EventArgs) Handles chkEdificioPubblico.CheckedChanged, ChkEdificioInCentroStorico.CheckedChanged, chkmanutenzionePiemonte.CheckedChanged
        Call SetCheckTextColor(sender)
    End Sub

    ''' <summary>
    ''' Opens the interactive online guide to the report checks in the default browser.
    ''' </summary>
    Private Sub picIntervento_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles picIntervento.MouseClick
        Process.Start("https://www.softwarehouse.example/blog/efficienza-energetica-degli-edifici/relazione-legge-10-guida-interattiva-alle-verifiche")
    End Sub

    ''' <summary>
    ''' Cancelling every selection change keeps both grids display-only.
    ''' </summary>
    Private Sub Grid_CheckVerifiche_SelectionChanging(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs) Handles Grid_CheckVerifiche.SelectionChanging, Grid_CheckVerificheAggiuntive.SelectionChanging
        e.Cancel = True
    End Sub

#End Region

End Class
End Namespace
