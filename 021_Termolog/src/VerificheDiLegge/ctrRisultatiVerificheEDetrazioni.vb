' A WinForms user control that lists two families of check results as tiles and shows the grid of
' the selected tile. The families are tax-deduction checks keyed by
' clBonusFiscali.VERIFICHE_DETRAZIONE with ctrVerificaDetrazione tiles, and law checks keyed by
' E_TABELLE_VERIFICHE with ctrPiastrellaVerifica tiles. The constructor starts two background
' tasks that build a tile for each enum value, and New_Load or Verifica take the dictionaries from
' the tasks' Result the first time they are needed. New_Load sets which tiles are enabled and
' rebuilds the grouped layout in PanelVerifiche when enablement or the decree changes. Selecting a
' tile clears every other selection, shows that key's grid or PanelCalcola, and raises
' CambiataSelezione. Grids are created lazily and cached per key, and the same grids feed Excel
' export, printing and binary save and load under a temp folder.
Imports System.ComponentModel
Imports System.IO
Imports DevComponents.DotNetBar
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.BonusFiscali
Imports TERMOLOG.Strumenti

Namespace VerificheDiLegge
''' <summary>
''' Only the law-check members carry Implements clauses for IRisultatiVerifiche; the deduction
''' overloads of the indexer, Verifica, SalvaGriglia and CaricaGriglia are public members outside
''' that interface.
''' </summary>
Public Class ctrRisultatiVerificheEDetrazioni
    Implements IRisultatiVerifiche

    ''' <summary>
    ''' InitializeComponent has to run first, because InitForm styles designer-created panels. When
    ''' the constructor returns, the tile tasks started by InitForm may still be running, so the
    ''' dictionaries are not filled yet.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

#Region "Fields"
    ''' <summary>
    ''' Holds the decree seen by the last New_Load. A project whose decree differs from this
    ''' starting value forces a panel rebuild on the first load. MostraPiastrelle also reads it to
    ''' choose the title of the decree section.
    ''' </summary>
    Private DecretoCorrente As clProgetto.eDECRETO = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
    ''' <summary>
    ''' Stays Nothing until New_Load or Verifica copies TaskDetrazioni.Result into it, which is why
    ''' so many readers check it for Nothing first.
    ''' </summary>
    Private ListaDetrazioni As Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione)
    ''' <summary>
    ''' Created and started in InitForm; reading Result blocks the caller until the task finishes,
    ''' and rethrows if the task faulted.
    ''' </summary>
    Private TaskDetrazioni As Task(Of Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione))
    ''' <summary>
    ''' Lazily filled by Griglia_Detrazione, one clGriglia_Verifiche wrapper per key, wrapping the
    ''' GridControl cached in ListaGridControlDetrazioni.
    ''' </summary>
    Private ListaGriglieDetrazioni As Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, clGriglia_Verifiche)
    ''' <summary>
    ''' Lazily filled by GridControl_Detrazione; each control is added hidden to the right pane on
    ''' first request and is never removed.
    ''' </summary>
    Private ListaGridControlDetrazioni As Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, GridControl)

    ''' <summary>
    ''' Written by the host through VerificaRichiesta, and read by New_Load to decide which law
    ''' tiles are enabled; a key that is absent reads as False.
    ''' </summary>
    Private ListaVerificaRichiesta As New Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, Boolean)
    ''' <summary>
    ''' The law-check counterpart of ListaDetrazioni: Nothing until taken from TaskVerifiche.Result
    ''' by New_Load or Verifica.
    ''' </summary>
    Private ListaVerifiche As Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ctrPiastrellaVerifica)
    Private TaskVerifiche As Task(Of Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ctrPiastrellaVerifica))
    ''' <summary>
    ''' Lazy per-key caches for the law-check grids, filled by Griglia_Verifica and
    ''' GridControl_Verifica in the same way as the deduction caches.
    ''' </summary>
    Private ListaGriglieVerifiche As Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, clGriglia_Verifiche)
    Private ListaGridControlVerifiche As Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, GridControl)
#End Region

#Region "Properties"
    ''' <summary>
    ''' Counts tiles of both families whose state is NonVerificato, without looking at Enabled. It
    ''' returns 0 before the dictionaries are loaded.
    ''' </summary>
    Public ReadOnly Property ContaNonVerificati As Integer
        Get
            Dim count As Integer = 0

            If ListaDetrazioni IsNot Nothing Then
                For Each piastrella In ListaDetrazioni.Values
                    ' The Progetto tile is added to the panel only when SuperBonusCertificatore is
                    ' set, so without that flag its state is left out of the count.
                    If piastrella.VerificaDetrazione = clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto AndAlso Not ClGlobal.prog.SuperBonusCertificatore Then
                        Continue For
                    End If
                    If piastrella.Verifica = clBonusFiscali.STATO_VERIFICA.NonVerificato Then count += 1
                Next
            End If

            If ListaVerifiche IsNot Nothing Then
                For Each piastrella In ListaVerifiche.Values
                    If piastrella.Verifica = clBonusFiscali.STATO_VERIFICA.NonVerificato Then count += 1
                Next
            End If

            Return count
        End Get
    End Property

    'ritorna nothing se non è selezionata una verifica
    Public ReadOnly Property VerificaDetrazioniSelezionata As clBonusFiscali.VERIFICHE_DETRAZIONE?
        Get
            ' Returns the key of the first deduction tile found with Selected set, as a nullable,
            ' and Nothing before loading or when no deduction tile is selected.
            If ListaDetrazioni Is Nothing Then Return Nothing
            For Each ver In ListaDetrazioni.Values
                If ver.Selected Then Return ver.VerificaDetrazione
            Next
            Return Nothing
        End Get
    End Property

    'ritorna nothing se non è selezionata una verifica
    Public ReadOnly Property VerificaSelezionata As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE?
        Get
            If ListaVerifiche Is Nothing Then Return Nothing
            For Each ver In ListaVerifiche.Values
                ' On ctrPiastrellaVerifica, the property named VerificaDetrazione holds the
                ' E_TABELLE_VERIFICHE key assigned in InitPiastrellaVerifica.
                If ver.Selected Then Return ver.VerificaDetrazione
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The two Default indexers overload on the key's enum type, so control(key) resolves by which
    ''' enum is passed. Both give Nothing when tiles aren't loaded or the key has no tile.
    ''' </summary>
    Default Public ReadOnly Property StatoVerifica(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) As clBonusFiscali.STATO_VERIFICA?
        Get
            If ListaDetrazioni Is Nothing Then
                Return Nothing
            ElseIf ListaDetrazioni.ContainsKey(verifica) Then
                Return ListaDetrazioni(verifica).Verifica
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The interface's indexer: the state of the law tile for this key, or Nothing when it is
    ''' unknown or not loaded.
    ''' </summary>
    Default Public ReadOnly Property StatoVerifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As clBonusFiscali.STATO_VERIFICA? Implements IRisultatiVerifiche.StatoVerifica
        Get
            If ListaVerifiche Is Nothing Then
                Return Nothing
            ElseIf ListaVerifiche.ContainsKey(verifica) Then
                Return ListaVerifiche(verifica).Verifica
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Any state other than ND counts as calculated, NonVerificato included.
    ''' </summary>
    Private ReadOnly Property VerificaDetrazioniCalcolata(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) As Boolean
        Get
            If ListaDetrazioni Is Nothing Then Return False

            ' The scan over the tiles gives the same answer as a keyed lookup, because
            ' InitPiastrellaDetrazione sets each tile's VerificaDetrazione to its own dictionary
            ' key.
            For Each ver In ListaDetrazioni.Values
                If ver.VerificaDetrazione = verifica Then
                    Return (ver.Verifica <> clBonusFiscali.STATO_VERIFICA.ND)
                End If
            Next

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Same rule for law tiles: only ND means not calculated, so a NonVerificato result still
    ''' counts as calculated and gets its grid shown. Returns False when not loaded or the key is
    ''' missing.
    ''' </summary>
    Private ReadOnly Property VerificaCalcolata(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Boolean
        Get
            If ListaVerifiche Is Nothing Then Return False

            For Each ver In ListaVerifiche.Values
                If ver.VerificaDetrazione = verifica Then
                    Return (ver.Verifica <> clBonusFiscali.STATO_VERIFICA.ND)
                End If
            Next

            Return False
        End Get
    End Property

    ''' <summary>
    ''' On first use for a key, wraps the GridControl from GridControl_Detrazione, creating that
    ''' control too if needed. It wires the wrapper's Dettagli button and link label to handlers
    ''' that act on the current tile selection, not on this key.
    ''' </summary>
    Public ReadOnly Property Griglia_Detrazione(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) As clGriglia_Verifiche
        Get
            If ListaGriglieDetrazioni Is Nothing Then ListaGriglieDetrazioni = New Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, clGriglia_Verifiche)

            If Not ListaGriglieDetrazioni.ContainsKey(verifica) Then
                Dim controllo As New clGriglia_Verifiche(GridControl_Detrazione(verifica))
                AddHandler controllo.ButtonDettagliClicked, AddressOf butDettagli_Click
                AddHandler controllo.LinkLabelClicked, AddressOf Grid_LinkLabelClicked
                ListaGriglieDetrazioni.Add(verifica, controllo)
            End If

            Return ListaGriglieDetrazioni(verifica)
        End Get
    End Property

    ''' <summary>
    ''' Hidden from the designer and from serialization; it is built on demand at run time exactly
    ''' like Griglia_Detrazione, but from the law-check caches.
    ''' </summary>
    <Category("Aspetto")>
    <Browsable(False)>
    <Description("Ritorna la griglia di tipo E_TABELLE_VERIFICHE.")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    ReadOnly Property Griglia_Verifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As clGriglia_Verifiche Implements IRisultatiVerifiche.Grid_Verifica
        Get
            If ListaGriglieVerifiche Is Nothing Then ListaGriglieVerifiche = New Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, clGriglia_Verifiche)

            If Not ListaGriglieVerifiche.ContainsKey(verifica) Then
                Dim controllo As New clGriglia_Verifiche(GridControl_Verifica(verifica))
                AddHandler controllo.ButtonDettagliClicked, AddressOf butDettagli_Click
                AddHandler controllo.LinkLabelClicked, AddressOf Grid_LinkLabelClicked
                ListaGriglieVerifiche.Add(verifica, controllo)
            End If

            Return ListaGriglieVerifiche(verifica)
        End Get
    End Property

    ''' <summary>
    ''' A new grid is docked to the top of SplitContainerRisultati.Panel2 and starts hidden.
    ''' NascondiTutto and MostraRisultati then toggle Visible, so at most one grid is meant to be on
    ''' screen at a time.
    ''' </summary>
    Public ReadOnly Property GridControl_Detrazione(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) As GridControl
        Get
            If ListaGridControlDetrazioni Is Nothing Then ListaGridControlDetrazioni = New Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, GridControl)

            If Not ListaGridControlDetrazioni.ContainsKey(verifica) Then
                Dim controllo As New GridControl
                controllo.Dock = DockStyle.Top
                controllo.Visible = False
                SplitContainerRisultati.Panel2.Controls.Add(controllo)
                ListaGridControlDetrazioni.Add(verifica, controllo)
            End If

            Return ListaGridControlDetrazioni(verifica)
        End Get
    End Property

    ''' <summary>
    ''' Mirrors GridControl_Detrazione for law-check keys, sharing the same right-hand panel.
    ''' </summary>
    Public ReadOnly Property GridControl_Verifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As GridControl
        Get
            If ListaGridControlVerifiche Is Nothing Then ListaGridControlVerifiche = New Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, GridControl)

            If Not ListaGridControlVerifiche.ContainsKey(verifica) Then
                Dim controllo As New GridControl
                controllo.Dock = DockStyle.Top
                controllo.Visible = False
                SplitContainerRisultati.Panel2.Controls.Add(controllo)
                ListaGridControlVerifiche.Add(verifica, controllo)
            End If

            Return ListaGridControlVerifiche(verifica)
        End Get
    End Property

    ''' <summary>
    ''' Reading an unknown key returns False without adding it, while writing adds or overwrites.
    ''' Svuota resets every known key to False rather than removing it.
    ''' </summary>
    Public Property VerificaRichiesta(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Boolean Implements IRisultatiVerifiche.VerificaRichiesta
        Get
            If Not ListaVerificaRichiesta.ContainsKey(verifica) Then
                Return False
            Else
                Return ListaVerificaRichiesta(verifica)
            End If
        End Get
        Set(value As Boolean)
            If ListaVerificaRichiesta.ContainsKey(verifica) Then
                ListaVerificaRichiesta(verifica) = value
            Else
                ListaVerificaRichiesta.Add(verifica, value)
            End If
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' The four Mostra events hand the host a key to show details or analysis for; this control
    ''' does not open any view itself.
    ''' </summary>
    Public Delegate Sub MostraDettagliDetrazioneEventHandler(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
    Public Event MostraDettagliDetrazione As MostraDettagliDetrazioneEventHandler

    Public Delegate Sub MostraAnalisiDetrazioneEventHandler(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
    Public Event MostraAnalisiDetrazione As MostraAnalisiDetrazioneEventHandler

    Public Delegate Sub MostraDettagliVerificaEventHandler(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
    Public Event MostraDettagliVerifica As MostraDettagliVerificaEventHandler

    Public Delegate Sub MostraAnalisiVerificaEventHandler(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
    Public Event MostraAnalisiVerifica As MostraAnalisiVerificaEventHandler

    ''' <summary>
    ''' Raised by both selection handlers after the right pane has been updated.
    ''' </summary>
    Public Delegate Sub CambiataSelezioneEventHandler()
    Public Event CambiataSelezione As CambiataSelezioneEventHandler

#End Region

#Region "Methods"
    'Gestisce la selezione della verifica
    Private Sub VerificaDetrazione_SelectedChanged(sender As Object, verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
        ' With On Error Resume Next, a failure in any step is skipped and the remaining steps
        ' still run.
        On Error Resume Next
        If ListaDetrazioni Is Nothing Then Exit Sub

        'toglie la selezione a tutte le altre verifiche tranne se stessa
        For Each ver In ListaDetrazioni.Values
            If ver.VerificaDetrazione <> verifica Then
                ver.Selected = False
            End If
        Next

        'toglie la selezione a tutte le verifiche
        If ListaVerifiche IsNot Nothing Then
            For Each verifiche In ListaVerifiche.Values
                verifiche.Selected = False
            Next
        End If
        ' The handler does not read the sender's Selected value, so it shows the result of this
        ' key whichever way the tile changed.
        MostraRisultati(verifica)

        RaiseEvent CambiataSelezione()
    End Sub

    ''' <summary>
    ''' Mirror of VerificaDetrazione_SelectedChanged: it keeps only this law tile's selection,
    ''' clears all deduction tiles, then shows the results and raises CambiataSelezione.
    ''' </summary>
    Private Sub Verifica_SelectedChanged(sender As Object, verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        If ListaVerifiche Is Nothing Then Exit Sub

        'toglie la selezione a tutte le altre verifiche tranne se stessa
        For Each ver In ListaVerifiche.Values
            If ver.VerificaDetrazione <> verifica Then
                ver.Selected = False
            End If
        Next

        'toglie la selezione a tutte le detrazioni
        If ListaDetrazioni IsNot Nothing Then
            For Each detrazione In ListaDetrazioni.Values
                detrazione.Selected = False
            Next
        End If
        MostraRisultati(verifica)
        RaiseEvent CambiataSelezione()
    End Sub

    ''' <summary>
    ''' Forwards a tile's Analisi request to the host unchanged; Verifica_Analisi does the same for
    ''' law tiles.
    ''' </summary>
    Private Sub VerificaDetrazione_Analisi(sender As Object, verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
        On Error Resume Next
        RaiseEvent MostraAnalisiDetrazione(verifica)
    End Sub

    Private Sub Verifica_Analisi(sender As Object, verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        RaiseEvent MostraAnalisiVerifica(verifica)
    End Sub

    ''' <summary>
    ''' Shared by the Dettagli button of every grid. A selected deduction tile takes precedence over
    ''' a law tile, and nothing is raised when no tile is selected.
    ''' </summary>
    Private Sub butDettagli_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        If VerificaDetrazioniSelezionata IsNot Nothing Then
            RaiseEvent MostraDettagliDetrazione(VerificaDetrazioniSelezionata.Value)
        ElseIf VerificaSelezionata IsNot Nothing Then
            RaiseEvent MostraDettagliVerifica(VerificaSelezionata.Value)
        End If
    End Sub

    ''' <summary>
    ''' Only the link text "ANALISI" is acted on, with the same deduction-before-law precedence as
    ''' the Dettagli button.
    ''' </summary>
    Private Sub Grid_LinkLabelClicked(link As String)
        On Error Resume Next
        If link = "ANALISI" Then
            If VerificaDetrazioniSelezionata IsNot Nothing Then
                RaiseEvent MostraAnalisiDetrazione(VerificaDetrazioniSelezionata.Value)
            ElseIf VerificaSelezionata IsNot Nothing Then
                RaiseEvent MostraAnalisiVerifica(VerificaSelezionata.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the listed keys of both families to ND, so VerificaCalcolata turns False and
    ''' MostraRisultati shows PanelCalcola. Keys not named here keep their state. The first call may
    ''' block on the task results through Verifica.
    ''' </summary>
    Public Sub Svuota()
        On Error Resume Next

        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, clBonusFiscali.STATO_VERIFICA.ND)

        ' Deduction tiles are re-enabled after the reset while law tiles keep their Enabled value;
        ' New_Load recomputes both.
        If ListaDetrazioni IsNot Nothing Then
            For Each detrazione In ListaDetrazioni.Values
                detrazione.Enabled = True
            Next
        End If

        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna, clBonusFiscali.STATO_VERIFICA.ND)
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte, clBonusFiscali.STATO_VERIFICA.ND)

        ' The loop iterates a copy of the keys, because each assignment writes into
        ' ListaVerificaRichiesta and changing the dictionary while enumerating its Keys would
        ' throw.
        ListaVerificaRichiesta.Keys.ToList.ForEach(Sub(p) Me.VerificaRichiesta(p) = False)
    End Sub

    ''' <summary>
    ''' Call VerificaRichiesta for the law checks before this method, because their Enabled values
    ''' come from it; deduction tiles ask clBonusFiscali.Verifica_Richiesta with the scenario and
    ''' project. For example, if Muffa's requirement goes from False to True, cambiomodello becomes
    ''' True and the panel is rebuilt.
    ''' </summary>
    Public Sub New_Load(ScenarioCollettivo As Certificazione.Scenario, progetto As clProgetto)
        On Error Resume Next

        ' If the task faulted, reading Result throws and On Error Resume Next skips the
        ' assignment, leaving the dictionary Nothing, and the next line then exits.
        If ListaDetrazioni Is Nothing Then ListaDetrazioni = TaskDetrazioni.Result
        If ListaDetrazioni Is Nothing Then Exit Sub

        If ListaVerifiche Is Nothing Then ListaVerifiche = TaskVerifiche.Result
        If ListaVerifiche Is Nothing Then Exit Sub

        'Settaggio delle detrazzioni
        Dim cambiomodello As Boolean = False

        For Each detrazione As clBonusFiscali.VERIFICHE_DETRAZIONE In ListaDetrazioni.Keys
            Dim richiesto As Boolean = clBonusFiscali.Verifica_Richiesta(detrazione, ScenarioCollettivo, progetto)
            ' The comparison with the old Enabled value must happen before the assignment below,
            ' otherwise no change would ever be seen.
            cambiomodello = (cambiomodello OrElse (richiesto <> ListaDetrazioni(detrazione).Enabled))
            ListaDetrazioni(detrazione).Enabled = richiesto
        Next

        'Settaggio delle verifiche
        For Each tabella As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE In ListaVerifiche.Keys
            Dim richiesto As Boolean = VerificaRichiesta(tabella)
            cambiomodello = (cambiomodello OrElse (richiesto <> ListaVerifiche(tabella).Enabled))
            ListaVerifiche(tabella).Enabled = richiesto
        Next

        ' The decree comparison has to precede the assignment to DecretoCorrente, which also feeds
        ' the section title built in MostraPiastrelle.
        If DecretoCorrente <> progetto.Decreto Then cambiomodello = True
        DecretoCorrente = progetto.Decreto

        ' An empty panel forces a build even when nothing changed, which covers the first load.
        If NumVerifiche() = 0 OrElse cambiomodello Then MostraPiastrelle()
        PanelNoRisultati.Visible = (NumVerifiche() = 0)
    End Sub

    ''' <summary>
    ''' Counts only tiles, not the group header LabelItems. For example, one section with a header
    ''' and two tiles holds three items and returns 2.
    ''' </summary>
    Public Function NumVerifiche() As Integer
        On Error Resume Next

        If PanelVerifiche.Items.Count = 0 Then Return 0
        Dim count As Integer = PanelVerifiche.Items.OfType(Of ControlContainerItem).Count
        Return count
    End Function

    ''' <summary>
    ''' Redraws the grid of the current selection, for instance after results were recalculated. The
    ''' law selection is handled second, so it is the one on screen if both kinds are selected.
    ''' </summary>
    Public Sub RefreshVerifica()
        On Error Resume Next

        If ListaDetrazioni IsNot Nothing Then
            If VerificaDetrazioniSelezionata IsNot Nothing Then
                MostraRisultati(VerificaDetrazioniSelezionata.Value)
            End If
        End If

        If ListaVerifiche IsNot Nothing Then
            If VerificaSelezionata IsNot Nothing Then
                MostraRisultati(VerificaSelezionata.Value)
            End If
        End If

        PanelNoRisultati.Visible = (NumVerifiche() = 0)
    End Sub

    ''' <summary>
    ''' Index 1 is used because MostraPiastrelle adds a group header at index 0 before the tiles of
    ''' the first section. If item 1 is another header, nothing is selected.
    ''' </summary>
    Public Sub SelectPrimaVerifica()
        On Error Resume Next

        If ListaDetrazioni IsNot Nothing Then
            For Each ver In ListaDetrazioni.Values
                ver.Selected = False
            Next
        End If

        If ListaVerifiche IsNot Nothing Then
            For Each ver In ListaVerifiche.Values
                ver.Selected = False
            Next
        End If

        If NumVerifiche() > 0 AndAlso TypeOf PanelVerifiche.Items(1) Is ControlContainerItem Then
            With CType(PanelVerifiche.Items(1), ControlContainerItem)
                If TypeOf .Control Is ctrVerificaDetrazione Then CType(.Control, ctrVerificaDetrazione).Selected = True
                If TypeOf .Control Is ctrPiastrellaVerifica Then CType(.Control, ctrPiastrellaVerifica).Selected = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' The tile dictionaries are built on the two tasks while the panels are styled here.
    ''' PanelNoRisultati covers the view until New_Load or RefreshVerifica finds tiles in the panel.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ' Constructing a Task and calling Start schedules it on the default scheduler. The results
        ' are collected later through Result, never awaited.
        TaskDetrazioni = New Task(Of Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione))(Function() InitPiastrelleDetrazioni())
        TaskDetrazioni.Start()

        TaskVerifiche = New Task(Of Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ctrPiastrellaVerifica))(Function() InitPiastrelleVerifiche())
        TaskVerifiche.Start()

        PanelVerifiche.BackColor = CostantiColori.GRIGIO_230
        PanelVerifiche.Style = eDotNetBarStyle.VS2010
        PanelVerifiche.LayoutOrientation = eOrientation.Vertical
        PanelVerifiche.ItemSpacing = 2
        PanelVerifiche.Margin = New System.Windows.Forms.Padding(0)
        PanelVerifiche.BackgroundStyle.Border = eStyleBorderType.None
        PanelVerifiche.BackgroundStyle.Class = String.Empty
        PanelVerifiche.AutoScroll = True

        PanelCalcola.Dock = DockStyle.Fill
        PanelCalcola.Visible = False

        SplitContainerRisultati.SplitterDistance = 420
        SplitContainerRisultati.Panel2.Padding = New System.Windows.Forms.Padding(10, 15, 0, 0)
        SplitContainerRisultati.Panel2.AutoScroll = True

        PanelNoRisultati.Visible = True
        PanelNoRisultati.BringToFront()

    End Sub

    ''' <summary>
    ''' Builds one tile per value of VERIFICHE_DETRAZIONE. There is no error handler here, so an
    ''' exception faults the task and resurfaces where Result is read.
    ''' </summary>
    Private Function InitPiastrelleDetrazioni() As Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione)
        Dim piastrelle As New Dictionary(Of clBonusFiscali.VERIFICHE_DETRAZIONE, ctrVerificaDetrazione)

        For Each i As clBonusFiscali.VERIFICHE_DETRAZIONE In [Enum].GetValues(GetType(clBonusFiscali.VERIFICHE_DETRAZIONE))
            Dim piastrella As ctrVerificaDetrazione = InitPiastrellaDetrazione(i)
            piastrelle.Add(i, piastrella)
        Next

        Return piastrelle
    End Function

    ''' <summary>
    ''' The &amp; operator turns the enum into its numeric value, so a key with value 3 produces the
    ''' name "piastrella_D3".
    ''' </summary>
    Private Function InitPiastrellaDetrazione(i As clBonusFiscali.VERIFICHE_DETRAZIONE) As ctrVerificaDetrazione
        On Error Resume Next

        Dim controllo As New ctrVerificaDetrazione
        controllo.Name = "piastrella_D" & i
        controllo.VerificaDetrazione = i
        controllo.Dock = DockStyle.Top
        'questa riga attiva il ridimensionamento sulla label
        controllo.AutoSize = True
        ' The handlers are attached when the tile is created, so tiles built on the task still
        ' report selection and analysis to this control.
        AddHandler controllo.SelectedChanged, AddressOf VerificaDetrazione_SelectedChanged
        AddHandler controllo.Analisi, AddressOf VerificaDetrazione_Analisi

        Return controllo
    End Function

    ''' <summary>
    ''' Wraps the existing tile from ListaDetrazioni in a new ControlContainerItem. A rebuild clears
    ''' the panel items but reuses the same tile controls, so their state and selection survive.
    ''' </summary>
    Private Function InitContainerPiastrellaDetrazione(i As clBonusFiscali.VERIFICHE_DETRAZIONE) As ControlContainerItem
        On Error Resume Next
        Dim containerItem As New ControlContainerItem
        containerItem.Control = ListaDetrazioni(i)

        Return containerItem
    End Function

    ''' <summary>
    ''' Builds one ctrPiastrellaVerifica for each value of E_TABELLE_VERIFICHE, keyed by that value,
    ''' with the same fault behaviour as the deduction task.
    ''' </summary>
    Private Function InitPiastrelleVerifiche() As Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ctrPiastrellaVerifica)
        Dim piastrelle As New Dictionary(Of clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, ctrPiastrellaVerifica)

        For Each i As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE In [Enum].GetValues(GetType(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE))
            Dim piastrella As ctrPiastrellaVerifica = InitPiastrellaVerifica(i)
            piastrelle.Add(i, piastrella)
        Next

        Return piastrelle
    End Function

    ''' <summary>
    ''' Like InitPiastrellaDetrazione but with the prefix "piastrella_V" and no error handler, so a
    ''' failure faults TaskVerifiche.
    ''' </summary>
    Private Function InitPiastrellaVerifica(i As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As ctrPiastrellaVerifica
        Dim controllo As New ctrPiastrellaVerifica
        controllo.Name = "piastrella_V" & i
        controllo.VerificaDetrazione = i
        controllo.Dock = DockStyle.Top
        'questa riga attiva il ridimensionamento sulla label
        controllo.AutoSize = True
        AddHandler controllo.SelectedChanged, AddressOf Verifica_SelectedChanged
        AddHandler controllo.Analisi, AddressOf Verifica_Analisi

        Return controllo
    End Function

    ''' <summary>
    ''' Wraps the cached law tile for the key in a fresh container item for the panel.
    ''' </summary>
    Private Function InitContainerPiastrellaVerifica(i As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As ControlContainerItem
        On Error Resume Next
        Dim containerItem As New ControlContainerItem
        containerItem.Control = ListaVerifiche(i)

        Return containerItem
    End Function

    ''' <summary>
    ''' Creates a section header; NumVerifiche and the export skip these because they are not
    ''' ControlContainerItem.
    ''' </summary>
    Private Function InitGruppo(titolo As String) As LabelItem
        'label di titolo gruppo
        On Error Resume Next
        Dim labelGruppo As New LabelItem
        labelGruppo.Text = titolo
        labelGruppo.Font = clFont.FontStandard(10, False)
        labelGruppo.PaddingLeft = 15
        labelGruppo.PaddingTop = 10
        Return labelGruppo
    End Function

    ''' <summary>
    ''' Called from New_Load once both dictionaries are loaded. It has no error handler and indexes
    ''' both dictionaries directly. There are four sections in a fixed order, and a section header
    ''' is added only when at least one of its tiles is enabled.
    ''' </summary>
    Private Sub MostraPiastrelle()
        'mostra le piastrelle
        PanelVerifiche.BeginUpdate()
        PanelVerifiche.Items.Clear()

        Dim containerItem As ControlContainerItem
        Dim itemGruppo As LabelItem

        'Sezione analisi preliminari
        If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Enabled OrElse _
            ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Enabled Then

            Dim gruppo As String = "Analisi preliminari"
            itemGruppo = InitGruppo(gruppo)
            PanelVerifiche.Items.Add(itemGruppo)

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a)
                PanelVerifiche.Items.Add(containerItem)
            End If
        End If

        'Sezione verifiche decreto
        If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).Enabled OrElse
           ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Enabled OrElse
           ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Enabled OrElse
           ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Enabled OrElse
           ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Enabled OrElse
           ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Enabled Then

            'estrapola la denominazione del decreto per il titolo della sezione
            Dim nomeDecreto As String = String.Empty
            ' The minimum-requirements and Lombardia 3868 decrees have fixed titles. Other decrees
            ' take their title from the project and keep only the text before the first colon:
            ' "Name: detail" becomes "Name".
            If DecretoCorrente = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX Then
                nomeDecreto = "Decreto Requisiti Minimi"
            ElseIf DecretoCorrente = clProgetto.eDECRETO.Legge90_LOMBARDIA Then
                nomeDecreto = "Regione Lombardia D.G.R. 3868"
            Else
                ' Here the title comes from ClGlobal.prog rather than from the progetto passed to
                ' New_Load.
                nomeDecreto = clDati.DECRETO_Da_Enum_a_String(ClGlobal.prog.Decreto, ClGlobal.prog.IsVerificatoMotoreCENED2)
                If nomeDecreto.Contains(":") Then nomeDecreto = nomeDecreto.Remove(nomeDecreto.IndexOf(":"))
            End If

            Dim gruppo As String = "Verifiche " & nomeDecreto
            itemGruppo = InitGruppo(gruppo)
            PanelVerifiche.Items.Add(itemGruppo)

            ' An enabled Progetto key opens the section even without SuperBonusCertificatore. In
            ' that case its own tile is left out, but the law tiles from MostraPiastrelleProgetto
            ' are still added.
            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).Enabled Then
                If ClGlobal.prog.SuperBonusCertificatore Then
                    'mostra verifiche solo per superbonus
                    containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto)
                    PanelVerifiche.Items.Add(containerItem)
                End If
                'mostra piastrelle per gli altri decreti
                MostraPiastrelleProgetto()
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp)
                PanelVerifiche.Items.Add(containerItem)
            End If
        End If

        'Sezione verifiche decreto
        If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Enabled OrElse
            ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Enabled OrElse
            ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Enabled OrElse
            ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Enabled Then

            Dim gruppo As String = "Verifiche Decreto Requisiti Tecnici"
            itemGruppo = InitGruppo(gruppo)
            PanelVerifiche.Items.Add(itemGruppo)

            ' The order of the Add calls, not the order of the condition above, sets the display
            ' order; SelectPrimaVerifica and the full export follow it too.
            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore)
                PanelVerifiche.Items.Add(containerItem)
            End If
        End If

        'Sezione altre verifiche
        If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).Enabled OrElse
            ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Enabled OrElse
            ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).Enabled OrElse
            ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).Enabled Then

            Dim gruppo As String = "Altre verifiche"
            itemGruppo = InitGruppo(gruppo)
            PanelVerifiche.Items.Add(itemGruppo)

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna)
                PanelVerifiche.Items.Add(containerItem)
            End If

            If ListaDetrazioni(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).Enabled Then
                containerItem = InitContainerPiastrellaDetrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte)
                PanelVerifiche.Items.Add(containerItem)
            End If
        End If

        ' EndUpdate closes the BeginUpdate at the top, so the panel lays out once after all items
        ' are added.
        containerItem = Nothing
        itemGruppo = Nothing
        PanelVerifiche.EndUpdate()

    End Sub

    ''' <summary>
    ''' Adds the enabled law tiles, with no header of their own, right after the Progetto tile's
    ''' position in the decree section. This is its only caller path, so law tiles appear only when
    ''' Progetto is enabled.
    ''' </summary>
    Private Sub MostraPiastrelleProgetto()
        Dim containerItem As ControlContainerItem
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162)
            PanelVerifiche.Items.Add(containerItem)
        End If

        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna)
            PanelVerifiche.Items.Add(containerItem)
        End If
        If ListaVerifiche(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte).Enabled Then
            containerItem = InitContainerPiastrellaVerifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte)
            PanelVerifiche.Items.Add(containerItem)
        End If

        containerItem = Nothing
    End Sub

    ''' <summary>
    ''' Looping over the enums through the grid getters creates, hidden, any grid not yet made. The
    ''' first display therefore builds a GridControl for every key of both families.
    ''' </summary>
    Private Sub NascondiTutto()
        On Error Resume Next
        PanelCalcola.Visible = False
        For Each ver As clBonusFiscali.VERIFICHE_DETRAZIONE In [Enum].GetValues(GetType(clBonusFiscali.VERIFICHE_DETRAZIONE))
            GridControl_Detrazione(ver).Visible = False
        Next

        For Each ver As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE In [Enum].GetValues(GetType(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE))
            GridControl_Verifica(ver).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' ND shows PanelCalcola, and any other state shows this key's grid with its height fitted to
    ''' its rows.
    ''' </summary>
    Private Sub MostraRisultati(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
        'mostra la relativa verifica di detrazioni se calcolata
        'se la verifica non e stata calcolata mostra il pannello vuoto
        On Error Resume Next
        NascondiTutto()

        If Not VerificaDetrazioniCalcolata(verifica) Then
            PanelCalcola.Visible = True
        Else
            GridControl_Detrazione(verifica).Visible = True
            Griglia_Detrazione(verifica).AutoSizeHeight()
        End If
    End Sub

    ''' <summary>
    ''' Law-check overload with the same logic, deciding through VerificaCalcolata and the law-check
    ''' grid caches.
    ''' </summary>
    Private Sub MostraRisultati(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        'mostra la relativa verifica se calcolata
        'se la verifica non e stata calcolata mostra il pannello vuoto
        On Error Resume Next
        NascondiTutto()

        If Not VerificaCalcolata(verifica) Then
            PanelCalcola.Visible = True
        Else
            GridControl_Verifica(verifica).Visible = True
            Griglia_Verifica(verifica).AutoSizeHeight()
        End If
    End Sub

    ''' <summary>
    ''' May be called before New_Load; the first call waits on TaskDetrazioni.Result. An empty note
    ''' keeps the tile's previous note, and an unknown key fails quietly under On Error Resume Next.
    ''' </summary>
    Public Sub Verifica(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE, stato As clBonusFiscali.STATO_VERIFICA, Optional note As String = "")
        On Error Resume Next
        If ListaDetrazioni Is Nothing Then ListaDetrazioni = TaskDetrazioni.Result
        If ListaDetrazioni Is Nothing Then Exit Sub

        With ListaDetrazioni(verifica)
            .Verifica = stato
            If Not String.IsNullOrEmpty(note) Then .Note = note
        End With
    End Sub

    ''' <summary>
    ''' Interface version for law tiles: it waits on TaskVerifiche if needed, then sets the state
    ''' and, when not empty, the note.
    ''' </summary>
    Public Sub Verifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, stato As clBonusFiscali.STATO_VERIFICA, Optional note As String = "") Implements IRisultatiVerifiche.Verifica
        On Error Resume Next
        If ListaVerifiche Is Nothing Then ListaVerifiche = TaskVerifiche.Result
        If ListaVerifiche Is Nothing Then Exit Sub

        With ListaVerifiche(verifica)
            .Verifica = stato
            If Not String.IsNullOrEmpty(note) Then .Note = note
        End With
    End Sub

    ''' <summary>
    ''' Exports the grid of the selected tile, deduction first, and does nothing with no selection.
    ''' </summary>
    Public Sub Esporta()
        On Error Resume Next
        If VerificaDetrazioniSelezionata IsNot Nothing Then
            EsportaRisultati(VerificaDetrazioniSelezionata.Value)
        ElseIf VerificaSelezionata IsNot Nothing Then
            EsportaRisultati(VerificaSelezionata.Value)
        End If
    End Sub

    ''' <summary>
    ''' The file is written without a dialog and overwrites any file of the same name. An error from
    ''' EsportaXLS is reported through Err, and the cursor is still reset because execution resumes.
    ''' </summary>
    Private Sub EsportaRisultati(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
        On Error Resume Next
        Cursor = Cursors.WaitCursor

        ' The file is written to the projects folder and named after the check title, with
        ' characters not allowed in a file name replaced by "_".
        Dim fn As String = Path.Combine(Programma.Folder_Progetti, ControlliStringhe.ControlloNomeFile(clBonusFiscali.Verifica_Titolo(verifica), "_") & ".xls")
        Griglia.EsportaXLS(GridControl_Detrazione(verifica), fn, Programma.Folder_Progetti, False, True)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)

        Cursor = Cursors.Default
    End Sub

    Private Sub EsportaRisultati(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        Cursor = Cursors.WaitCursor

        ' The True argument asks for the form of the title used for file names and for sheet names
        ' in the full export.
        Dim tastoXLS As String = clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(verifica, True)
        Dim NomeFile As String = ControlliStringhe.ControlloNomeFile(tastoXLS, "_") & ".xls"
        NomeFile = Path.Combine(Programma.Folder_Progetti, NomeFile)
        Griglia.EsportaXLS(GridControl_Verifica(verifica), NomeFile, Programma.Folder_Progetti, False, True)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)

        Cursor = Cursors.Default
    End Sub

#Region "Esportazione completa"
    ''' <summary>
    ''' The default name is built from the current project file. For example, a project "C:\P\casa"
    ''' with any extension gives "C:\P\Verifiche casa.xls". The open prompt appears only if no error
    ''' came back from the save.
    ''' </summary>
    Public Sub EsportazioneCompleta()
        On Error Resume Next
        Dim NomeFile As String = String.Concat("Verifiche ", Path.GetFileNameWithoutExtension(Programma.PathRelXCorrente), ".xls")
        NomeFile = Path.Combine(Path.GetDirectoryName(Programma.PathRelXCorrente), NomeFile)
        Dim esportato As Boolean = False
        Using sfd As New SaveFileDialog
            sfd.Filter = My.Resources.File_Excel_compatibile_xls_xls
            sfd.FileName = NomeFile
            sfd.OverwritePrompt = True
            sfd.Title = My.Resources.Esporta_in_formato_Excel_compa
            sfd.InitialDirectory = Path.GetDirectoryName(NomeFile)
            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Using statoSalvataggio As New frmStatus()
                    statoSalvataggio.Text = My.Resources.Esportazione_dettagli_di_calco
                    statoSalvataggio.StatoVisibile = True
                    statoSalvataggio.AnnullaAbilitato = False
                    statoSalvataggio.Show(Me)
                    ' Clearing Err before the call ensures that a nonzero Err.Number afterwards
                    ' comes from the export, including the exception it rethrows.
                    Err.Clear()
                    EsportazioneCompleta(sfd.FileName, statoSalvataggio)
                    esportato = (Err.Number = 0)
                End Using
                ' The prompt is shown only if the save raised no error and a file is found at the
                ' chosen path.
                If esportato AndAlso File.Exists(sfd.FileName) Then
                    If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        Process.Start(sfd.FileName)
                    End If
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Creates a workbook with one sheet per tile in the panel, then fills sheets in panel order
    ''' for tiles that are both calculated and enabled. numFogli is reused as the index of the next
    ''' sheet to fill.
    ''' </summary>
    Private Sub EsportazioneCompleta(fileName As String, Optional status As frmStatus = Nothing)
        On Error Resume Next
        Dim numFogli As Integer = NumVerifiche()
        Dim erroreSalvataggio As Exception = Nothing
        If status IsNot Nothing Then status.Maximum = numFogli
        'crea un oggetto ExcelEngine e crea una versione di Excel specifica
        Dim motoreExcel As New ExcelEngine
        With motoreExcel.Excel
            .DefaultVersion = ExcelVersion.Excel97to2003
            'crea un workBook specifico per il numero di fogli
            Dim workBook As IWorkbook = .Workbooks.Create(numFogli)
            Dim sheet As IWorksheet = Nothing
            numFogli = 0
            For i As Integer = 0 To PanelVerifiche.Items.Count - 1
                ' Only tiles are exported. Any tile that is not a ctrVerificaDetrazione is cast as
                ' a law tile, which holds because MostraPiastrelle adds only these two kinds.
                If TypeOf PanelVerifiche.Items(i) Is ControlContainerItem Then
                    With CType(PanelVerifiche.Items(i), ControlContainerItem)
                        If TypeOf .Control Is ctrVerificaDetrazione Then
                            Dim ver As clBonusFiscali.VERIFICHE_DETRAZIONE = CType(.Control, ctrVerificaDetrazione).VerificaDetrazione
                            If VerificaDetrazioniCalcolata(ver) AndAlso ListaDetrazioni(ver).Enabled Then
                                If status IsNot Nothing Then status.Stato = clBonusFiscali.Verifica_Titolo(ver)

                                sheet = workBook.Worksheets(numFogli)
                                sheet.Name = ControlliStringhe.ControlloNomeFile(clBonusFiscali.Verifica_Titolo(ver), "_")
                                'imposta a 20 la riga del foglio di calcolo in modo da rendere piu veloce la trasposizione dei dati
                                For icol As Integer = 1 To 1000
                                    sheet.SetRowHeight(icol, 20)
                                Next
                                ' DoEvents lets the status window repaint between sheets while the
                                ' export runs on the UI thread.
                                Application.DoEvents()
                                ' SettaCampiNumerici is called on the grid just before GridToExcel
                                ' copies it into the sheet.
                                Griglia.SettaCampiNumerici(GridControl_Detrazione(ver))
                                Griglia.GridToExcel(GridControl_Detrazione(ver), sheet)
                                If status IsNot Nothing Then status.Avanza(1)
                                numFogli += 1
                            End If
                        Else
                            Dim ver As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE = CType(.Control, ctrPiastrellaVerifica).VerificaDetrazione
                            If VerificaCalcolata(ver) AndAlso ListaVerifiche(ver).Enabled Then
                                If status IsNot Nothing Then status.Stato = clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(ver, False)

                                sheet = workBook.Worksheets(numFogli)
                                sheet.Name = ControlliStringhe.ControlloNomeFile(clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(ver, True), "_")
                                'imposta a 20 la riga del foglio di calcolo in modo da rendere piu veloce la trasposizione dei dati
                                For icol As Integer = 1 To 1000
                                    sheet.SetRowHeight(icol, 20)
                                Next
                                Application.DoEvents()
                                ' Same steps as the deduction branch, with the sheet named after
                                ' the file-name form of the law-check title.
                                Griglia.SettaCampiNumerici(GridControl_Verifica(ver))
                                Griglia.GridToExcel(GridControl_Verifica(ver), sheet)
                                If status IsNot Nothing Then status.Avanza(1)
                                numFogli += 1
                            End If
                        End If
                    End With
                End If

            Next

            sheet = Nothing
            'salva il nuovo file
            Err.Clear()
            workBook.SaveAs(fileName)
            erroreSalvataggio = If(Err.Number <> 0, Err.GetException(), Nothing)
            workBook.Close()
            workBook = Nothing
        End With
        motoreExcel.Dispose()

        On Error GoTo 0
        If erroreSalvataggio IsNot Nothing Then Throw erroreSalvataggio
    End Sub
#End Region

    ''' <summary>
    ''' Prints the grid of the selected tile, deduction first, doing nothing with no selection.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        If VerificaDetrazioniSelezionata IsNot Nothing Then
            StampaRisultati(VerificaDetrazioniSelezionata.Value)
        ElseIf VerificaSelezionata IsNot Nothing Then
            StampaRisultati(VerificaSelezionata.Value)
        End If
    End Sub

    ''' <summary>
    ''' Shows the wait cursor during printing; the reset still runs after an error because execution
    ''' resumes.
    ''' </summary>
    Private Sub StampaRisultati(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        Griglia.Stampa(GridControl_Detrazione(verifica))
        Cursor = Cursors.Default
    End Sub

    Private Sub StampaRisultati(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        Griglia.Stampa(GridControl_Verifica(verifica))
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The key enters the name as its number. For example, folder "T", key value 3 and scenario
    ''' "abc" give "T\GridDetrazioni_abc_3.xml", and without a scenario "T\GridDetrazioni_3.xml".
    ''' </summary>
    Public Shared Function RecuperaNomeXML(FolderTemp As String, verifica As clBonusFiscali.VERIFICHE_DETRAZIONE, Optional guidScenario As String = "") As String
        'costruisce il nome del file xml relativo alla precedente calcolazione
        On Error Resume Next

        Dim t_guid As String = ""
        If Not String.IsNullOrEmpty(guidScenario) Then t_guid = guidScenario & "_"
        Return Path.Combine(FolderTemp, "GridDetrazioni_" & t_guid & verifica & ".xml")
    End Function

    ''' <summary>
    ''' Same scheme with the prefix "GridVerifiche_", so the two families never share a file name
    ''' for the same number.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(FolderTemp As String, verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, Optional guidScenario As String = "") As String
        'costruisce il nome xml relativo all'ultima calcolazione
        On Error Resume Next

        Dim t_guid As String = ""
        If Not String.IsNullOrEmpty(guidScenario) Then t_guid = guidScenario & "_"

        Return Path.Combine(FolderTemp, "GridVerifiche_" & t_guid & verifica & ".xml")
    End Function

    ''' <summary>
    ''' Saves without a scenario id, so it writes the plain name that CaricaGriglia reads when
    ''' guidScenario is empty.
    ''' </summary>
    Public Sub SalvaGriglia(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)
        On Error Resume Next
        'salva la griglia relativa al valore corrente degli input su xml
        Dim fn As String = RecuperaNomeXML(ClGlobal.folderTemp, verifica)
        Griglia_Detrazione(verifica).SaveBinary(fn)
    End Sub

    ''' <summary>
    ''' When the grid has details, they are removed before saving and added back after, so the saved
    ''' model does not include them.
    ''' </summary>
    Public Sub SalvaGriglia(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) Implements IRisultatiVerifiche.SalvaGriglia
        On Error Resume Next
        Dim fn As String = RecuperaNomeXML(ClGlobal.folderTemp, verifica)

        With Me.Griglia_Verifica(verifica)
            If .HaDettagli Then
                .Tabella_CheckList_RimuoviDettagli()
                .Grid.SaveBinary(fn)
                .Tabella_CheckList_AggiungiDettagli()
            Else
                .Grid.SaveBinary(fn)
            End If
        End With
    End Sub

    ''' <summary>
    ''' A non-empty guidScenario loads the file saved for that scenario instead of the plain name.
    ''' </summary>
    Public Sub CaricaGriglia(verifica As clBonusFiscali.VERIFICHE_DETRAZIONE, Optional guidScenario As String = "")
        On Error Resume Next
        'carica la griglia relativa al valore corrente degli input da xml
        Dim fn As String = RecuperaNomeXML(ClGlobal.folderTemp, verifica, guidScenario)
        Griglia_Detrazione(verifica).LoadBinary(fn)
    End Sub

    ''' <summary>
    ''' Replaces the grid's model with the one read from file inside BeginUpdate and EndUpdate, then
    ''' refreshes. A missing file is skipped under On Error Resume Next, leaving the old model.
    ''' </summary>
    Public Sub CaricaGriglia(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, Optional guidScenario As String = "") Implements IRisultatiVerifiche.CaricaGriglia
        On Error Resume Next
        Dim fn As String = RecuperaNomeXML(ClGlobal.folderTemp, verifica, guidScenario)

        With Me.Griglia_Verifica(verifica).Grid
            .BeginUpdate(Syncfusion.Windows.Forms.BeginUpdateOptions.Invalidate)
            .Model = GridModel.LoadBinary(fn)
            .EndUpdate(True)
            .Refresh()
        End With
    End Sub

#End Region

End Class
End Namespace
