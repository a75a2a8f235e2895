' Implements a user control that edits how one water system, found by GUID in
' ClGlobal.edificio.SistemiImpiantistici_W, distributes its water: a tabular efficiency with the
' zones that recover from it, an analytic pipe list with the average water temperature,
' recirculation auxiliaries and the autoclave data. New_Load stores the identifiers and mode, then
' runs Carica, CaricaCombo, PreparaForm and Mostra while the DataChangeListener is suspended.
' PreparaForm sets three panel flags, and both the Mostra* loaders and the Registra* writers
' follow them, so saving touches the same sections that loading filled. Pipes are edited in the
' working collection pTubazioni through frm_Tubo dialogs and shown in a Syncfusion grid whose
' hidden Item column links each row to its collection index. Registra checks the values with
' Controllo and writes them back. The Prossimo, Precedente and Copia_* events are raised for the
' hosting form.
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti.Griglia
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi

Public Class ctrIMPIANTO_DistribuzioneACS
    Inherits UserControl

#Region "Dichiarazioni"

    ''' <summary>
    ''' Selects where data is read and written. No Select Case in this class has a branch for
    ''' E_DISTRIBUZIONE_SECONDARIO_2012. In that mode tubo_add passes Nothing to frm_Tubo,
    ''' MostraAnalitico only redraws the grid, and Controllo returns True.
    ''' </summary>
    Public Enum E_COME
        E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
        E_DISTRIBUZIONE_SECONDARIO_2012
        E_DISTRIBUZIONE_SECONDARIO_2013
    End Enum

    ''' <summary>
    ''' Grid column indices. Column 0 holds the row headers and is hidden. Item holds the position
    ''' of the pipe in pTubazioni and is also hidden. U is hidden in secondary mode.
    ''' </summary>
    Private Enum E_COL_TUBO
        Descrizione = 1
        Lunghezza = 2
        Diametro = 3
        Disposizione = 4
        U = 5
        Item = 6
    End Enum

    Private pEsci As Boolean
    ''' <summary>
    ''' GUID of the branch passed to New_Load. It is stored on new pipes and used to query, remove
    ''' and save the secondary pipes and the branch flag.
    ''' </summary>
    Private GUID_Ram_W_2013 As String = ""
    ''' <summary>
    ''' Zone id used in secondary mode. CStr of it becomes the owner of new pipes, and the zone
    ''' record read and written by MostraAnalitico and RegistraAnalitico is chosen by it.
    ''' </summary>
    Private IDZR As Integer = 0
    ''' <summary>
    ''' Key of the edited system. Most members look it up again in SistemiImpiantistici_W at each
    ''' access instead of keeping a reference.
    ''' </summary>
    Private GUID As String = ""
    ''' <summary>
    ''' Distribution of the edited system. Both Carica and Mostra assign it. Registra writes the
    ''' tabular, pipe (primary mode) and autoclave values into it.
    ''' </summary>
    Private DistribuzioneW As Archivi.cl_Distribuzione_SI_W
    ''' <summary>
    ''' Working pipe list. Mostra resets it to an empty collection, and MostraAnalitico then
    ''' replaces it with the distribution's list or with the zone and branch query result. If the
    ''' analytic panel is off it stays empty.
    ''' </summary>
    Private pTubazioni As Archivi.clCollezioneTubazioni
    ''' <summary>
    ''' The three panel flags are set by PreparaForm. They decide which Mostra* and Registra*
    ''' sections run.
    ''' </summary>
    Private Si_ExpandablePanelTabellare As Boolean = True
    Private Si_ExpandablePanelAnalitico As Boolean = True
    Private Si_ExpandablePanelFabbisogniAusiliariElettrici_2014 As Boolean
    ''' <summary>
    ''' Change flag set by pipe actions, key presses and list checks. Modificato combines it with
    ''' the listener's own detection.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Watches the registered panels for edits. While it is suspended, FlipModificato and the
    ''' autoclave checkbox handler do nothing.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener
    Public Come As E_COME

    ''' <summary>
    ''' True when the listener saw an edit or pModificato is set. After New_Load or a successful
    ''' Registra both sources are cleared by FlipModificato(False).
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

#End Region

#Region "Init"

    ''' <summary>
    ''' The designer must build the controls before initForm registers them and styles them.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        initForm()

    End Sub

    ''' <summary>
    ''' One-time setup. The four expandable panels are registered with the listener, then renderer,
    ''' icons, panel style, numeric limits and tooltips are set while it is suspended. Under On
    ''' Error Resume Next a failing step is skipped and the rest still runs.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        ' The listener must exist before anything else, because New_Load, Modificato and
        ' FlipModificato all dereference it.
        dataListener = New DataChangeListener

        dataListener.RegistraControllo(Me.ExpandablePanelAutoClave)
        dataListener.RegistraControllo(Me.ExpandablePanelTabellare)
        dataListener.RegistraControllo(Me.ExpandablePanelAnalitico)
        dataListener.RegistraControllo(Me.ExpandablePanelFabbisogniAusiliariElettrici_2014)

        ' While suspended, FlipModificato returns at once because it checks IsSospeso, so setup
        ' code cannot mark the control as changed.
        dataListener.SospendiListener()

        Me.ToolStrip1.Renderer = New MyRendererToolbarPiatta()
        Me.NewToolStripButton.Image = My.Resources.aggiungi_16
        ' Button names and actions differ. PasteToolStripButton gets the delete icon and deletes,
        ' OpenToolStripButton edits, and CopyToolStripButton duplicates.
        Me.PasteToolStripButton.Image = Archivi.My.Resources.Resources.elimina_16
        Me.OpenToolStripButton.Image = Archivi.My.Resources.Resources.modifica_16
        Me.CopyToolStripButton.Image = Archivi.My.Resources.Resources.duplica_16
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelAutoClave, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelTabellare, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelAnalitico, True, False, True)
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelFabbisogniAusiliariElettrici_2014, True, False, True)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtEtaDACS, 1, 3, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtTeta_W_avg_W, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtWaux_d_Ricircolo, 1000000, Strumenti.Formattazione.DecimaliW, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtWvapunto, 1000000, Strumenti.Formattazione.DecimaliW, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtVwpapunto, 1000000, 2, 0)

        Me.tipTabellare.SetMsgTip(Strumenti.Programma.File_Tooltip, "000075_ACS_DistribuzioneEta", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.tipZR.SetMsgTip(Strumenti.Programma.File_Tooltip, "000076_ACS_DistribuzioneRecupero", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.tipTeta_W_avg_W.SetMsgTip(Strumenti.Programma.File_Tooltip, "000151_ACS_TempAcquaTubazioni", Strumenti.Programma.Folder_ImmaginiHelp)
        Me.tipUtenza_RegolazioneClimatica.SetMsgTip(Strumenti.Programma.File_Tooltip, "000150_ACS_regolazioneClimatica", Strumenti.Programma.Folder_ImmaginiHelp)

        ' The listener is reactivated here so it is live for later use. New_Load suspends it again
        ' while it loads data.
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' The order of the items is part of the stored data. SelectedIndex is saved as an integer
    ''' (cmbTipologiaSistema, cmbTempoAttivazione_Ricircolo) and is passed to CalcolaEtaDACS_2013,
    ''' so reordering or inserting entries changes the meaning of saved values.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        Me.cmbTipologiaSistemaACS.Items.Clear()
        Me.cmbTipologiaSistemaACS.Items.Add("Sistema installato prima della 373/76")
        Me.cmbTipologiaSistemaACS.Items.Add("Sistema installato dopo la 373/76 con distribuzione parzialmente in ambiente climatizzato")
        Me.cmbTipologiaSistemaACS.Items.Add("Sistema installato dopo la 373/76 con distribuzione totalmente in ambiente climatizzato")

        Me.cmbTempoAttivazione_Ricircolo.Items.Clear()
        Me.cmbTempoAttivazione_Ricircolo.Items.Add("Sempre in funzione")
        Me.cmbTempoAttivazione_Ricircolo.Items.Add("Con arresto in presenza di dispositivi a tempo")
        Me.cmbTempoAttivazione_Ricircolo.Items.Add("Con arresto in presenza di dispositivi di lettura delle temperature")

    End Sub

    ''' <summary>
    ''' Fetches the distribution and puts the system's Nome after a resource prefix in the two panel
    ''' titles. If Find fails, the statement is skipped under On Error Resume Next and
    ''' DistribuzioneW keeps its earlier value.
    ''' </summary>
    Private Sub Carica()
        On Error Resume Next

        Me.DistribuzioneW = ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).Distribuzione
        Me.ExpandablePanelTabellare.Text = My.Resources.Resources.Sistema_di_distribuzione_tabel & CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID), Archivi.cl_SistemaImpiantistico).Nome
        Me.ExpandablePanelAnalitico.Text = My.Resources.Resources.Sistema_di_distribuzione_anali & CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID), Archivi.cl_SistemaImpiantistico).Nome

    End Sub

    ''' <summary>
    ''' Entry point for the host. The order matters. Carica must come before PreparaForm, which
    ''' reads boolTabellareIdronico from DistribuzioneW. CaricaCombo must come before Mostra, whose
    ''' SelectedIndex assignments need the items. The list view must be set up before the zones are
    ''' listed.
    ''' </summary>
    Public Sub New_Load(_GUID As String,
                        _Come As E_COME,
                        _IDZR As Integer,
                        _GUID_Ram_W_2013 As String)
        On Error Resume Next

        ' Values placed into the controls while loading are not counted as user edits. ItemChecked
        ' and CheckedChanged also ignore what they receive during this step.
        Me.dataListener.SospendiListener()

        Me.Come = _Come
        Me.GUID = _GUID
        Me.IDZR = _IDZR
        Me.GUID_Ram_W_2013 = _GUID_Ram_W_2013

        Carica()
        Inizializza_ListView(Me.ListViewZoneClimatizzate)
        CaricaCombo()
        PreparaForm()
        Mostra()

        Me.dataListener.AttivaListener()
        ' Called after AttivaListener because FlipModificato returns without effect while the
        ' listener is suspended. With False it clears pModificato and resets the listener.
        FlipModificato(False)

    End Sub

    ''' <summary>
    ''' Tabular and analytic panels are mutually exclusive, chosen by boolTabellareIdronico. The
    ''' auxiliaries panel appears only in primary mode when the system has boolConRicircolo, and
    ''' secondary mode forces it off. Any other mode leaves that flag at its previous value.
    ''' </summary>
    Private Sub PreparaForm()
        On Error Resume Next

        ' If the cast fails, both statements are skipped and the two flags keep their earlier
        ' values, which start as True.
        Si_ExpandablePanelTabellare = CType(Me.DistribuzioneW, Archivi.cl_Distribuzione_SI).boolTabellareIdronico
        Si_ExpandablePanelAnalitico = Not CType(Me.DistribuzioneW, Archivi.cl_Distribuzione_SI).boolTabellareIdronico
        Select Case Me.Come
            Case E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                Si_ExpandablePanelFabbisogniAusiliariElettrici_2014 = ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).boolConRicircolo
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Si_ExpandablePanelFabbisogniAusiliariElettrici_2014 = False
        End Select

        ' The climate regulation checkbox and its tip belong to the branch of a zone, so they are
        ' shown only in secondary 2013 mode.
        Me.chkUtenza_RegolazioneClimatica.Visible = (Me.Come = E_COME.E_DISTRIBUZIONE_SECONDARIO_2013)
        Me.tipUtenza_RegolazioneClimatica.Visible = (Me.Come = E_COME.E_DISTRIBUZIONE_SECONDARIO_2013)

        Me.ExpandablePanelTabellare.Visible = Si_ExpandablePanelTabellare
        Me.ExpandablePanelTabellare.Expanded = Si_ExpandablePanelTabellare
        ' Sizes the tabular panel to fit its content. For example, title 26 and Panel4.Bottom 120
        ' give a height of 156.
        Me.ExpandablePanelTabellare.Height = Me.ExpandablePanelTabellare.TitleHeight + Me.Panel4.Bottom + 10
        Me.Panel4.Visible = True

        ' In primary mode MostraAnalitico later overrides this visibility with the system's
        ' boolConRicircolo.
        Me.ExpandablePanelAnalitico.Visible = Si_ExpandablePanelAnalitico

        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Visible = Si_ExpandablePanelFabbisogniAusiliariElettrici_2014

    End Sub

    ''' <summary>
    ''' Sets up a checkbox list with one headerless column and ascending sort. Zone order follows
    ''' the descriptions, not the order in the database.
    ''' </summary>
    Private Sub Inizializza_ListView(ByRef lst As ListView)
        On Error Resume Next

        lst.View = View.Details
        lst.LabelEdit = False
        lst.AllowColumnReorder = True
        lst.CheckBoxes = True
        lst.FullRowSelect = True
        lst.GridLines = True
        lst.Sorting = System.Windows.Forms.SortOrder.Ascending
        lst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None

        lst.Columns.Clear()
        ' The single column is narrower than the list by a scroll bar width, so it fits when the
        ' vertical scroll bar appears.
        lst.Columns.Add("", lst.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth, System.Windows.Forms.HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Lists every heated zone whose "STATODIFATTO" state uses this system, with the zone id in
    ''' Tag. It then checks the zones stored in listaID_ZoneClimatizzate_Recuperano. Stored ids with
    ''' no listed zone are ignored.
    ''' </summary>
    Private Sub Mostra_ZoneClimatizzate_Tabellare_2013()
        On Error Resume Next

        Dim SI As Archivi.cl_SistemaImpiantistico_W
        SI = ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID)

        Me.ListViewZoneClimatizzate.Items.Clear()

        Dim Zone_Tutte As Archivi.Edificio.clCollezione_ZoneRiscaldate
        Dim zona As Archivi.Edificio.clZonaRiscaldata_11300
        Dim Utilizza As Boolean
        Dim ListViewElement As ListViewItem

        Zone_Tutte = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ' Reads all zones of the building from the database without a filter. The zones that use
        ' the system are selected in the loop below.
        Zone_Tutte.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", False, False, False)

        For Each zona In Zone_Tutte
            Utilizza = zona.Get_Utilizza_Un_SI_W(SI.GUID, "STATODIFATTO")

            If Utilizza Then

                ListViewElement = New ListViewItem(zona.Descrizione)
                ListViewElement.Tag = zona.Id
                ListViewZoneClimatizzate.Items.Add(ListViewElement)

                ListViewElement = Nothing

            End If
        Next zona
        Zone_Tutte = Nothing

        Dim idZona As Integer
        Dim item As ListViewItem
        ' For each stored id, the loop looks for the first item whose Tag matches and checks it.
        For Each idZona In SI.listaID_ZoneClimatizzate_Recuperano
            For Each item In Me.ListViewZoneClimatizzate.Items
                If CInt(item.Tag) = idZona Then
                    item.Checked = True
                    Exit For
                End If
            Next
        Next idZona
        SI = Nothing

        ' The select-all and deselect-all links need at least two zones. With zero or one listed
        ' zone both stay disabled.
        Me.LinkSeleziona.Enabled = Me.ListViewZoneClimatizzate.Items.Count > 1
        Me.LinkDeseleziona.Enabled = Me.ListViewZoneClimatizzate.Items.Count > 1

    End Sub

    ''' <summary>
    ''' Rebuilds the recovery list from scratch with the ids of the checked items. Unchecked zones,
    ''' and stored ids of zones no longer listed, are dropped on save.
    ''' </summary>
    Private Sub Registra_ZoneClimatizzate_Tabellare_2013()
        On Error Resume Next

        Dim SI As Archivi.cl_SistemaImpiantistico_W
        SI = ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID)
        SI.listaID_ZoneClimatizzate_Recuperano = New List(Of Integer)
        Dim listItem As ListViewItem
        For Each listItem In Me.ListViewZoneClimatizzate.Items
            If listItem.Checked Then SI.listaID_ZoneClimatizzate_Recuperano.Add(CInt(listItem.Tag))
        Next listItem
        SI = Nothing

    End Sub

#End Region

#Region "TUBAZIONI"

    ''' <summary>
    ''' Resets pTubazioni, rebuilds an empty grid, then runs the loaders for the enabled panels. The
    ''' autoclave section is always shown and loaded in every mode.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        Me.pTubazioni = New Archivi.clCollezioneTubazioni

        InizializzaTabellaTubazioniACS()
        If Me.Si_ExpandablePanelTabellare Then
            MostraTabellare()
        End If
        If Me.Si_ExpandablePanelAnalitico Then
            MostraAnalitico()
        End If
        If Me.Si_ExpandablePanelFabbisogniAusiliariElettrici_2014 Then
            MostraAusiliariElettrici_2014()
        End If

        Me.chkAutoclave.Visible = True
        Me.DistribuzioneW = ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).Distribuzione
        Me.chkAutoclave.Checked = Me.DistribuzioneW.Autoclave
        Me.txtVwpapunto.Value = Me.DistribuzioneW.Autoclave_vW_pa_punto
        Me.txtWvapunto.Value = Me.DistribuzioneW.Autoclave_WW_a_punto
        ' Visibility is set here directly because CheckBox1_CheckedChanged returns while the
        ' listener is suspended, as it is during New_Load.
        Me.PanelAutoclave.Visible = Me.chkAutoclave.Checked

    End Sub

#Region " TABELLA TUBAZIONI "

    ''' <summary>
    ''' Rebuilds the grid from nothing, leaving only the header row. It has six data columns, with
    ''' row headers and Item hidden, and U also hidden in secondary mode. Mostra_Tubazioni calls it
    ''' before every refill, so no stale rows remain.
    ''' </summary>
    Private Sub InizializzaTabellaTubazioniACS()
        On Error Resume Next

        Me.GridTubazioniACS.BeginUpdate()

        initGriglia(Me.GridTubazioniACS, System.Drawing.Color.White, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(224, 224, 224)))
        PulisciGriglia(Me.GridTubazioniACS)
        GrigliaDefaultAlignRight(Me.GridTubazioniACS)

        Me.GridTubazioniACS.DefaultRowHeight = 20
        Me.GridTubazioniACS.NumberedRowHeaders = False
        ' Hides column 0, where the row headers are.
        Me.GridTubazioniACS.HideCols.SetRange(0, 0, True)

        Me.GridTubazioniACS.ColCount = 6 'id descrizione, lunghezza, diametro, disposizione, item

        ' Only the header row is kept. Mostra_Tubazioni grows RowCount as it adds each pipe.
        Me.GridTubazioniACS.RowCount = 1

        Me.GridTubazioniACS.Item(0, E_COL_TUBO.Descrizione).Text = My.Resources.Descrizione
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Descrizione).CellValueType = GetType(System.String)
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Descrizione).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.GridTubazioniACS.Item(0, E_COL_TUBO.Lunghezza).Text = "L [m]"
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Lunghezza).CellValueType = GetType(System.Single)
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Lunghezza).Format = "0.00"
        Me.GridTubazioniACS.Item(0, E_COL_TUBO.Diametro).Text = "Ø [mm]"
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Diametro).CellValueType = GetType(System.Single)
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Diametro).Format = "0"
        Me.GridTubazioniACS.Item(0, E_COL_TUBO.Disposizione).Text = My.Resources.Disposizione
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Disposizione).CellValueType = GetType(System.String)
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Disposizione).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.GridTubazioniACS.Item(0, E_COL_TUBO.U).Text = "U [W/(mK)]"
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.U).CellValueType = GetType(System.String)

        Select Case Me.Come
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Me.GridTubazioniACS.HideCols.SetRange(E_COL_TUBO.U, E_COL_TUBO.U, True)
        End Select

        Me.GridTubazioniACS.Item(0, E_COL_TUBO.Item).Text = "Item"
        ' Each data row stores here the index of its pipe in pTubazioni. Edit, duplicate and
        ' delete read it to find the object.
        Me.GridTubazioniACS.ColStyles.Item(E_COL_TUBO.Item).CellValueType = GetType(System.Int32)
        Me.GridTubazioniACS.HideCols.SetRange(E_COL_TUBO.Item, E_COL_TUBO.Item, True)

        Me.GridTubazioniACS.RowStyles(0).Font.Bold = True
        Me.GridTubazioniACS.RowStyles(0).TextColor = System.Drawing.Color.Gray
        Me.GridTubazioniACS.ColStyles.Item(0).Font.Bold = True
        Me.GridTubazioniACS.ColStyles.Item(0).TextColor = System.Drawing.Color.Gray

        Me.GridTubazioniACS.Item(0, E_COL_TUBO.Descrizione).Borders.Left = bordoHeader

        ResizeGridTubazioniACS()

        ' Cells display text only. Values change through the frm_Tubo dialog, never in place.
        With Me.GridTubazioniACS.BaseStylesMap("Standard").StyleInfo
            .CellType = "Static"
        End With

        Me.GridTubazioniACS.EndUpdate()
        Me.GridTubazioniACS.Refresh()

    End Sub

    ''' <summary>
    ''' Gives fixed widths to length, diameter, arrangement and U, and gives the rest to the
    ''' description. For example, a width of 800 and a scroll bar of 17 give 800-80-70-70-250-17-2 =
    ''' 311. The grid is hidden while it is resized.
    ''' </summary>
    Private Sub ResizeGridTubazioniACS()
        On Error Resume Next

        Me.GridTubazioniACS.Visible = False
        Me.GridTubazioniACS.ColWidths.SetSize(E_COL_TUBO.Descrizione, 10)
        Me.GridTubazioniACS.ColWidths.SetSize(E_COL_TUBO.Lunghezza, 70)
        Me.GridTubazioniACS.ColWidths.SetSize(E_COL_TUBO.Diametro, 70)
        Me.GridTubazioniACS.ColWidths.SetSize(E_COL_TUBO.Disposizione, 250)
        Me.GridTubazioniACS.ColWidths.SetSize(E_COL_TUBO.U, 80)
        Me.GridTubazioniACS.ColWidths.SetSize(E_COL_TUBO.Descrizione, Me.GridTubazioniACS.Width - 80 - 70 - 70 - 250 - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 2)
        Me.GridTubazioniACS.Visible = True

    End Sub

    ''' <summary>
    ''' Refills the grid with one row per pipe. With an empty list, a single italic placeholder row
    ''' is written and its Item cell stays blank. The selection checks in tubo_duplica,
    ''' tubo_modifica and tubo_elimina reject that row.
    ''' </summary>
    Private Sub Mostra_Tubazioni()
        On Error Resume Next

        Dim Tubo As Archivi.clTubazione

        InizializzaTabellaTubazioniACS()

        Me.GridTubazioniACS.BeginUpdate()

        Dim rigaGriglia As Integer = 0
        If Me.pTubazioni.Count = 0 Then
            rigaGriglia += 1
            Me.GridTubazioniACS.RowCount = rigaGriglia
            Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Descrizione).Text = My.Resources.Nessuna_tubazione_presente
            Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Descrizione).Font.Italic = True
        Else
            Dim i As Integer
            For i = 0 To Me.pTubazioni.Count - 1
                Tubo = Me.pTubazioni.Item(i)
                rigaGriglia += 1
                Me.GridTubazioniACS.RowCount = rigaGriglia
                Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Descrizione).Text = Tubo.Descrizione
                Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Descrizione).Font.Italic = False
                Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Diametro).Text = CStr(Tubo.Diametro_est)
                ' The length shown includes allowances, but the pipe's Lunghezza is not changed.
                ' Brackets multiply by 1.1 before the fixed additions, so those are not scaled.
                ' For example, 10 m with all four options gives 10*1.1+0.6+0.3+0.1 = 12.0.
                Dim lunghezzaTotale As Double = Tubo.Lunghezza
                If Tubo.chkStaffaggiLinea Then lunghezzaTotale *= 1.1
                If Tubo.chkValvolaMiscelatrice Then lunghezzaTotale += 0.6
                If Tubo.chkPompaCircolazione Then lunghezzaTotale += 0.3
                If Tubo.chkFlangiaBocchettone Then lunghezzaTotale += 0.1
                Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Lunghezza).CellValue = lunghezzaTotale
                Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Disposizione).Text = Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Tubo.Disposizione_2013)
                ' For this one pipe type the cell shows the resource text for a calculated value.
                ' Every other type shows Uutente with four decimals.
                If Tubo.Tipo = Archivi.clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio Then
                    Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.U).Text = My.Resources.calcolata
                Else
                    Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.U).CellValue = Format(Tubo.Uutente, "0.0000")
                End If
                Me.GridTubazioniACS.Item(rigaGriglia, E_COL_TUBO.Item).CellValue = i
            Next
        End If

        ' Holds the row count. The loop gives the Descrizione cell of every data row, placeholder
        ' included, the grid border.
        Dim numCol = Me.GridTubazioniACS.RowCount
        For i = 1 To numCol
            Me.GridTubazioniACS.Item(i, E_COL_TUBO.Descrizione).Borders.Left = bordoGriglia
        Next
        Me.GridTubazioniACS.EndUpdate()
        Me.GridTubazioniACS.Refresh()

    End Sub

    ''' <summary>
    ''' Marks the control changed, then builds a new pipe owned by the system (primary) or by the
    ''' zone id (secondary), both tied to the branch GUID. If the dialog is cancelled, the earlier
    ''' pModificato value is restored.
    ''' </summary>
    Private Sub tubo_add()
        On Error Resume Next

        Dim eraModificato As Boolean = Me.pModificato
        FlipModificato(True)
        Dim tubo As Archivi.clTubazione = Nothing
        Select Case Me.Come
            Case E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                tubo = New Archivi.clTubazione(Me.GUID, Archivi.ClGlobal.E_SERVIZIO.W, Archivi.clTubazione.E_APPARTENENZA_2013.Di_SI, Me.GUID_Ram_W_2013)
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                tubo = New Archivi.clTubazione(CStr(Me.IDZR), Archivi.ClGlobal.E_SERVIZIO.W, Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario, Me.GUID_Ram_W_2013)
        End Select

        Using f As New frm_Tubo(ClGlobal.edificio, tubo, ClGlobal.prog, ClGlobal.folderTemp, True)
            ' Repeating on other zones is offered only in secondary mode. The pipe is added
            ' locally and the grid redrawn before CopiaTubiSecondari runs.
            f.PermettiRipetizione = Me.Come = E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
            If f.ShowDialog <> Windows.Forms.DialogResult.OK Then
                ' Assigning the field directly, rather than calling FlipModificato, restores the
                ' flag without resetting the listener.
                Me.pModificato = eraModificato
                Exit Sub
            End If
            tubo = f.IlTubo
            pTubazioni.Add(tubo)
            Mostra_Tubazioni()
            If f.RipetiSuCollezione Then
                CopiaTubiSecondari(tubo)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens a dialog on a clone of the selected pipe, so cancelling leaves the original untouched.
    ''' On OK the edited clone is appended, and it gets the next Item index when the grid is
    ''' redrawn.
    ''' </summary>
    Private Sub tubo_duplica()
        On Error Resume Next

        Dim eraModificato As Boolean = Me.pModificato
        FlipModificato(True)
        Dim rigaCorrente As Integer = Me.GridTubazioniACS.CurrentCell.RowIndex

        ' A row is accepted only if it is within RowCount and has a non-blank Item cell, which
        ' excludes the placeholder row.
        If GridTubazioniACS.RowCount = 0 Or rigaCorrente > Me.GridTubazioniACS.RowCount Or Me.GridTubazioniACS.Item(rigaCorrente, E_COL_TUBO.Item).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim tubo As Archivi.clTubazione = pTubazioni.Item(CInt(Me.GridTubazioniACS.Item(rigaCorrente, E_COL_TUBO.Item).CellValue))

        Dim appo As Archivi.clTubazione = tubo.Clone
        Using f As New frm_Tubo(ClGlobal.edificio, appo, ClGlobal.prog, ClGlobal.folderTemp, True)
            f.PermettiRipetizione = False
            If f.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Me.pModificato = eraModificato
                Exit Sub
            End If
            appo = f.IlTubo
            pTubazioni.Add(appo)
            Mostra_Tubazioni()
        End Using
    End Sub

    ''' <summary>
    ''' Opens the dialog on the pipe object held in pTubazioni at the selected index. Nothing is
    ''' added to the collection, and the entry passed to the dialog stays at its position.
    ''' </summary>
    Private Sub tubo_modifica()
        On Error Resume Next

        Dim eraModificato As Boolean = Me.pModificato
        FlipModificato(True)
        Dim rigaCorrente As Integer = Me.GridTubazioniACS.CurrentCell.RowIndex

        If GridTubazioniACS.RowCount = 0 Or rigaCorrente > Me.GridTubazioniACS.RowCount Or Me.GridTubazioniACS.Item(rigaCorrente, E_COL_TUBO.Item).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim appo As Archivi.clTubazione = pTubazioni.Item(CInt(Me.GridTubazioniACS.Item(rigaCorrente, E_COL_TUBO.Item).CellValue))

        Using f As New frm_Tubo(ClGlobal.edificio, appo, ClGlobal.prog, ClGlobal.folderTemp, True)
            f.PermettiRipetizione = False
            If f.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Me.pModificato = eraModificato
                Exit Sub
            End If
            appo = f.IlTubo
            Mostra_Tubazioni()
        End Using
    End Sub

    ''' <summary>
    ''' Asks for confirmation, showing the trimmed description, then removes the pipe by the index
    ''' stored in its Item cell.
    ''' </summary>
    Private Sub tubo_elimina()
        On Error Resume Next

        FlipModificato(True)
        Dim rigaCorrente As Integer = Me.GridTubazioniACS.CurrentCell.RowIndex

        If GridTubazioniACS.RowCount = 0 Or rigaCorrente > Me.GridTubazioniACS.RowCount Or Me.GridTubazioniACS.Item(rigaCorrente, E_COL_TUBO.Item).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If MsgBox(My.Resources.Elimino_il_tubo & Trim(Me.GridTubazioniACS.Item(rigaCorrente, E_COL_TUBO.Descrizione).Text) & "] ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        pTubazioni.RemoveAt(CInt(Me.GridTubazioniACS.Item(rigaCorrente, E_COL_TUBO.Item).CellValue))

        ' The refill numbers Item again from 0. After RemoveAt shifts later pipes down, row
        ' indices still match the collection.
        Mostra_Tubazioni()
    End Sub

#End Region

#End Region

#Region "Registra"

    ''' <summary>
    ''' Validates only primary mode, and secondary mode passes at once. In tabular mode an
    ''' efficiency at or below 0 is refused and reset to 1. A value above 1 asks for confirmation:
    ''' Yes returns to the field, No accepts, so 1.05 with No is saved. In analytic mode the average
    ''' temperature must be above 0 when the panel is visible.
    ''' </summary>
    Private Function Controllo() As Boolean
        On Error Resume Next

        Select Case Me.Come
            Case E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                If CType(DistribuzioneW, Archivi.cl_Distribuzione_SI).boolTabellareIdronico Then
                    Dim valoreEta As Single = Me.txtEtaDACS.Value
                    If valoreEta <= 0 Then
                        MsgBox(My.Resources.Il_rendimento_etaw_d_non_può_e, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        Me.txtEtaDACS.Value = 1
                        Me.txtEtaDACS.Focus()
                        Return False
                    ElseIf valoreEta > 1 Then
                        If MsgBox(My.Resources.Il_rendimento_etaw_d_è_maggior, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                            Me.txtEtaDACS.Focus()
                            Return False
                        End If
                    End If
                Else
                    If Me.ExpandablePanelAnalitico.Visible Then
                        Dim Teta_W_avg_W As Single = Me.txtTeta_W_avg_W.Value
                        If Teta_W_avg_W <= 0 Then
                            MsgBox(My.Resources.La_temperatura_media_dell_acqu2, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                            Me.txtTeta_W_avg_W.Focus()
                            Return False
                        End If
                    End If
                End If
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Ignored while the listener is suspended. Passing False also resets the listener, so
    ''' Modificato becomes False.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If Me.dataListener.IsSospeso Then Exit Sub

        Me.pModificato = Valore

        If Valore = False Then
            Me.dataListener.ResetListener()
        End If

    End Sub
    ''' <summary>
    ''' Returns the working collection the host can read. After a load without the analytic panel it
    ''' is the empty one created by Mostra.
    ''' </summary>
    Public Function getTubazioni() As Archivi.clCollezioneTubazioni
        Return Me.pTubazioni
    End Function

    ''' <summary>
    ''' Setting SelectedIndex raises the change handler, and CalcolaEtaDACS then runs a second time.
    ''' The stored EtaW_d written afterwards wins, so on load the saved efficiency is shown. The
    ''' calculated value appears only when the user changes the combo.
    ''' </summary>
    Private Sub MostraTabellare()
        On Error Resume Next

        Me.cmbTipologiaSistemaACS.SelectedIndex = Me.DistribuzioneW.cmbTipologiaSistema
        CalcolaEtaDACS()
        Me.txtEtaDACS.Value = Me.DistribuzioneW.EtaW_d
        Mostra_ZoneClimatizzate_Tabellare_2013()

    End Sub

    ''' <summary>
    ''' In primary mode, visibility follows boolConRicircolo and the pipes and temperature come from
    ''' the system. In secondary mode the pipes come from the building query for this zone and
    ''' branch. The zone record is read from the database only for its distribution table, and the
    ''' branches are loaded to read this branch's climate regulation flag.
    ''' </summary>
    Private Sub MostraAnalitico()
        On Error Resume Next

        Select Case Me.Come
            Case E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                Me.ExpandablePanelAnalitico.Visible = ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).boolConRicircolo
                Me.pTubazioni = Me.DistribuzioneW.Tubazioni
                Me.txtTeta_W_avg_W.Value = Archivi.ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).Teta_W_avg_W_Ricircolo

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Me.ExpandablePanelAnalitico.Visible = True

                Dim appoColl As Archivi.clCollezioneTubazioni
                appoColl = ClGlobal.edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(Archivi.ClGlobal.E_SERVIZIO.W, Me.IDZR, Me.GUID_Ram_W_2013)
                Me.pTubazioni = appoColl

                Dim zr As Archivi.Edificio.clZonaRiscaldata_11300
                zr = New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                zr.readFromDB_SoloDistribuzione_1TABELLA(Me.IDZR)
                Me.txtTeta_W_avg_W.Value = zr.Teta_w_avg_w
                zr.Recupera_Ramificazioni_2013()
                Me.chkUtenza_RegolazioneClimatica.Checked = zr.Ramificazioni_W.Find_ByGUID(Me.GUID_Ram_W_2013).boolRegolazioneClimatica
                zr = Nothing

        End Select

        Mostra_Tubazioni()

    End Sub

    ''' <summary>
    ''' Loads the recirculation activation index and the auxiliary energy, rounded to one decimal by
    ''' Format before display, so 12.36 shows as 12.4. Secondary mode loads nothing.
    ''' </summary>
    Private Sub MostraAusiliariElettrici_2014()
        On Error Resume Next

        Select Case Me.Come
            Case E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                Me.cmbTempoAttivazione_Ricircolo.SelectedIndex = ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).cmbTempoAttivazione_Ricircolo
                Me.txtWaux_d_Ricircolo.Value = Format(ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).Waux_d_Ricircolo, "0.0")
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Return
        End Select

    End Sub

    Private Sub RegistraTabellare()
        On Error Resume Next

        Me.DistribuzioneW.cmbTipologiaSistema = Me.cmbTipologiaSistemaACS.SelectedIndex 'serve x Print3800
        ' An empty box is saved as 0 instead of reading Value.
        If Me.txtEtaDACS.Text = "" Then
            Me.DistribuzioneW.EtaW_d = 0
        Else
            Me.DistribuzioneW.EtaW_d = Me.txtEtaDACS.Value
        End If
        Registra_ZoneClimatizzate_Tabellare_2013()

    End Sub

    ''' <summary>
    ''' In primary mode the working list and temperature go back onto the distribution and the
    ''' system. In secondary mode all building pipes of this zone and branch are removed and then
    ''' replaced by pTubazioni. Removal must come first or the pipes would be duplicated. The zone
    ''' record is read again before the temperature is written, so the other fields of that table
    ''' keep their database values.
    ''' </summary>
    Private Sub RegistraAnalitico()
        On Error Resume Next

        Select Case Me.Come
            Case E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                Me.DistribuzioneW.Tubazioni = Me.pTubazioni
                ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).Teta_W_avg_W_Ricircolo = Me.txtTeta_W_avg_W.Value
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                ClGlobal.edificio.Remove_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(Archivi.ClGlobal.E_SERVIZIO.W, Me.IDZR, Me.GUID_Ram_W_2013)
                For Each tubo In Me.pTubazioni
                    ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_W.Add(tubo)
                Next
                Dim zr As Archivi.Edificio.clZonaRiscaldata_11300
                zr = New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                zr.readFromDB_SoloDistribuzione_1TABELLA(Me.IDZR)
                zr.Teta_w_avg_w = CDbl(Me.txtTeta_W_avg_W.Value)
                zr.WriteOnDB_SoloDistribuzione_1TABELLA(ClGlobal.File_DB)
                ' The branches are loaded before the flag is changed and saved, so the regulation
                ' setting is stored on the branch selected by GUID_Ram_W_2013.
                zr.Recupera_Ramificazioni_2013()
                zr.Ramificazioni_W.Find_ByGUID(Me.GUID_Ram_W_2013).boolRegolazioneClimatica = Me.chkUtenza_RegolazioneClimatica.Checked
                zr.Salva_Ramificazioni_2013()
                zr = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Saves the activation index, and the auxiliary energy with an empty box stored as 0.
    ''' Secondary mode writes nothing.
    ''' </summary>
    Private Function RegistraAusiliariElettrici_2014()
        On Error Resume Next

        Select Case Me.Come
            Case E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).cmbTempoAttivazione_Ricircolo = Me.cmbTempoAttivazione_Ricircolo.SelectedIndex
                If Me.txtWaux_d_Ricircolo.Text = "" Then
                    ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).Waux_d_Ricircolo = 0
                Else
                    ClGlobal.edificio.SistemiImpiantistici_W.Find(Me.GUID).Waux_d_Ricircolo = CDbl(Me.txtWaux_d_Ricircolo.Value)
                End If

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' Controllo runs before On Error Resume Next, and a failed check stops the save with nothing
    ''' written. The sections written follow the same flags as loading. Autoclave values are saved
    ''' when the checkbox is visible and zeroed otherwise. The function returns True even if a step
    ''' failed and was skipped.
    ''' </summary>
    Public Function Registra() As Boolean

        If Not Controllo() Then Return False

        On Error Resume Next

        If Me.Si_ExpandablePanelTabellare Then
            RegistraTabellare()
        End If
        If Me.Si_ExpandablePanelAnalitico Then
            RegistraAnalitico()
        End If
        If Me.Si_ExpandablePanelFabbisogniAusiliariElettrici_2014 Then
            RegistraAusiliariElettrici_2014()
        End If
        If Me.chkAutoclave.Visible Then
            Me.DistribuzioneW.Autoclave = Me.chkAutoclave.Checked
            Me.DistribuzioneW.Autoclave_vW_pa_punto = Me.txtVwpapunto.Value
            Me.DistribuzioneW.Autoclave_WW_a_punto = Me.txtWvapunto.Value
        Else
            Me.DistribuzioneW.Autoclave = False
            Me.DistribuzioneW.Autoclave_vW_pa_punto = 0
            Me.DistribuzioneW.Autoclave_WW_a_punto = 0
        End If

        FlipModificato(False)

        Return True

    End Function

    ''' <summary>
    ''' Looks up the efficiency for the chosen system type through CalcolaEtaDACS_2013 and puts it
    ''' in the box. Any value typed there is replaced whenever the type changes.
    ''' </summary>
    Private Sub CalcolaEtaDACS()
        On Error Resume Next

        Dim EtaW_d As Double
        EtaW_d = Archivi.cl_Distribuzione_SI_W.CalcolaEtaDACS_2013(cmbTipologiaSistemaACS.SelectedIndex)
        Me.txtEtaDACS.Value = EtaW_d

    End Sub

#End Region

#Region "Eventi"

    Private Sub cmbTipologiaSistemaACS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologiaSistemaACS.SelectedIndexChanged
        On Error Resume Next

        CalcolaEtaDACS()

    End Sub

    ''' <summary>
    ''' Does nothing while loading, when Mostra sets the panel visibility itself. Afterwards it
    ''' shows the autoclave panel only while the box is checked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoclave.CheckedChanged
        If Me.dataListener.IsSospeso Then Exit Sub
        Me.PanelAutoclave.Visible = Me.chkAutoclave.Checked
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        tubo_add()
    End Sub

    Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click
        tubo_modifica()
    End Sub

    Private Sub CopyToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToolStripButton.Click
        tubo_duplica()
    End Sub

    Private Sub PasteToolStripButton_Click(sender As Object, e As EventArgs) Handles PasteToolStripButton.Click
        tubo_elimina()
    End Sub

    ''' <summary>
    ''' Double-clicking a row edits it through the same path as the edit button.
    ''' </summary>
    Private Sub GridTubazioni_DoubleClick(sender As Object, e As EventArgs) Handles GridTubazioniACS.DoubleClick
        OpenToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame around the grid.
    ''' </summary>
    Private Sub GridTubazioni_Paint(sender As Object, e As Windows.Forms.PaintEventArgs) Handles GridTubazioniACS.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridTubazioniACS.Width - 1, GridTubazioniACS.Height - 1)
    End Sub

    ''' <summary>
    ''' Delete deletes the selected pipe and Insert adds one, through the toolbar buttons so each
    ''' goes through the same checks.
    ''' </summary>
    Private Sub ctrIMPIANTO_DistribuzioneRisc_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                PasteToolStripButton.PerformClick()
            Case Keys.Insert
                NewToolStripButton.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Checks made while loading arrive while the listener is suspended, so FlipModificato ignores
    ''' them. Only later user changes mark the control.
    ''' </summary>
    Private Sub ListViewZoneClimatizzate_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListViewZoneClimatizzate.ItemChecked
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' One handler serves both links, and the sender decides whether all items are checked or
    ''' cleared. The flag is set once first, and the listener is suspended so each item's
    ''' ItemChecked does not call FlipModificato again.
    ''' </summary>
    Private Sub LinkSeleziona_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSeleziona.LinkClicked, LinkDeseleziona.LinkClicked
        On Error Resume Next

        FlipModificato(True)
        Me.dataListener.SospendiListener()

        Dim item As ListViewItem
        For Each item In ListViewZoneClimatizzate.Items
            item.Checked = (sender Is LinkSeleziona)
        Next

        Me.dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' A key with code 46 or 44 that differs from Sep_Dec is replaced by the first character of
    ''' Sep_Dec, so both keys type the same separator. Any key press marks the control changed.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Sep_Dec) Then e.KeyChar = CChar(Sep_Dec)
        End If
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' Recomputes column widths so the description keeps the remaining width.
    ''' </summary>
    Private Sub ctrIMPIANTO_DistribuzioneACS_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ResizeGridTubazioniACS()
    End Sub

    ''' <summary>
    ''' Copies pipes to the active W branch of every project zone (1 to gb_numZone) whose system
    ''' distribution is analytic. Zones without an active "STATODIFATTO" branch are skipped, and the
    ''' zone being edited is not excluded. The single given pipe is copied, or every working pipe
    ''' when the argument is Nothing. A Yes answer first removes that zone's existing pipes on the
    ''' branch.
    ''' </summary>
    Private Function CopiaTubiSecondari(ByVal tuboDaCopiare As Archivi.clTubazione)
        On Error Resume Next

        Dim rimuoviTubi As Boolean = MsgBox("Vuoi rimuovere i tubi esistenti?", MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes

        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            Dim idZona As Integer = CType(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id, Integer)
            Dim guidSI_W As String
            Dim zr As Archivi.Edificio.clZonaRiscaldata_11300
            zr = New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
            zr.Id = idZona
            zr.Recupera_Ramificazioni_2013()
            Dim ramAttiva As Archivi.cl_Ramificazione = Nothing
            ramAttiva = CType(zr.Get_Ramificazione_W_Attiva("STATODIFATTO"), Archivi.cl_Ramificazione)
            If ramAttiva Is Nothing Then Continue For
            guidSI_W = ramAttiva.GUID_SI
            If ClGlobal.edificio.SistemiImpiantistici_W.Find(guidSI_W).Distribuzione_E_Analitica Then
                Dim guidRam As String
                guidRam = CType(zr.Get_Ramificazione_W_Attiva("STATODIFATTO"), Archivi.cl_Ramificazione).GUID
                If rimuoviTubi Then ClGlobal.edificio.Remove_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(Archivi.ClGlobal.E_SERVIZIO.W, idZona, guidRam)
                If tuboDaCopiare IsNot Nothing Then
                    Dim appo As Archivi.clTubazione
                    appo = tuboDaCopiare.Clone
                    ' Each copy drops the first nine characters of its description and gets a new
                    ' GUID, owner, zone and branch. A description shorter than nine characters
                    ' throws, and On Error Resume Next then skips the assignment, so that copy
                    ' keeps its full text.
                    appo.Descrizione = appo.Descrizione.Substring(9)
                    appo.IDZR = idZona
                    appo.GUID = System.Guid.NewGuid.ToString
                    appo.GUID_appartenenza = idZona.ToString
                    appo.GUID_Ramificazione_2013 = guidRam
                    ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_W.Add(appo)
                Else
                    For j = 0 To Me.pTubazioni.Count - 1
                        Dim appo As Archivi.clTubazione = Me.pTubazioni.Item(j).Clone
                        appo.Descrizione = appo.Descrizione.Substring(9)
                        appo.IDZR = idZona
                        appo.GUID = System.Guid.NewGuid.ToString
                        appo.GUID_appartenenza = idZona.ToString
                        appo.GUID_Ramificazione_2013 = guidRam
                        ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_W.Add(appo)
                    Next
                End If
            End If
        Next
    End Function

#Region "TOOLBAR PRENDI COPIA EXPANDABLE ACS"

    ''' <summary>
    ''' The control only raises these navigation events. Moving between items is left to the
    ''' subscriber.
    ''' </summary>
    Public Event Prossimo(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Precedente(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        RaiseEvent Precedente(Me, e)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        RaiseEvent Prossimo(Me, e)
    End Sub

    ''' <summary>
    ''' Raised by the copy button of the tabular panel. The copying itself is done by the host's
    ''' handler.
    ''' </summary>
    Public Event Copia_Distribuzione(ByVal sender As Object, ByVal e As EventArgs)

#End Region

    Private Sub btnCopia_Distribuzione_Click(sender As Object, e As EventArgs) Handles btnCopia_Distribuzione.Click
        RaiseEvent Copia_Distribuzione(Me, e)
    End Sub

#Region "TOOLBAR PRENDI COPIA EXPANDABLE ACS ANALITICO"

    ''' <summary>
    ''' Raised by the copy button of the analytic panel, with the copying left to the host.
    ''' </summary>
    Public Event Copia_DistribuzioneAnalitico(ByVal sender As Object, ByVal e As EventArgs)

#End Region

    Private Sub btnCopia_DistribuzioneAnalitico_Click(sender As Object, e As EventArgs) Handles btnCopia_distribuzioneAnalitico.Click
        RaiseEvent Copia_DistribuzioneAnalitico(Me, e)
    End Sub

#Region "TOOLBAR PRENDI COPIA EXPANDABLE ACS AUX"

    ''' <summary>
    ''' Raised by the copy button of the auxiliaries panel, with the copying left to the host.
    ''' </summary>
    Public Event Copia_Aux(ByVal sender As Object, ByVal e As EventArgs)

#End Region

    Private Sub btnCopia_Aux_Click(sender As Object, e As EventArgs) Handles btnCopia_Aux.Click
        RaiseEvent Copia_Aux(Me, e)
    End Sub

#Region "TOOLBAR PRENDI COPIA EXPANDABLE ACS AUTOCLAVE"

    ''' <summary>
    ''' Raised by the copy button of the autoclave panel, with the copying left to the host.
    ''' </summary>
    Public Event Copia_Autoclave(ByVal sender As Object, ByVal e As EventArgs)

#End Region

    Private Sub btnCopia_Autoclave_Click(sender As Object, e As EventArgs) Handles btnCopia_Autoclave.Click
        RaiseEvent Copia_Autoclave(Me, e)
    End Sub

    ''' <summary>
    ''' Draws a silver line along the top edge of four panels. The width is read from sender
    ''' late-bound.
    ''' </summary>
    Private Sub Panel7_Paint(sender As Object, e As Windows.Forms.PaintEventArgs) Handles Panel10.Paint, Panel8.Paint, Panel7.Paint, Panel6.Paint

        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)

    End Sub

#End Region

End Class
