' Manages which verification tile is selected in a results panel and which result grid belongs to
' each verification, with tiles held in ListaVerifiche keyed by
' clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE. When a tile's selection changes,
' Verifica_SelectedChanged clears the other tiles, shows that verification's results and raises
' CambiataSelezione. Detail buttons and "ANALISI" links in the grids become MostraDettagli and
' MostraAnalisi events for the currently selected tile. ListaVerificaRichiesta stores which
' verifications are required; New_Load copies these flags onto the tiles' Enabled state and
' rebuilds the tiles when a flag or the project's decree has changed. Most methods run under On
' Error Resume Next, so a failing statement is skipped and the method carries on.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi

Namespace VerificheDiLegge
Partial Public Class ctrRisultatiVerifiche
    Inherits System.Windows.Forms.UserControl
    Implements IRisultatiVerifiche

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can attach to their events;
    ''' Grid_Verifica_Rinnovabili is wired only to the link handler, and no case in Grid_Verifica
    ''' returns it.
    ''' </summary>
    Private WithEvents Grid_Verifica_Dlgs199 As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_DGP162 As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Emilia As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Piemonte As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Rinnovabili As clGriglia_Verifiche

    ''' <summary>
    ''' Returns the VerificaDetrazione of the first tile whose Selected flag is set, in dictionary
    ''' value order. It returns Nothing when the list is missing or no tile is selected, and callers
    ''' such as butDettagli_Click exit on that Nothing.
    ''' </summary>
    Public ReadOnly Property VerificaSelezionata As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE?
        Get
            If ListaVerifiche Is Nothing Then Return Nothing
            For Each p In ListaVerifiche.Values
                If p.Selected Then
                    Return p.VerificaDetrazione
                End If
            Next

            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Looks the tile up by dictionary key and returns its Verifica state. A missing list or a key
    ''' that is not present gives Nothing rather than an exception.
    ''' </summary>
    Public ReadOnly Property StatoVerifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA? Implements IRisultatiVerifiche.StatoVerifica
        Get
            If ListaVerifiche Is Nothing Then Return Nothing
            If ListaVerifiche.ContainsKey(verifica) Then Return ListaVerifiche(verifica).Verifica
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Matches on each tile's VerificaDetrazione instead of the dictionary key. Because the
    ''' property is Boolean, "Return Nothing" yields False, the same result as finding no matching
    ''' tile.
    ''' </summary>
    Private ReadOnly Property VerificaCalcolata(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Boolean
        Get
            If ListaVerifiche Is Nothing Then Return Nothing
            For Each p In ListaVerifiche.Values
                If p.VerificaDetrazione = verifica Then
                    Return Not p.Verifica = Nothing
                End If
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Maps each verification to its clGriglia_Verifiche wrapper, the object that raises the button
    ''' and link events handled below. Any value without a case here returns Nothing.
    ''' </summary>
    Public ReadOnly Property Grid_Verifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As clGriglia_Verifiche Implements IRisultatiVerifiche.Grid_Verifica
        Get
            Select Case verifica
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità : Return Grid_Verifica_Congruità
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture : Return Grid_Verifica_strutture
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa : Return Grid_Verifica_Condensa
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa : Return Grid_Verifica_Muffa
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT : Return Grid_Verifica_HprimoT
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare : Return Grid_Verifica_ggl_sh
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica : Return Grid_Verifica_Inerzia_Termica
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano : Return Grid_Verifica_Ucredil
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia : Return Grid_Verifica_Generatore
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne : Return Grid_Verifica_Partizioni
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst : Return Grid_Verifica_ASoleEst
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep : Return Grid_Verifica_Ep
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta : Return Grid_Verifica_Eta
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28 : Return Grid_Verifica_Dlgs28
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199 : Return Grid_Verifica_Dlgs199
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162 : Return Grid_Verifica_DGP162
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna : Return Grid_Verifica_Emilia
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte : Return Grid_Verifica_Piemonte
            End Select
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Parallel mapping to the underlying Syncfusion GridControl of each verification. The cases
    ''' must stay in step with Grid_Verifica so that both properties point at the same
    ''' verification's grid.
    ''' </summary>
    Public ReadOnly Property GridControl_Verifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Select Case verifica
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità : Return Grid_Congruità
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture : Return Grid_strutture
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa : Return Grid_Condensa
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa : Return Grid_Muffa
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT : Return Grid_HprimoT
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare : Return Grid_ggl_sh
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica : Return Grid_Inerzia_Termica
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano : Return Grid_Ucredil
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia : Return Grid_Generatore
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne : Return Grid_Partizioni
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst : Return Grid_ASoleEst
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep : Return Grid_Ep
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta : Return Grid_Eta
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28 : Return Grid_Dlgs28
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199 : Return Grid_Dlgs199
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162 : Return Grid_DGP162
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna : Return Grid_Emilia
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte : Return Grid_Piemonte
            End Select
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The getter returns False for a verification that was never set, because Nothing converts to
    ''' False for a Boolean. New_Load therefore disables any tile without an entry here.
    ''' </summary>
    Public Property VerificaRichiesta(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Boolean Implements IRisultatiVerifiche.VerificaRichiesta
        Get
            If Not ListaVerificaRichiesta.ContainsKey(verifica) Then Return Nothing

            Return ListaVerificaRichiesta(verifica)
        End Get
        Set(value As Boolean)
            ' The setter either overwrites the existing entry or adds a new one, so repeated sets
            ' for the same key never raise a duplicate-key error.
            If ListaVerificaRichiesta.ContainsKey(verifica) Then
                ListaVerificaRichiesta(verifica) = value
            Else
                ListaVerificaRichiesta.Add(verifica, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shared handler for tile selection changes. Only tiles whose verification differs from the
    ''' argument are cleared, so the tile that raised the event keeps its state before its results
    ''' are shown.
    ''' </summary>
    Private Sub Verifica_SelectedChanged(sender As Object, verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        If ListaVerifiche Is Nothing Then Exit Sub

        'in ogni caso deseleziono tutte le piastrelle prima di capire quale stia selezionando ( ho capito che qualcosa hanno comunque ma non vengono per quello faccio questo)
        For Each p As ctrPiastrellaVerifica In ListaVerifiche.Values
            If Not p.VerificaDetrazione = verifica Then p.Selected = False
        Next

        MostraRisultati(verifica)
        RaiseEvent CambiataSelezione()
    End Sub
    ''' <summary>
    ''' Passes a tile's analysis request straight on as MostraAnalisi without checking which tile is
    ''' selected.
    ''' </summary>
    Private Sub Verifica_Analisi(sender As Object, verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        RaiseEvent MostraAnalisi(verifica)
    End Sub
    ''' <summary>
    ''' Only the structures, thermal inertia, partitions and HprimoT grids are wired here. The event
    ''' reports the selected tile's verification, not the grid that sent the click.
    ''' </summary>
    Private Sub butDettagli_Click(sender As Object, e As EventArgs) Handles Grid_Verifica_strutture.ButtonDettagliClicked, Grid_Verifica_Inerzia_Termica.ButtonDettagliClicked, Grid_Verifica_Partizioni.ButtonDettagliClicked, Grid_Verifica_HprimoT.ButtonDettagliClicked
        On Error Resume Next
        If VerificaSelezionata Is Nothing Then Exit Sub

        RaiseEvent MostraDettagli(VerificaSelezionata.Value)

    End Sub
    ''' <summary>
    ''' Every grid wrapper, including Rinnovabili, is wired here. Only the "ANALISI" link produces
    ''' an event, and it is reported for the selected tile; any other link text is ignored.
    ''' </summary>
    Private Sub Grid_LinkLabelClicked(link As String) Handles Grid_Verifica_Generatore.LinkLabelClicked, Grid_Verifica_Eta.LinkLabelClicked, Grid_Verifica_Dlgs28.LinkLabelClicked, Grid_Verifica_Ep.LinkLabelClicked, Grid_Verifica_Congruità.LinkLabelClicked, Grid_Verifica_Condensa.LinkLabelClicked, Grid_Verifica_ASoleEst.LinkLabelClicked, Grid_Verifica_Ucredil.LinkLabelClicked, Grid_Verifica_Muffa.LinkLabelClicked, Grid_Verifica_ggl_sh.LinkLabelClicked, Grid_Verifica_Partizioni.LinkLabelClicked, Grid_Verifica_strutture.LinkLabelClicked, Grid_Verifica_Inerzia_Termica.LinkLabelClicked, Grid_Verifica_HprimoT.LinkLabelClicked, Grid_Verifica_Dlgs199.LinkLabelClicked, Grid_Verifica_DGP162.LinkLabelClicked, Grid_Verifica_Emilia.LinkLabelClicked, Grid_Verifica_Piemonte.LinkLabelClicked, Grid_Verifica_Rinnovabili.LinkLabelClicked
        On Error Resume Next
        If VerificaSelezionata Is Nothing Then Exit Sub

        Select Case link
            Case "ANALISI" : RaiseEvent MostraAnalisi(VerificaSelezionata.Value)

            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' Resets every verification listed to the ND state with empty text, then turns off each
    ''' required flag. Because of Resume Next, a failure on one line does not stop the remaining
    ''' verifications from being reset.
    ''' </summary>
    Public Sub Svuota()
        On Error Resume Next
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte, Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND, "")

        ' ToList takes a copy of the keys, so DisattivaRichiesta runs over that copy instead of
        ' enumerating the live key collection of the dictionary.
        ListaVerificaRichiesta.Keys.ToList.ForEach(AddressOf DisattivaRichiesta)
    End Sub
    ''' <summary>
    ''' On the first call, .Result blocks until TaskVerifiche has produced the tile dictionary. Each
    ''' tile's Enabled state is then set to its VerificaRichiesta flag. For example, a tile that is
    ''' enabled but has no required entry becomes disabled and sets ha_ripristinato_calcolo_errato,
    ''' which forces MostraPiastrelle.
    ''' </summary>
    Public Sub New_Load(progetto As clProgetto)
        On Error Resume Next
        If ListaVerifiche Is Nothing Then ListaVerifiche = TaskVerifiche.Result

        If ListaVerifiche Is Nothing Then Exit Sub
        Dim ha_ripristinato_calcolo_errato As Boolean = False
        For Each verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE In ListaVerifiche.Keys
            Dim msg As Boolean = VerificaRichiesta(verifica)
            ' rip is True whenever the stored flag and the tile's current Enabled state disagree;
            ' OrElse keeps the flag True once any single tile has differed.
            Dim rip As Boolean = Not msg = ListaVerifiche(verifica).Enabled
            ha_ripristinato_calcolo_errato = ha_ripristinato_calcolo_errato OrElse rip
            ListaVerifiche(verifica).Enabled = msg
        Next

        'Non e' la inizializzazione del prima load, e pero' dobbiamo fare notare le modifiche all'utente.
        If Not Me.DecretoCorrente = progetto.DecretoUltimaVerifica Then
            ha_ripristinato_calcolo_errato = True
        End If
        DecretoCorrente = progetto.DecretoUltimaVerifica

        ' Tiles are rebuilt only when the panel is still empty or something changed. Otherwise the
        ' existing tiles and their current selection are kept.
        If PanelVerifiche.Items.Count = 0 OrElse ha_ripristinato_calcolo_errato Then
            MostraPiastrelle()
        End If
    End Sub
    ''' <summary>
    ''' Re-renders the results of the currently selected tile, for example after its data has been
    ''' recalculated, and does nothing when no tile is selected.
    ''' </summary>
    Public Sub RefreshVerifica()
        On Error Resume Next
        If ListaVerifiche Is Nothing Then Exit Sub

        If VerificaSelezionata IsNot Nothing Then MostraRisultati(VerificaSelezionata.Value)
    End Sub
    ''' <summary>
    ''' Hides every result and clears every tile, then selects the tile held in the first panel
    ''' item. This follows panel order, not dictionary order. If the first item is not a
    ''' ControlContainerItem wrapping a ctrPiastrellaVerifica, the cast fails and the error is
    ''' swallowed.
    ''' </summary>
    Public Sub SelectPrimaVerifica()
        On Error Resume Next
        NascondiTutto()
        If ListaVerifiche Is Nothing Then Exit Sub
        For Each p As ctrPiastrellaVerifica In ListaVerifiche.Values
            p.Selected = False
        Next

        If PanelVerifiche.Items.Count > 0 Then CType(CType(PanelVerifiche.Items(0), ControlContainerItem).Control, ctrPiastrellaVerifica).Selected = True
    End Sub
    ''' <summary>
    ''' Clears and selects in a single pass, so only tiles whose VerificaDetrazione matches end up
    ''' selected. Unlike SelectPrimaVerifica, it does not call NascondiTutto first.
    ''' </summary>
    Public Sub SelectVerifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        If ListaVerifiche Is Nothing Then Exit Sub
        For Each p As ctrPiastrellaVerifica In ListaVerifiche.Values
            p.Selected = False
            If p.VerificaDetrazione = verifica Then p.Selected = True
        Next
    End Sub
    ''' <summary>
    ''' Counts only ControlContainerItem entries in the panel, so any other kind of panel item is
    ''' excluded from the total.
    ''' </summary>
    Public Function NumVerifiche() As Integer
        On Error Resume Next
        If PanelVerifiche.Items.Count = 0 Then Return 0
        Dim n As Integer = (PanelVerifiche.Items.OfType(Of ControlContainerItem)()).Count
        Return n
    End Function
    ''' <summary>
    ''' Counts only tiles in the NonVerificato state; tiles in ND or any other state are not
    ''' counted. The result is 0 when the list has not been loaded.
    ''' </summary>
    Public ReadOnly Property ContaNonVerificati As Integer
        Get
            Dim n As Integer = 0
            If ListaVerifiche IsNot Nothing Then
                For Each p In ListaVerifiche.Values
                    If p.Verifica = Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA.NonVerificato Then n += 1

                Next
            End If
            Return n
        End Get
    End Property

End Class
End Namespace
