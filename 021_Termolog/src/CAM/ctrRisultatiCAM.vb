' Hosts the results view for the CAM criteria: a vertical list of tiles, one per criterion, beside
' a set of docked panels, grids, charts and a text control where the selected criterion's result
' is shown. The tiles are built by a background task started from the constructor, and
' ListaVerifiche stays Nothing until New_Load or Verifica reads TaskVerifiche.Result, so most
' members check for Nothing first. Callers write states through Verifica and then call New_Load,
' which recomputes which criteria are required and rebuilds the tile list when that set or the
' decree changes. Selecting a tile hides every panel and shows the one mapped to its criterion.
' Export, print and grid save and load reuse the same criterion-to-grid mapping.
Imports System.IO
Imports Termolog.VerificheDiLegge
Imports RensaTra

Namespace CAM
Public Class ctrRisultatiCAM
    ''' <summary>
    ''' Decree for which the tile list was last built; New_Load compares it with the project's last
    ''' calculated decree and forces a rebuild of the tiles when the two differ.
    ''' </summary>
    Private DecretoCorrente As Archivi.clProgetto.eDECRETO = Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX

    ''' <summary>
    ''' Per-criterion "required" flags; a criterion with no entry counts as not required, and
    ''' entries are only ever added, never removed, so Svuota clears them by setting each to False.
    ''' </summary>
    Dim ListaVerificaRichiesta As New Dictionary(Of clCAM.CRITERI_CAM, Boolean)
    ''' <summary>
    ''' One tile per criterion, keyed by criterion; Nothing until the background task's result is
    ''' taken, after which it holds a key for every CRITERI_CAM value.
    ''' </summary>
    Dim ListaVerifiche As Dictionary(Of clCAM.CRITERI_CAM, ctrPiastrellaCAM)

    ''' <summary>
    ''' Background task that builds the tile dictionary; reading its Result blocks the caller until
    ''' the build has finished.
    ''' </summary>
    Dim TaskVerifiche As Task(Of Dictionary(Of clCAM.CRITERI_CAM, ctrPiastrellaCAM))

    Dim Grid_Verifica_232 As clGriglia_Verifiche
    Dim Grid_Verifica_233 As clGriglia_Verifiche
    Dim Grid_Verifica_2351 As clGriglia_Verifiche
    Dim Grid_Verifica_2357 As clGriglia_Verifiche
    Dim Grid_Verifica_248 As clGriglia_Verifiche
    ''' <summary>
    ''' Declared WithEvents so that butDettagli_Click can handle its ButtonDettagliClicked event;
    ''' the other grid wrappers raise no events handled here.
    ''' </summary>
    Private WithEvents Grid_Verifica_232_Top As clGriglia_VerificheTop
    Dim Grid_Verifica_2352 As clGriglia_VerificheRai
    Dim Grid_Verifica_2353 As clGriglia_VerificheSolare
    Dim Grid_Verifica_241 As clGriglia_VerificheRiciclato
    Dim Grid_Verifica_BACS As clGriglia_BACS

    ''' <summary>
    ''' Created lazily by InitTextControl and docked into Panel_2356; stays Nothing until an
    ''' acoustic criterion is shown or TextControl is read.
    ''' </summary>
    Dim TxtControl_2356 As TXTextControl.TextControl

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()

    End Sub

    ''' <summary>
    ''' Hidden from designer serialization because the value is computed from the tiles and has no
    ''' setter to restore.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Verificato As Boolean
        Get
            ' Before the tiles are loaded nothing counts as verified.
            If ListaVerifiche Is Nothing Then Return False

            ' True only when every required tile is in the Verificato state; tiles that are not
            ' required are ignored, so with no required criteria the result is True.
            For Each criterio As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE In ListaVerifiche.Keys
                If VerificaRichiesta(criterio) Then
                    If Me(criterio).Value <> BonusFiscali.clBonusFiscali.STATO_VERIFICA.Verificato Then Return False
                End If
            Next
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Criterion of the first selected tile in dictionary order, or Nothing when no tile is
    ''' selected or the tiles are not loaded yet.
    ''' </summary>
    Public ReadOnly Property VerificaSelezionata As Nullable(Of clCAM.CRITERI_CAM)
        Get
            Dim ret As Nullable(Of clCAM.CRITERI_CAM)

            If ListaVerifiche Is Nothing Then Return Nothing
            For Each piastrella In ListaVerifiche.Values
                If piastrella.Selected Then
                    ret = piastrella.VerificaCAM
                    Exit For
                End If
            Next

            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Default property, so Me(criterio) reads the state of a criterion's tile; an unknown
    ''' criterion or unloaded tiles give Nothing instead of an error.
    ''' </summary>
    Default Public ReadOnly Property StatoVerifica(ByVal verifica As clCAM.CRITERI_CAM) As Nullable(Of BonusFiscali.clBonusFiscali.STATO_VERIFICA)
        Get
            If ListaVerifiche Is Nothing Then Return Nothing
            If ListaVerifiche.ContainsKey(verifica) Then
                Return ListaVerifiche(verifica).Verifica
            Else
                ' la verifica non è stata trovata, per adesso skippo
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Whether the tile for this criterion holds a result; MostraRisultati uses it to choose
    ''' between the result panel and PanelCalcola, and the full export uses it to skip tiles that
    ''' have no result.
    ''' </summary>
    Private ReadOnly Property VerificaCalcolata(ByVal verifica As CRITERI_CAM) As Boolean
        Get
            If ListaVerifiche Is Nothing Then Return False

            For Each piastrella In ListaVerifiche.Values
                If piastrella.VerificaCAM = verifica Then
                    ' The first tile matching the criterion decides; a tile whose Verifica equals
                    ' Nothing counts as not calculated.
                    Return piastrella.Verifica <> Nothing
                End If
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Maps a criterion to the grid wrapper that displays it; paired criteria from the two sets of
    ''' numbering share one wrapper, so Prestazione_DRM_2_3_2 and Prestazione_DRM_2_4_2 both land on
    ''' Grid_Verifica_232. Acoustic and BACS criteria fall through to Nothing.
    ''' </summary>
    Public ReadOnly Property Grid_Verifica(ByVal criterio As CRITERI_CAM) As clGriglia_Verifiche
        Get
            Select Case criterio
                Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
                    Return Grid_Verifica_232
                Case CRITERI_CAM.Prestazione_Top_2_3_2, CRITERI_CAM.Prestazione_Top_2_4_2
                    Return Grid_Verifica_232_Top
                Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
                    Return Grid_Verifica_233
                Case CRITERI_CAM.Illuminazione_2_3_5_1, CRITERI_CAM.Illuminazione_2_4_7
                    Return Grid_Verifica_2351
                Case CRITERI_CAM.Ventilazione_2_3_5_2, CRITERI_CAM.Ventilazione_2_4_5
                    Return Grid_Verifica_2352
                Case CRITERI_CAM.Solare_2_3_5_3
                    Return Grid_Verifica_2353
                Case CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Aria_2_4_9, CRITERI_CAM.Termoigrometrico_2_4_6
                    Return Grid_Verifica_2357
                Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
                    Return Grid_Verifica_241
                Case CRITERI_CAM.Solare_2_4_8
                    Return Grid_Verifica_248
            End Select

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Like Grid_Verifica but also covers the BACS criteria, whose wrapper is a clGriglia_BACS
    ''' rather than a clGriglia_Verifiche.
    ''' </summary>
    Public ReadOnly Property Grid_Base(ByVal criterio As CRITERI_CAM) As clGriglia_Base
        Get
            Select Case criterio
                Case CRITERI_CAM.BACS_2_6_3, CRITERI_CAM.BACS_4_3_6
                    Return Grid_Verifica_BACS
                Case Else
                    Return Grid_Verifica(criterio)
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Returns the underlying designer grid control instead of the wrapper; it includes Grid_BACS,
    ''' and only the acoustic criteria have no grid and get Nothing.
    ''' </summary>
    Public ReadOnly Property GridControl_Verifica(ByVal verifica As CRITERI_CAM) As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Select Case verifica
                Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
                    Return Grid_232
                Case CRITERI_CAM.Prestazione_Top_2_3_2, CRITERI_CAM.Prestazione_Top_2_4_2
                    Return Grid_232_Top
                Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
                    Return Grid_233
                Case CRITERI_CAM.Illuminazione_2_3_5_1, CRITERI_CAM.Illuminazione_2_4_7
                    Return Grid_2351
                Case CRITERI_CAM.Ventilazione_2_3_5_2, CRITERI_CAM.Ventilazione_2_4_5
                    Return Grid_2352
                Case CRITERI_CAM.Solare_2_3_5_3
                    Return Grid_2353
                Case CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Aria_2_4_9, CRITERI_CAM.Termoigrometrico_2_4_6
                    Return Grid_2357
                Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
                    Return Grid_241
                Case CRITERI_CAM.BACS_2_6_3, CRITERI_CAM.BACS_4_3_6
                    Return Grid_BACS
                Case CRITERI_CAM.Solare_2_4_8
                    Return Grid_248
            End Select

            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' The getter treats a missing key as False; the setter adds the key on first write and
    ''' overwrites it afterwards.
    ''' </summary>
    Public Property VerificaRichiesta(ByVal verifica As clCAM.CRITERI_CAM) As Boolean
        Get
            If Not ListaVerificaRichiesta.ContainsKey(verifica) Then Return False
            Return ListaVerificaRichiesta(verifica)
        End Get
        Set(ByVal Value As Boolean)
            If ListaVerificaRichiesta.ContainsKey(verifica) Then
                ListaVerificaRichiesta(verifica) = Value
            Else
                ListaVerificaRichiesta.Add(verifica, Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Ensures the text control exists before answering, so callers can fill it even before the
    ''' acoustic panel was ever shown.
    ''' </summary>
    Public ReadOnly Property TextControl(ByVal criterio As CRITERI_CAM) As TXTextControl.TextControl
        Get
            InitTextControl()

            Select Case criterio
                Case CRITERI_CAM.Acustica_2_3_5_6, CRITERI_CAM.Acustica_2_4_11
                    Return TxtControl_2356
            End Select

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Only the Top performance and disassemblability criteria expose a chart here; for the latter
    ''' the recycled-content chart is returned, not the recyclable one.
    ''' </summary>
    Public ReadOnly Property ChartJS(ByVal criterio As CRITERI_CAM) As Strumenti.Chart.ctrChartJS
        Get
            Select Case criterio
                Case CRITERI_CAM.Prestazione_Top_2_3_2, CRITERI_CAM.Prestazione_Top_2_4_2
                    Return CtrChart_232_Top
                Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
                    Return CtrChart_241_Riciclo
            End Select

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Raised with the selected criterion when the details button of the Top grid is clicked.
    ''' </summary>
    Public Event MostraDettagli(ByVal verifica As clCAM.CRITERI_CAM)
    ''' <summary>
    ''' Forwarded from a tile's Analisi event with that tile's criterion.
    ''' </summary>
    Public Event MostraAnalisi(ByVal verifica As clCAM.CRITERI_CAM)
    ''' <summary>
    ''' Raised after a tile selection has been applied and the matching panel shown.
    ''' </summary>
    Public Event CambiataSelezione()

    ''' <summary>
    ''' Runs whenever a tile's selection changes: it deselects all other tiles so at most one stays
    ''' selected, then shows the panel for the chosen criterion and notifies listeners.
    ''' </summary>
    Private Sub Verifica_SelectedChanged(sender As Object, verifica As clCAM.CRITERI_CAM)
        On Error Resume Next

        If ListaVerifiche Is Nothing Then Return

        For Each piastrella In ListaVerifiche.Values
            If piastrella.VerificaCAM <> verifica Then piastrella.Selected = False
        Next

        MostraRisultati(verifica)

        RaiseEvent CambiataSelezione()
    End Sub

    Private Sub Verifica_Analisi(sender As Object, verifica As clCAM.CRITERI_CAM)
        On Error Resume Next

        RaiseEvent MostraAnalisi(verifica)
    End Sub

    Private Sub butDettagli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_Verifica_232_Top.ButtonDettagliClicked
        On Error Resume Next

        ' Without a selected tile there is no criterion to report, so the click is ignored.
        If Not VerificaSelezionata.HasValue Then Exit Sub

        RaiseEvent MostraDettagli(VerificaSelezionata)
    End Sub

    ''' <summary>
    ''' Resets every criterion's tile to ND and marks all criteria as not required; the first
    ''' Verifica call may wait for the background tile build to finish.
    ''' </summary>
    Public Sub Svuota()
        On Error Resume Next

        Verifica(CRITERI_CAM.Prestazione_DRM_2_3_2, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Prestazione_Top_2_3_2, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Approvvigionamento_2_3_3, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Illuminazione_2_3_5_1, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Ventilazione_2_3_5_2, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Solare_2_3_5_3, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Acustica_2_3_5_6, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Termoigrometrico_2_3_5_7, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Disassemblabilità_2_4_1, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.BACS_2_6_3, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Prestazione_DRM_2_4_2, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Prestazione_Top_2_4_2, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Approvvigionamento_2_3_7, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Illuminazione_2_4_7, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Ventilazione_2_4_5, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Solare_2_4_8, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Acustica_2_4_11, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Aria_2_4_9, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Termoigrometrico_2_4_6, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.Disassemblabilità_2_4_14, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(CRITERI_CAM.BACS_4_3_6, BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)

        ' Keys are copied to a list first because writing through VerificaRichiesta while
        ' enumerating the dictionary's live key collection would invalidate the enumeration.
        ListaVerificaRichiesta.Keys.ToList.ForEach(Sub(p) VerificaRichiesta(p) = False)
    End Sub

    ''' <summary>
    ''' Refreshes the view after a calculation: configures the three charts, loads the tiles if
    ''' needed, syncs each tile's Enabled flag with whether its criterion is required, and rebuilds
    ''' the tile list only when something changed.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        ' Each chart renders to its own file in the temp folder, so the three charts never write
        ' to the same file; the height and maximum size are the same for all three.
        CtrChart_232_Top.NomeFile = Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_CAM_TOP.html")
        CtrChart_232_Top.Height = 400
        CtrChart_232_Top.MaximumSize = New Drawing.Size(930, 400)

        CtrChart_241_Riciclabile.NomeFile = Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_CAM_RICICLABILE.html")
        CtrChart_241_Riciclabile.Height = 400
        CtrChart_241_Riciclabile.MaximumSize = New Drawing.Size(930, 400)

        CtrChart_241_Riciclo.NomeFile = Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_CAM_RICICLO.html")
        CtrChart_241_Riciclo.Height = 400
        CtrChart_241_Riciclo.MaximumSize = New Drawing.Size(930, 400)

        ' Blocks until the background task has produced the tiles, if they have not been taken
        ' yet.
        If ListaVerifiche Is Nothing Then
            ListaVerifiche = TaskVerifiche.Result
        End If

        If ListaVerifiche Is Nothing Then Exit Sub

        Dim selezioneModificata As Boolean = False
        ' For each criterion the required flag is recomputed and compared with the tile's current
        ' Enabled state; a single difference is enough to mark the selection as modified.
        For Each criterio As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE In ListaVerifiche.Keys
            VerificaRichiesta(criterio) = Criterio_Richiesto(criterio)
            Dim Richiesta = VerificaRichiesta(criterio)
            selezioneModificata = selezioneModificata OrElse Richiesta <> ListaVerifiche(criterio).Enabled
            ListaVerifiche(criterio).Enabled = Richiesta

        Next

        ' A different decree since the last build also forces the tile list to be rebuilt, even if
        ' the required set is identical.
        If DecretoCorrente <> Archivi.ClGlobal.prog.DecretoUltimoCalcolo Then
            selezioneModificata = True
        End If

        DecretoCorrente = Archivi.ClGlobal.prog.DecretoUltimoCalcolo

        ' Rebuilds on first load (empty panel) or on any change; if the selected criterion is no
        ' longer required its result panel is hidden first, since its tile will not be re-added.
        If PanelVerifiche.Items.Count = 0 OrElse selezioneModificata Then
            If VerificaSelezionata.HasValue AndAlso Not VerificaRichiesta(VerificaSelezionata.Value) Then
                NascondiTutto()
            End If
            MostraPiastrelle()
        End If


    End Sub

    ''' <summary>
    ''' Re-shows the selected criterion's panel, so a changed result or a newly calculated one
    ''' replaces PanelCalcola.
    ''' </summary>
    Public Sub RefreshVerifica()
        On Error Resume Next

        If ListaVerifiche Is Nothing Then Exit Sub

        If VerificaSelezionata.HasValue Then MostraRisultati(VerificaSelezionata)
    End Sub

    ''' <summary>
    ''' Hides all panels, clears every selection and selects the first tile in the panel, which is
    ''' the first enabled criterion in MostraPiastrelle's fixed order.
    ''' </summary>
    Public Sub SelectPrimaVerifica()
        On Error Resume Next

        NascondiTutto()

        If ListaVerifiche Is Nothing Then Exit Sub

        For Each piastrella In ListaVerifiche.Values
            piastrella.Selected = False
        Next

        If PanelVerifiche.Items.Count > 0 Then
            Dim container As DevComponents.DotNetBar.ControlContainerItem = PanelVerifiche.Items(0)
            Dim piastrella As ctrPiastrellaCAM = container.Control
            piastrella.Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Deselects every tile and selects only the one whose criterion matches; a criterion without a
    ''' tile leaves nothing selected.
    ''' </summary>
    Public Sub SelectVerifica(ByVal verifica As clCAM.CRITERI_CAM)
        On Error Resume Next

        If ListaVerifiche Is Nothing Then Exit Sub

        For Each piastrella In ListaVerifiche.Values
            piastrella.Selected = False
            If piastrella.VerificaCAM = verifica Then piastrella.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Counts the tiles currently shown, that is the enabled criteria added by MostraPiastrelle;
    ''' the full export uses it to size the workbook.
    ''' </summary>
    Public Function NumVerifiche() As Integer
        On Error Resume Next

        If PanelVerifiche.Items.Count = 0 Then
            Return 0
        Else
            Dim n As Integer = (From i As DevComponents.DotNetBar.ControlContainerItem In PanelVerifiche.Items.OfType(Of DevComponents.DotNetBar.ControlContainerItem)()).Count
            Return n
        End If
    End Function

    ''' <summary>
    ''' Counts every tile in the NonVerificato state, whether or not its criterion is currently
    ''' required; before the tiles are loaded the count is 0.
    ''' </summary>
    Public ReadOnly Property ContaNonVerificati() As Integer
        Get
            Dim ret As Integer = 0

            If ListaVerifiche IsNot Nothing Then
                For Each piastrella In ListaVerifiche.Values
                    If piastrella.Verifica = BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato Then
                        ret += 1
                    End If
                Next
            End If

            Return ret
        End Get
    End Property

#Region "Inizializzazione"

    ''' <summary>
    ''' Starts the background build of the tiles, then sets up the tile panel and docks every result
    ''' panel to fill the same area, hidden, wrapping each designer grid in its helper class.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ' The task is created and started explicitly; its result is read later by New_Load or
        ' Verifica, not here.
        TaskVerifiche = New Task(Of Dictionary(Of clCAM.CRITERI_CAM, ctrPiastrellaCAM))(Function()
                                                                                            Return InitPiastrelle()
                                                                                        End Function)
        TaskVerifiche.Start()

        PanelVerifiche.BackColor = Strumenti.CostantiColori.GRIGIO_230
        PanelVerifiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        PanelVerifiche.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        PanelVerifiche.ItemSpacing = 2
        PanelVerifiche.Margin = New Padding(0)
        PanelVerifiche.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        PanelVerifiche.BackgroundStyle.Class = String.Empty
        PanelVerifiche.AutoScroll = True

        PanelCalcola.Dock = DockStyle.Fill
        PanelCalcola.Visible = False

        ' Width of the left side of the split container, where the tile list sits.
        SplitContainerRisultati.SplitterDistance = 420
        SplitContainerRisultati.Panel2.Padding = New Padding(10, 15, 0, 0)

        Panel_232.Dock = DockStyle.Fill
        Panel_232.Visible = False
        Grid_Verifica_232 = New clGriglia_Verifiche(Grid_232)

        Panel_232_Top.Dock = DockStyle.Fill
        Panel_232_Top.Visible = False
        Grid_Verifica_232_Top = New clGriglia_VerificheTop(Grid_232_Top)

        Panel_233.Dock = DockStyle.Fill
        Panel_233.Visible = False
        Grid_Verifica_233 = New clGriglia_Verifiche(Grid_233)

        Panel_2351.Dock = DockStyle.Fill
        Panel_2351.Visible = False
        Grid_Verifica_2351 = New clGriglia_Verifiche(Grid_2351)


        Panel_2352.Dock = DockStyle.Fill
        Panel_2352.Visible = False
        Grid_Verifica_2352 = New clGriglia_VerificheRai(Grid_2352)

        Panel_2353.Dock = DockStyle.Fill
        Panel_2353.Visible = False
        Grid_Verifica_2353 = New clGriglia_VerificheSolare(Grid_2353)

        Panel_2356.Dock = DockStyle.Fill
        Panel_2356.Visible = False

        Panel_2357.Dock = DockStyle.Fill
        Panel_2357.Visible = False
        Grid_Verifica_2357 = New clGriglia_Verifiche(Grid_2357)

        Panel_241.Dock = DockStyle.Fill
        Panel_241.Visible = False
        Grid_Verifica_241 = New clGriglia_VerificheRiciclato(Grid_241)

        Panel_BACS.Dock = DockStyle.Fill
        Panel_BACS.Visible = False
        Grid_Verifica_BACS = New clGriglia_BACS(Grid_BACS)


        Panel_248.Dock = DockStyle.Fill
        Panel_248.Visible = False
        Grid_Verifica_248 = New clGriglia_Verifiche(Grid_248)

    End Sub

    ''' <summary>
    ''' Builds one tile per value of CRITERI_CAM, so every criterion later has a key in
    ''' ListaVerifiche; the enum must not define two names with the same value, because Add rejects
    ''' a duplicate key.
    ''' </summary>
    Private Function InitPiastrelle() As Dictionary(Of clCAM.CRITERI_CAM, ctrPiastrellaCAM)
        Dim piastrelle As New Dictionary(Of clCAM.CRITERI_CAM, ctrPiastrellaCAM)

        For Each i As clCAM.CRITERI_CAM In [Enum].GetValues(GetType(clCAM.CRITERI_CAM))
            Dim piastrella As ctrPiastrellaCAM = InitPiastrella(i)
            piastrelle.Add(i, piastrella)
        Next

        Return piastrelle
    End Function

    Private Function InitPiastrella(ByVal i As clCAM.CRITERI_CAM) As ctrPiastrellaCAM
        Dim piastrella As New ctrPiastrellaCAM
        ' Concatenating an enum yields its numeric value, so a criterion with value 3 gives the
        ' name "piastrella_3".
        piastrella.Name = "piastrella_" & i
        piastrella.VerificaCAM = i
        piastrella.Dock = System.Windows.Forms.DockStyle.Top
        piastrella.AutoSize = True

        ' Every tile reports selection changes and analysis requests back to this control, which
        ' is how the selection logic and the MostraAnalisi event are driven.
        AddHandler piastrella.SelectedChanged, AddressOf Verifica_SelectedChanged
        AddHandler piastrella.Analisi, AddressOf Verifica_Analisi

        Return piastrella
    End Function

    ''' <summary>
    ''' Wraps an existing tile in a container item for the item panel; the tile itself is reused,
    ''' not recreated.
    ''' </summary>
    Private Function InitContainerPiastrella(ByVal i As clCAM.CRITERI_CAM) As DevComponents.DotNetBar.ControlContainerItem
        On Error Resume Next

        Dim c As New DevComponents.DotNetBar.ControlContainerItem
        c.Control = ListaVerifiche(i)
        Return c
    End Function

    ''' <summary>
    ''' Refills the tile panel in a fixed order that groups the first numbering set before the
    ''' second, adding only enabled tiles; BeginUpdate and EndUpdate batch the layout so the panel
    ''' is redrawn once.
    ''' </summary>
    Private Sub MostraPiastrelle()
        Dim bWork As DevComponents.DotNetBar.ControlContainerItem

        PanelVerifiche.BeginUpdate()
        ' Items are cleared first, so disabled tiles disappear and the order is always rebuilt
        ' from scratch.
        PanelVerifiche.Items.Clear()

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Prestazione_DRM_2_3_2).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Prestazione_DRM_2_3_2)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Prestazione_Top_2_3_2).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Prestazione_Top_2_3_2)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Approvvigionamento_2_3_3).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Approvvigionamento_2_3_3)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Illuminazione_2_3_5_1).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Illuminazione_2_3_5_1)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Ventilazione_2_3_5_2).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Ventilazione_2_3_5_2)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Solare_2_3_5_3).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Solare_2_3_5_3)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Acustica_2_3_5_6).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Acustica_2_3_5_6)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Termoigrometrico_2_3_5_7).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Termoigrometrico_2_3_5_7)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Disassemblabilità_2_4_1).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Disassemblabilità_2_4_1)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.BACS_2_6_3).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.BACS_2_6_3)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Prestazione_DRM_2_4_2).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Prestazione_DRM_2_4_2)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Prestazione_Top_2_4_2).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Prestazione_Top_2_4_2)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Approvvigionamento_2_3_7).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Approvvigionamento_2_3_7)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Illuminazione_2_4_7).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Illuminazione_2_4_7)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Ventilazione_2_4_5).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Ventilazione_2_4_5)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Solare_2_4_8).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Solare_2_4_8)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Acustica_2_4_11).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Acustica_2_4_11)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Aria_2_4_9).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Aria_2_4_9)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Termoigrometrico_2_4_6).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Termoigrometrico_2_4_6)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.Disassemblabilità_2_4_14).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.Disassemblabilità_2_4_14)
            PanelVerifiche.Items.Add(bWork)
        End If

        If ListaVerifiche(Termolog.CAM.CRITERI_CAM.BACS_4_3_6).Enabled Then
            bWork = InitContainerPiastrella(Termolog.CAM.CRITERI_CAM.BACS_4_3_6)
            PanelVerifiche.Items.Add(bWork)
        End If

        ' Releases the last reference; the tiles themselves stay owned by ListaVerifiche.
        bWork = Nothing
        PanelVerifiche.EndUpdate()
    End Sub

    ''' <summary>
    ''' Creates the read-only text control only once and docks it in the acoustic panel; later calls
    ''' find it already set and do nothing.
    ''' </summary>
    Private Sub InitTextControl()
        On Error Resume Next

        If TxtControl_2356 Is Nothing Then
            TxtControl_2356 = New TXTextControl.TextControl
            TxtControl_2356.CreateControl()
            TxtControl_2356.EditMode = TXTextControl.EditMode.ReadOnly
            Panel_2356.Controls.Add(TxtControl_2356)
            TxtControl_2356.Dock = DockStyle.Fill
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Hides every result panel and the PanelCalcola placeholder, so exactly one can then be made
    ''' visible.
    ''' </summary>
    Private Sub NascondiTutto()
        On Error Resume Next

        PanelCalcola.Visible = False
        Panel_232.Visible = False
        Panel_232_Top.Visible = False
        Panel_233.Visible = False
        Panel_2351.Visible = False
        Panel_2352.Visible = False
        Panel_2353.Visible = False
        Panel_2356.Visible = False
        Panel_2357.Visible = False
        Panel_241.Visible = False
        Panel_248.Visible = False
        Panel_BACS.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the panel for a criterion: when the criterion has no result yet, PanelCalcola is shown
    ''' instead, except for BACS_4_3_6, which always opens the BACS panel.
    ''' </summary>
    Private Sub MostraRisultati(ByVal criterio As clCAM.CRITERI_CAM)
        On Error Resume Next

        NascondiTutto()

        ' se non esiste nessuna verifica, esci
        If Not VerificaCalcolata(criterio) AndAlso criterio <> CRITERI_CAM.BACS_4_3_6 Then
            PanelCalcola.Visible = True
            Exit Sub
        End If

        ' All panels are docked Fill in the same area, so BringToFront makes sure the visible one
        ' sits on top; AutoSizeHeight adjusts the grid's rows to the content now shown.
        Select Case criterio
            Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
                Panel_232.Visible = True
                Panel_232.BringToFront()
                Grid_Verifica_232.AutoSizeHeight()

            Case CRITERI_CAM.Prestazione_Top_2_3_2, CRITERI_CAM.Prestazione_Top_2_4_2
                Panel_232_Top.Visible = True
                Panel_232_Top.BringToFront()
                Grid_Verifica_232_Top.AutoSizeHeight()
                ' The Top performance chart is reloaded every time the panel is shown, so it
                ' reflects the current data.
                CtrChart_232_Top.ReloadGrafico(False)

            Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
                Panel_233.Visible = True
                Panel_233.BringToFront()
                Grid_Verifica_233.AutoSizeHeight()

            Case CRITERI_CAM.Illuminazione_2_3_5_1, CRITERI_CAM.Illuminazione_2_4_7
                Panel_2351.Visible = True
                Panel_2351.BringToFront()
                Grid_Verifica_2351.AutoSizeHeight()


            Case CRITERI_CAM.Ventilazione_2_3_5_2, CRITERI_CAM.Ventilazione_2_4_5
                Panel_2352.Visible = True
                Panel_2352.BringToFront()
                Grid_Verifica_2352.AutoSizeHeight()

            Case CRITERI_CAM.Solare_2_3_5_3
                Panel_2353.Visible = True
                Panel_2353.BringToFront()
                Grid_Verifica_2353.AutoSizeHeight()

            ' The acoustic result has no grid; its text control is created on demand before the
            ' panel is shown.
            Case CRITERI_CAM.Acustica_2_3_5_6, CRITERI_CAM.Acustica_2_4_11
                InitTextControl()
                Panel_2356.Visible = True
                Panel_2356.BringToFront()

            Case CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Aria_2_4_9, CRITERI_CAM.Termoigrometrico_2_4_6
                Panel_2357.Visible = True
                Panel_2357.BringToFront()
                Grid_Verifica_2357.AutoSizeHeight()

            Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
                Panel_241.Visible = True
                Panel_241.BringToFront()
                Grid_Verifica_241.AutoSizeHeight()
                ' The disassemblability panel holds both the recycled and the recyclable chart,
                ' and both are reloaded.
                CtrChart_241_Riciclabile.ReloadGrafico(False)
                CtrChart_241_Riciclo.ReloadGrafico(False)

            Case CRITERI_CAM.BACS_2_6_3, CRITERI_CAM.BACS_4_3_6
                Panel_BACS.Visible = True
                Panel_BACS.BringToFront()
                Grid_Verifica_BACS.AutoSizeHeight()

            Case CRITERI_CAM.Solare_2_4_8
                Panel_248.Visible = True
                Panel_248.BringToFront()
                Grid_Verifica_248.AutoSizeHeight()

        End Select

    End Sub

    ''' <summary>
    ''' Writes a state, and optionally a note, into a criterion's tile, loading the tiles first if
    ''' needed; an empty note leaves the tile's existing note unchanged.
    ''' </summary>
    Public Sub Verifica(ByVal criterio As clCAM.CRITERI_CAM, ByVal stato As BonusFiscali.clBonusFiscali.STATO_VERIFICA, Optional note As String = "")
        On Error Resume Next

        If ListaVerifiche Is Nothing Then ListaVerifiche = TaskVerifiche.Result

        If ListaVerifiche Is Nothing Then Exit Sub

        ' Every criterion has a tile, because InitPiastrelle adds one per enum value, so this
        ' lookup finds a key for any CRITERI_CAM value.
        With ListaVerifiche(criterio)
            .Verifica = stato
            If Not String.IsNullOrEmpty(note) Then .Note = note
        End With
    End Sub

    ''' <summary>
    ''' Exports only the selected criterion; with nothing selected it does nothing.
    ''' </summary>
    Public Sub Esporta()
        On Error Resume Next

        If Not VerificaSelezionata.HasValue Then Exit Sub

        EsportaRisultati(VerificaSelezionata)
    End Sub

    ''' <summary>
    ''' Builds the file name from the criterion's title with unsafe characters replaced by "_", adds
    ''' ".xls" and places it in the projects folder; acoustic results are saved through the text
    ''' control instead.
    ''' </summary>
    Private Sub EsportaRisultati(ByVal verifica As clCAM.CRITERI_CAM)
        On Error Resume Next

        ' The wait cursor is restored at the end of the method after the export call.
        Me.Cursor = Cursors.WaitCursor
        Dim nomeFile As String = Strumenti.ControlliStringhe.ControlloNomeFile(clCAM.Criterio_Titolo(verifica), "_") & ".xls"
        nomeFile = Path.Combine(Strumenti.Programma.Folder_Progetti, nomeFile)

        Select Case verifica
            Case clCAM.CRITERI_CAM.Acustica_2_3_5_6, clCAM.CRITERI_CAM.Acustica_2_4_11
                SalvaFile(TxtControl_2356)
            Case clCAM.CRITERI_CAM.BACS_2_6_3, clCAM.CRITERI_CAM.BACS_4_3_6
                ' BACS goes straight to Grid_BACS with a different EsportaXLS overload, taking
                ' converter options instead of the folder argument used for the other grids.
                Strumenti.Griglia.EsportaXLS(Grid_BACS, nomeFile, True, False, Syncfusion.GridExcelConverter.ConverterOptions.Default)
            Case Else
                Strumenti.Griglia.EsportaXLS(GridControl_Verifica(verifica), nomeFile, Strumenti.Programma.Folder_Progetti, False, True)
        End Select

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks for a target file and exports every shown, calculated criterion into one workbook while
    ''' a status window shows progress, then offers to open the result.
    ''' </summary>
    Public Sub EsportazioneCompleta()
        On Error Resume Next

        Dim fileName As String = ""

        ' Default name sits next to the current project file: a project named Casa gives "CAM
        ' Casa.xls" in the same folder.
        fileName = IO.Path.Combine(IO.Path.GetDirectoryName(Strumenti.Programma.PathRelXCorrente), "CAM " & IO.Path.GetFileNameWithoutExtension(Strumenti.Programma.PathRelXCorrente) & ".xls")

        Using saveDialog As New SaveFileDialog
            saveDialog.Filter = My.Resources.File_Excel_compatibile_xls_xls
            saveDialog.FileName = fileName
            saveDialog.OverwritePrompt = True
            saveDialog.Title = My.Resources.Esporta_in_formato_Excel_compa
            saveDialog.InitialDirectory = IO.Path.GetDirectoryName(fileName)
            If saveDialog.ShowDialog = DialogResult.OK Then
                Using status As New frmStatus
                    status.Text = My.Resources.Esportazione_dettagli_di_calco
                    status.StatoVisibile = True
                    status.AnnullaAbilitato = False
                    status.Show(Me)

                    EsportazioneCompleta(saveDialog.FileName, status)
                End Using

                ' The open prompt appears only if the file really exists after the export, so a
                ' failed save asks nothing.
                If IO.File.Exists(saveDialog.FileName) Then
                    If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then Process.Start(saveDialog.FileName)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes one worksheet per shown tile that is both calculated and enabled, in panel order,
    ''' copying that criterion's grid into the sheet.
    ''' </summary>
    Private Sub EsportazioneCompleta(ByVal fileName As String, Optional ByVal status As frmStatus = Nothing)
        On Error Resume Next

        ' The workbook is created with one sheet per shown tile; n is then reused as the index of
        ' the next sheet to fill.
        Dim n As Integer = NumVerifiche()

        If status IsNot Nothing Then status.Maximum = n

        Dim xlApp As New Syncfusion.XlsIO.ExcelEngine
        With xlApp.Excel
            .DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel97to2003
            Dim xlBook As Syncfusion.XlsIO.IWorkbook = .Workbooks.Create(n)
            Dim xlFoglio As Syncfusion.XlsIO.IWorksheet = Nothing

            n = 0

            ' Walks the panel items in display order and skips anything that is not a tile
            ' container.
            For i As Integer = 0 To PanelVerifiche.Items.Count - 1
                If TypeOf (PanelVerifiche.Items(i)) Is DevComponents.DotNetBar.ControlContainerItem Then
                    Dim it As DevComponents.DotNetBar.ControlContainerItem = PanelVerifiche.Items(i)
                    Dim v As clCAM.CRITERI_CAM = CType(it.Control, ctrPiastrellaCAM).VerificaCAM

                    If VerificaCalcolata(v) AndAlso ListaVerifiche(v).Enabled Then
                        If status IsNot Nothing Then status.Stato = Termolog.CAM.Criterio_Titolo(v)

                        ' Each exported criterion gets the next sheet and its sanitized title as
                        ' the sheet name.
                        xlFoglio = xlBook.Worksheets(n)
                        xlFoglio.Name = Termolog.Strumenti.ControlliStringhe.ControlloNomeFile(Termolog.CAM.Criterio_Titolo(v), "_")
                        ' Rows 1 to 1000 get a height of 20 before the grid is copied in.
                        For j As Integer = 1 To 1000
                            xlFoglio.SetRowHeight(j, 20)
                        Next

                        ' Lets the status window repaint between sheets.
                        Application.DoEvents()
                        ' Acoustic criteria have no grid, so their sheet is named but left empty.
                        If v <> CRITERI_CAM.Acustica_2_3_5_6 AndAlso v <> CRITERI_CAM.Acustica_2_4_11 Then
                            ' Numeric fields are set on the grid before the copy, so
                            ' SettaCampiNumerici must run before GridToExcel.
                            Strumenti.Griglia.SettaCampiNumerici(GridControl_Verifica(v))
                            Strumenti.Griglia.GridToExcel(GridControl_Verifica(v), xlFoglio)
                        End If
                        If status IsNot Nothing Then status.Avanza(1)

                        n += 1
                    End If
                    it = Nothing
                End If
            Next
            xlFoglio = Nothing

            xlBook.SaveAs(fileName)
            xlBook.Close()
            xlBook = Nothing

            xlApp.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Prints only the selected criterion; with nothing selected it does nothing.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next

        If Not VerificaSelezionata.HasValue Then
            Exit Sub
        Else
            StampaRisultati(VerificaSelezionata)
        End If
    End Sub

    Private Sub StampaRisultati(ByVal verifica As clCAM.CRITERI_CAM)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        Select Case verifica
            ' The acoustic result is saved through the text control rather than printed from a
            ' grid.
            Case clCAM.CRITERI_CAM.Acustica_2_3_5_6, clCAM.CRITERI_CAM.Acustica_2_4_11
                SalvaFile(TxtControl_2356)

            Case Else
                Strumenti.Griglia.Stampa(GridControl_Verifica(verifica))
        End Select
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SalvaFile(ByVal txText As TXTextControl.TextControl)
        On Error Resume Next

        ' The text control's Tag is passed as the second argument of the save call.
        Strumenti.GestoreTxtControl.SalvaFile(txText, txText.Tag)
    End Sub

    ''' <summary>
    ''' Fills the recycled-content and recyclable-content charts from a materials computation: one
    ''' bar per category split into the recycled and remaining weight, a per-category breakdown of
    ''' opaque elements, and overall percentages drawn against lower and upper limits.
    ''' </summary>
    Public Sub Grafico_Materiali(ByVal computo As Itaca.clComputo)
        On Error Resume Next

        ' The recycled chart is visible only when the project's DataDIA_CAM2022 flag is False.
        CtrChart_241_Riciclo.Visible = Not Archivi.ClGlobal.prog.DataDIA_CAM2022

        ' Both charts are emptied before the null check, so a missing computation leaves them
        ' empty rather than showing stale data.
        CtrChart_241_Riciclo.SvuotaGrafico()
        CtrChart_241_Riciclabile.SvuotaGrafico()


        If computo Is Nothing Then Exit Sub

        Dim nomeCategoria As String


        Dim categorie As New List(Of String)
        Dim serieCategorie As New Dictionary(Of String, List(Of Double))
        serieCategorie.Add("Riciclato", New List(Of Double))
        serieCategorie.Add("Non Riciclato", New List(Of Double))

        Dim serieOpache As New Dictionary(Of String, List(Of Tuple(Of String, Double, Double)))

        Dim serieCategorieRiciclabili As New Dictionary(Of String, List(Of Double))
        serieCategorieRiciclabili.Add("Riciclabile", New List(Of Double))
        serieCategorieRiciclabili.Add("Non Riciclabile", New List(Of Double))

        Dim serieOpacheRiciclabili As New Dictionary(Of String, List(Of Tuple(Of String, Double, Double)))

        For Each v As Itaca.clVoce In computo.Dizionario_Categorie.Values

            nomeCategoria = Archivi.Elementi.Materiale.CategoriaCAM_ToString(v.Categoria)

            categorie.Add(nomeCategoria)

            ' The second series is the remainder: a category weighing 100 with 30 recycled gives
            ' Riciclato 30 and Non Riciclato 70.
            serieCategorie("Riciclato").Add(v.PesoRiciclatoRound)
            serieCategorie("Non Riciclato").Add(v.PesoRound - v.PesoRiciclatoRound)

            serieCategorieRiciclabili("Riciclabile").Add(v.PesoRiciclabileRound)
            serieCategorieRiciclabili("Non Riciclabile").Add(v.PesoRound - v.PesoRiciclabileRound)

            ' Keyed by the category's display name, so two categories that map to the same name
            ' would collide on Add.
            serieOpache.Add(nomeCategoria, New List(Of Tuple(Of String, Double, Double)))
            serieOpacheRiciclabili.Add(nomeCategoria, New List(Of Tuple(Of String, Double, Double)))

            For Each o In computo.OpachePerCategoria(v.Categoria)
                ' Each tuple holds the element description, its recycled weight and the rest of
                ' its weight; the recyclable tuples follow the same layout.
                serieOpache(nomeCategoria).Add(New Tuple(Of String, Double, Double)(o.Descrizione, o.PesoRiciclatoRound, o.PesoRound - o.PesoRiciclatoRound))
                serieOpacheRiciclabili(nomeCategoria).Add(New Tuple(Of String, Double, Double)(o.Descrizione, o.PesoRiciclabileRound, o.PesoRound - o.PesoRiciclabileRound))
            Next
        Next

        ' Limits are given as percentages and turned into fractions: a limit of 15 becomes 0.15.
        Dim limiteInf As Double = Archivi.md_VerificheDiLegge.LIMITE_CAM_MateriaRiciclata(False) / 100.0
        Dim limiteSup As Double = Archivi.md_VerificheDiLegge.LIMITE_CAM_MateriaRiciclata(True) / 100.0

        ' The overall shares are percentages rounded to one decimal: 1234 recycled out of 5000 of
        ' opaque weight gives 24.68, shown as 24.7; the False and True variants are paired with
        ' the lower and upper limits.
        CtrChart_241_Riciclo.SetGrafico_CAM_Riciclo("Contenuto di riciclato", "Riciclato", categorie.ToArray, serieCategorie, serieOpache, Math.Round(computo(False) / computo.PesoOpache * 100, 1), limiteInf, Math.Round(computo(True) / computo.PesoOpache * 100, 1), limiteSup)

        limiteInf = Archivi.md_VerificheDiLegge.LIMITE_CAM_Disassemblabilità(False) / 100.0
        limiteSup = Archivi.md_VerificheDiLegge.LIMITE_CAM_Disassemblabilità(True) / 100.0

        CtrChart_241_Riciclabile.SetGrafico_CAM_Riciclo("Disassemblabilità - Contenuto di riciclabile", "Riciclabile", categorie.ToArray, serieCategorieRiciclabili, serieOpacheRiciclabili, Math.Round(computo.PesoOpacheSeRiciclabile(False) / computo.PesoOpache * 100, 1), limiteInf, Math.Round(computo.PesoOpacheSeRiciclabile(True) / computo.PesoOpache * 100, 1), limiteSup)

        ' Both charts are rendered after their data has been set.
        CtrChart_241_Riciclo.CaricaGrafico(False, "", 0.0F)
        CtrChart_241_Riciclabile.CaricaGrafico(False, "", 0.0F)

    End Sub

#Region "Salvataggio griglia"
    ''' <summary>
    ''' The numeric value of the criterion goes into the name, so a criterion with value 5 gives
    ''' "GridCAM_5.xml" in the given folder; SalvaGriglia and CaricaGriglia both use it, so they
    ''' always agree on the file.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal verifica As Termolog.CAM.CRITERI_CAM) As String
        On Error Resume Next

        Return IO.Path.Combine(FolderTemp, "GridCAM_" & verifica & ".xml")
    End Function

    ''' <summary>
    ''' Saves the criterion's grid to its temp file; when the grid shows detail rows they are
    ''' removed before saving and added back afterwards, so the file holds the grid without them.
    ''' </summary>
    Public Sub SalvaGriglia(ByVal verifica As CRITERI_CAM)
        On Error Resume Next

        Dim nomeFile As String = RecuperaNomeXML(Archivi.ClGlobal.folderTemp, verifica)
        Dim g As clGriglia_Verifiche = Grid_Verifica(verifica)

        If g.HaDettagli Then
            g.Tabella_CheckList_RimuoviDettagli()
            g.Grid.SaveBinary(nomeFile)
            g.Tabella_CheckList_AggiungiDettagli()
        Else
            g.Grid.SaveBinary(nomeFile)
        End If
        g = Nothing
    End Sub

    ''' <summary>
    ''' Replaces the criterion's grid model with the one saved by SalvaGriglia; updates are
    ''' suspended during the swap and the grid is refreshed afterwards so it repaints with the
    ''' loaded content.
    ''' </summary>
    Public Sub CaricaGriglia(ByVal verifica As CRITERI_CAM)
        On Error Resume Next

        Dim nomeFile As String = RecuperaNomeXML(Archivi.ClGlobal.folderTemp, verifica)
        Dim grid As Syncfusion.Windows.Forms.Grid.GridControl = Grid_Verifica(verifica).Grid

        grid.BeginUpdate(Syncfusion.Windows.Forms.BeginUpdateOptions.Invalidate)
        grid.Model = Syncfusion.Windows.Forms.Grid.GridModel.LoadBinary(nomeFile)
        grid.EndUpdate(True)
        grid.Refresh()
        grid = Nothing
    End Sub

#End Region

End Class
End Namespace
