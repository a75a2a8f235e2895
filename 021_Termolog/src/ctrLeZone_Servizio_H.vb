Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.Edificio

''' <summary>
''' The tree panel of the heating service (ctrHOME_Servizio_H hosts it; the panels of the other services,
''' ctrLeZone_Servizio_C and ctrLeZone_Servizio_W, are its siblings). No part had it: it is written from what its
''' hosts and siblings name of it. The tree lists each unit (CreaNodo_UI), under it the active heating systems that its
''' zones use, under each system those zones; a system selected shows in the plant-system panel (ctrIMPIANTO_SI), as
''' the cooling sibling does, and is saved from there. The zone editors of the heating branches (emission,
''' regulation, distribution) that the siblings host for their services are not in it yet.
''' </summary>
Partial Public Class ctrLeZone_Servizio_H
    Inherits System.Windows.Forms.UserControl

    ''' <summary>What the panel is showing or editing (as in the sibling panels).</summary>
    Public Enum E_COSA_STO_FACENDO
        E_ZONA = 0
        E_IMPIANTO
        E_UNITA_IMMOBILIARE
        E_ZONANON
        E_EDIFICIO_IMPIANTO
        E_EMISSIONE_SECONDARIO
        E_REGOLAZIONE_SECONDARIO
        E_DISTRIBUZIONE_SECONDARIO_IDRONICA
        E_DISTRIBUZIONE_TERZIARIO_IDRONICA
        E_DISTRIBUZIONE_SI_C_IDRONICA
        E_DISTRIBUZIONE_SECONDARIO_AERAULICA
        E_DISTRIBUZIONE_SI_C_AERAULICA
        E_OPZIONI_GENERALI
        E_PANNELLI
        E_DISTRIBUZIONE_PRIMARIO
        E_DISTRIBUZIONE_ACS_PRIMARIO
        E_SISTEMAIMPIANTISTICO
    End Enum

    ''' <summary>The kind of the selected tree node (as in the sibling panels).</summary>
    Public Enum E_COSA_HO_SELEZIONATO
        EI = 0
        UI = 1
        collZR = 2
        singolaZR = 3
        singolaZNR = 4
        DIS_SI_C_IDRO = 5
        DIS_SI_C_ARIA = 6
        Altro = 7
        SI = 8
    End Enum

    ''' <summary>
    ''' The root node of a unit in the service trees: named "EI|unit GUID|building|" (the name the trees look the
    ''' unit up by and Refresh_cosa_ho_selezionato splits: field 1 the unit, field 2 its building), the unit's name as
    ''' text, the building image, open when espandi. The caller gives it its style and adds the systems under it.
    ''' </summary>
    Public Shared Function CreaNodo_UI(ByVal UI As UnitàImmobiliare, ByVal espandi As Boolean) As Node
        Dim nodo As New Node
        nodo.Text = UI.Nome
        nodo.Name = "EI|" & UI.GUID & "|" & UI.Edificio & "|"
        nodo.Tooltip = UI.Nome
        nodo.Image = TERMOLOG.Archivi.My.Resources.edificio_16
        nodo.DragDropEnabled = False
        nodo.Expanded = espandi
        Return nodo
    End Function

    Public Event Registra()
    Public Event Annulla()
    Public Event NuovoSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event NuovoSITutto(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ModificaSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event EliminaSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OpzioniCalcoloSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event GoToElement(ByVal sender As Object, ByVal e As System.EventArgs)

    Private owner As frmTermolog
    Public pStato As E_COSA_STO_FACENDO = E_COSA_STO_FACENDO.E_IMPIANTO
    Friend WithEvents CtrIMPIANTO_SI1 As ctrIMPIANTO_SI
    ''' <summary>Set while the tree is rebuilt, so the selection events do nothing.</summary>
    Private pEsci As Boolean

    Public Sub New()
        InitializeComponent()
        AdvTree1.DoubleClickTogglesNode = False
        TERMOLOG.Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        btnComprimiTutto.Image = TERMOLOG.Archivi.My.Resources.comprimi_16
        btnEspandiTutto.Image = TERMOLOG.Archivi.My.Resources.espandi_16
        ' The plant-system editor is made here rather than in the designer, as in the cooling sibling.
        If Not Me.DesignMode Then
            CtrIMPIANTO_SI1 = New ctrIMPIANTO_SI
            PanelSI.Controls.Add(CtrIMPIANTO_SI1)
            CtrIMPIANTO_SI1.Dock = DockStyle.Fill
        End If
    End Sub

    Public Sub init(ByVal formowner As frmTermolog)
        On Error Resume Next
        Me.owner = formowner
        Me.SplitContainerPrincipale.Panel2Collapsed = False
    End Sub

    ''' <summary>True when the plant-system editor shown holds changes not saved.</summary>
    Public Function Modificato() As Boolean
        Return pStato = E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO AndAlso PanelSI.Visible AndAlso CtrIMPIANTO_SI1 IsNot Nothing AndAlso CtrIMPIANTO_SI1.Modificato
    End Function

    Public Sub Carica_Griglia(Optional ByVal MantieniSelezione As Boolean = False)
        If ClGlobal.prog Is Nothing OrElse ClGlobal.edificio Is Nothing Then Return
        Carica_Griglia_2014(MantieniSelezione)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree: each unit, under it the active heating systems that at least one of its zones uses (named
    ''' "SI|unit|system|building|"), under each system the unit's zones it serves (named "ZO|unit|unit|zone|system|",
    ''' Tag the 1-based index of the zone in the project's list, as in the siblings). With MantieniSelezione the node
    ''' selected before is selected again by name.
    ''' </summary>
    Private Sub Carica_Griglia_2014(ByVal MantieniSelezione As Boolean)
        On Error Resume Next
        Dim selezionatoPrecedente As String = ""
        If MantieniSelezione AndAlso AdvTree1.SelectedNode IsNot Nothing Then selezionatoPrecedente = AdvTree1.SelectedNode.Name
        pEsci = True
        AdvTree1.BeginUpdate()
        AdvTree1.Nodes.Clear()
        Dim sistemi As cl_Collezione_SistemaImpiantistico_H = ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
        Dim zone As New Dictionary(Of Integer, clZonaRiscaldata_11300)
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            Dim zr As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
            zr.Id = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id
            zr.Recupera_Ramificazioni_2013()
            zone.Add(i, zr)
        Next
        For Each ui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            Dim nodoUI As Node = CreaNodo_UI(ui, AdvTree1.Nodes.Count = 0)
            For Each si As cl_SistemaImpiantistico_H In sistemi
                Dim nodoSI As New Node(si.Codice & " - " & si.Nome)
                nodoSI.Name = "SI|" & ui.GUID & "|" & si.GUID & "|" & ui.Edificio
                nodoSI.Tooltip = si.Nome
                For Each kv In zone
                    Dim zona As clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_Zone(kv.Key)
                    If zona.GUIDUI_ZR <> ui.GUID OrElse Not kv.Value.Get_Utilizza_Un_SI_H(si.GUID, "STATODIFATTO") Then Continue For
                    Dim nodoZona As New Node(zona.Nome)
                    nodoZona.Name = "ZO|" & zona.GUIDUI_ZR & "|" & zona.GUIDUI_ZR & "|" & zona.GUIDZona & "|" & si.GUID & "|"
                    nodoZona.Tag = kv.Key.ToString
                    nodoSI.Nodes.Add(nodoZona)
                Next
                If nodoSI.Nodes.Count > 0 Then
                    nodoSI.Expanded = True
                    nodoUI.Nodes.Add(nodoSI)
                End If
            Next
            AdvTree1.Nodes.Add(nodoUI)
        Next
        AdvTree1.EndUpdate()
        pEsci = False
        If selezionatoPrecedente <> "" AndAlso AdvTree1.FindNodeByName(selezionatoPrecedente) IsNot Nothing Then
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(selezionatoPrecedente)
            MostraSelezione()
        End If
    End Sub

    Public Sub Aggiorna_Per_modifiche_SI(Optional ByVal MantieniSelezione As Boolean = False, Optional ByVal CaricaGriglia As Boolean = False)
        On Error Resume Next
        If CaricaGriglia Then Carica_Griglia_2014(MantieniSelezione)
        MostraSelezione()
    End Sub

    ''' <summary>The GUID of the selected system: the system node's own, or the one above a zone node; "" otherwise.</summary>
    Public Function GetGUIDSI() As String
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Return ""
        If AdvTree1.SelectedNode.Name.StartsWith("SI") Then Return AdvTree1.SelectedNode.Name.Split("|"c)(2)
        If AdvTree1.SelectedNode.Name.StartsWith("ZO") Then Return AdvTree1.SelectedNode.Parent.Name.Split("|"c)(2)
        Return ""
    End Function

    ''' <summary>With nothing selected, selects the first system of the tree (the first unit when there is none).</summary>
    Public Sub Seleziona_Primo(ByVal Stato As E_COSA_STO_FACENDO)
        On Error Resume Next
        If AdvTree1.SelectedNode IsNot Nothing OrElse AdvTree1.Nodes.Count = 0 Then Exit Sub
        Dim primo As Node = AdvTree1.Nodes(0)
        For Each n As Node In AdvTree1.Nodes
            If n.Nodes.Count > 0 Then
                primo = n.Nodes(0)
                Exit For
            End If
        Next
        AdvTree1.SelectedNode = primo
        AdvTree1.SelectedNode.EnsureVisible()
        MostraSelezione()
    End Sub

    ''' <summary>A system selected shows in the plant-system editor; anything else hides it.</summary>
    Public Sub MostraSelezione()
        On Error Resume Next
        If pEsci OrElse AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If AdvTree1.SelectedNode.Name.StartsWith("SI") Then
            pStato = E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO
            CtrIMPIANTO_SI1.New_Load(ClGlobal.edificio, ClGlobal.prog, clDati.E_SINGOLO_SERVIZIO.H)
            CtrIMPIANTO_SI1.SistemaImpiantistico = ClGlobal.edificio.SistemiImpiantistici_H.Find(GetGUIDSI())
            CtrIMPIANTO_SI1.Mostra()
            PanelSI.Visible = True
            Panel_Registra_Annulla.Visible = True
        Else
            pStato = E_COSA_STO_FACENDO.E_IMPIANTO
            PanelSI.Visible = False
            Panel_Registra_Annulla.Visible = False
        End If
    End Sub

    ''' <summary>Saves the system shown in the editor; with nothing to save it succeeds.</summary>
    Public Function RegistraModifiche() As Boolean
        On Error Resume Next
        If pStato = E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO AndAlso PanelSI.Visible Then Return CtrIMPIANTO_SI1.Registra()
        Return True
    End Function

    Public Sub VaiInLock(Optional ByVal SkipKill As Boolean = False, Optional ByVal SkipMostraSelezione As Boolean = False)
        On Error Resume Next
        Panel_Registra_Annulla.Visible = False
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        If pEsci Then Exit Sub
        MostraSelezione()
    End Sub

    Private Sub butREGISTRA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butREGISTRA.Click
        RaiseEvent Registra()
    End Sub

    Private Sub butANNULLA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butANNULLA.Click
        RaiseEvent Annulla()
    End Sub

    Private Sub btnEspandiTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEspandiTutto.Click
        AdvTree1.ExpandAll()
    End Sub

    Private Sub btnComprimiTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComprimiTutto.Click
        AdvTree1.CollapseAll()
    End Sub

    Private Sub NuovoSistemaImpiantisticoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoSistemaImpiantisticoToolStripMenuItem.Click
        RaiseEvent NuovoSI(Me, e)
    End Sub

    Private Sub NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem.Click
        RaiseEvent NuovoSITutto(Me, e)
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        RaiseEvent ModificaSI(Me, e)
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        RaiseEvent EliminaSI(Me, e)
    End Sub

    Private Sub OpzioniDiCalcoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpzioniDiCalcoloToolStripMenuItem.Click
        RaiseEvent OpzioniCalcoloSI(Me, e)
    End Sub

End Class
