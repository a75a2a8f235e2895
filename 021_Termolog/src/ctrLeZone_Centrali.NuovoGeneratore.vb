' Drives the generator side of the plant panel: creating a new generator through
' CtrGestioneGeneratori1, showing and hiding the per-type editors, selecting nodes in AdvTree1,
' and saving or checking pending edits. The field pStato records which editor is active.
' Nuovo_Generatore sets it from the new generator's category, and RegistraModifiche, Modificato,
' ModificatoElemento and VaiInLock branch on it to reach the matching editor or save routine. A
' new generator passes from Nuovo_Generatore, which clears the view, picks the plant and asks the
' manager control to create it, to SelezionatoGeneratore and the Registra/Annulla panel. Most
' methods use On Error Resume Next, so a failing statement is skipped and execution continues with
' the next one.
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raises DuplicaGeneratore only when GetSelezione reports E_COSA_HO_SELEZIONATO.nulla. Any
    ''' other selection shows the information message and returns without raising the event.
    ''' </summary>
    Public Sub Generatore_Duplica()
        On Error Resume Next
        Dim cosa As E_COSA_HO_SELEZIONATO
        GetSelezione(cosa)

        If cosa = E_COSA_HO_SELEZIONATO.nulla Then
            RaiseEvent DuplicaGeneratore()
        Else
            MsgBox(My.Resources.Seleziona_il_generatore_che_vu, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Uses the same selection gate as Generatore_Duplica, but raises CopiaGeneratore.
    ''' </summary>
    Public Sub Generatore_Copia()
        On Error Resume Next
        Dim cosa As E_COSA_HO_SELEZIONATO
        GetSelezione(cosa)

        If cosa = E_COSA_HO_SELEZIONATO.nulla Then
            RaiseEvent CopiaGeneratore()
        Else
            MsgBox(My.Resources.Seleziona_il_generatore_che_vu, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' VaiInLock hides the Registra/Annulla panel, and Nuovo_Generatore shows it again once a new
    ''' generator is open for editing.
    ''' </summary>
    Public Sub Nascondi_Panel_Registra_Annulla()
        Panel_Registra_Annulla.Visible = False
    End Sub

    Public Sub Visualizza_Panel_Registra_Annulla()
        Panel_Registra_Annulla.Visible = True
    End Sub

    ''' <summary>
    ''' Clears the modified flag on each generator and solar editor by passing False to
    ''' FlipModificato. Each editor is tested for Nothing first, so controls that were never created
    ''' are skipped.
    ''' </summary>
    Public Sub flipmodificatoImpianto(ByVal come As Boolean)
        On Error Resume Next
        If Not (CtrGEN_Biomassa1 Is Nothing) Then CtrGEN_Biomassa1.FlipModificato(False)
        If Not (CtrGEN_Cogeneratori1 Is Nothing) Then CtrGEN_Cogeneratori1.FlipModificato(False)
        If Not (CtrGEN_Combustione1 Is Nothing) Then CtrGEN_Combustione1.FlipModificato(False)
        If Not (CtrGEN_Elettrico1 Is Nothing) Then CtrGEN_Elettrico1.FlipModificato(False)
        If Not (CtrGEN_MiniEolico1 Is Nothing) Then CtrGEN_MiniEolico1.FlipModificato(False)
        If Not (CtrGEN_PompaCalore_ImpiantoCorrente1 Is Nothing) Then CtrGEN_PompaCalore_ImpiantoCorrente1.FlipModificato(False)
        If Not (CtrGEN_PompaCalore_Raffrescamento Is Nothing) Then CtrGEN_PompaCalore_Raffrescamento.FlipModificato(False)
        If Not (CtrGEN_Teleriscaldamento1 Is Nothing) Then CtrGEN_Teleriscaldamento1.FlipModificato(False)
        If Not (ctrSolareTermico1 Is Nothing) Then ctrSolareTermico1.FlipModificato(False)
        If Not (ctrSolareFoto1 Is Nothing) Then ctrSolareFoto1.FlipModificato(False)

    End Sub
    ''' <summary>
    ''' Leaves edit mode by hiding the Registra/Annulla panel. Unless SkipKill is True, it calls
    ''' KillLastGen on the manager for each generator state except the Lombardia heat pump, which
    ''' has an empty branch. Non-generator states discard nothing.
    ''' </summary>
    Public Sub VaiInLock(Optional ByVal SkipKill As Boolean = False, Optional ByVal SkipMostraSelezione As Boolean = False)
        On Error Resume Next
        Nascondi_Panel_Registra_Annulla()
        If Not SkipKill Then
            Select Case pStato
                Case E_COSA_STO_FACENDO.E_GENERATORE_BIOMASSA
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_COGENERATORE
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_ELETTRICO
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_MINIEOLICO
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_TELERISCALDAMENTO
                    CtrGestioneGeneratori1.KillLastGen()
                Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA_LOMBARDIA
                    ' per ora non si fa nulla
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Hides the air handling and storage editors, both solar editors, the bill editor, every
    ''' generator editor and the generator manager, so only the control shown next is visible. Each
    ''' one is tested for Nothing first.
    ''' </summary>
    Public Sub SpegniTutto()

        On Error Resume Next

        If Not (CtrIMPIANTO_UTA1 Is Nothing) Then CtrIMPIANTO_UTA1.Visible = False
        If Not (CtrIMPIANTO_AccumuloRisc1 Is Nothing) Then CtrIMPIANTO_AccumuloRisc1.Visible = False

        If Not (ctrSolareFoto1 Is Nothing) Then ctrSolareFoto1.Visible = False
        If Not (ctrSolareTermico1 Is Nothing) Then ctrSolareTermico1.Visible = False
        If Not (ctrBolletta Is Nothing) Then ctrBolletta.Visible = False

        If Not (CtrGEN_Biomassa1 Is Nothing) Then CtrGEN_Biomassa1.Visible = False
        If Not (CtrGEN_Cogeneratori1 Is Nothing) Then CtrGEN_Cogeneratori1.Visible = False
        If Not (CtrGEN_Combustione1 Is Nothing) Then CtrGEN_Combustione1.Visible = False
        If Not (CtrGEN_Elettrico1 Is Nothing) Then CtrGEN_Elettrico1.Visible = False
        If Not (CtrGEN_MiniEolico1 Is Nothing) Then CtrGEN_MiniEolico1.Visible = False
        If Not (CtrGEN_PompaCalore_ImpiantoCorrente1 Is Nothing) Then CtrGEN_PompaCalore_ImpiantoCorrente1.Visible = False
        If Not (CtrGEN_PompaCalore_Raffrescamento Is Nothing) Then CtrGEN_PompaCalore_Raffrescamento.Visible = False
        If Not (CtrGEN_Teleriscaldamento1 Is Nothing) Then CtrGEN_Teleriscaldamento1.Visible = False
        If Not (CtrGestioneGeneratori1 Is Nothing) Then CtrGestioneGeneratori1.Visible = False

    End Sub

    ''' <summary>
    ''' Creates a generator in the selected plant. It clears the right panel, falls back to the
    ''' first active plant when none is selected, derives the heating and cooling flags from the
    ''' plant's service, asks CtrGestioneGeneratori1 to create the generator, then maps its category
    ''' to pStato and opens it for editing. When the service matches a listed case, the passed
    ''' Riscaldamento and raffrescamento values are overwritten.
    ''' </summary>
    Public Sub Nuovo_Generatore(Optional ByVal Riscaldamento As Boolean = False, Optional ByVal raffrescamento As Boolean = False, _
                                Optional ByVal idGen As Integer = 0, Optional ByVal LaCat As E_CATEGORIA_GENERATORE = 0, Optional ByVal soloBackup As Boolean = False)

        On Error Resume Next
        SpegniTutto()

        PanelRight.Visible = True

        Dim cosa As E_COSA_HO_SELEZIONATO
        GetSelezione(cosa)

        ' With no stored plant GUID, the first active "STATODIFATTO" plant is taken and
        ' pIdSelezionato is reset to 0. This keeps the lookup below indexing the same plant.
        If pGUIDCentraleSelezionata = "" Then
            pGUIDCentraleSelezionata = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Item(0).GUID
            pIdSelezionato = 0
        End If

        ' The plant is looked up by pIdSelezionato in the active list, not by GUID. Service HW or
        ' H means heating only, W means neither, and C means cooling only. For example, a C plant
        ' sets raffrescamento = True, which later sends a heat pump to the cooling editor. Other
        ' services keep the passed flags.
        Select Case pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Item(pIdSelezionato).Servizio

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, _
                 Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Riscaldamento = True
                raffrescamento = False

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Riscaldamento = False
                raffrescamento = False

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Riscaldamento = False
                raffrescamento = True

        End Select

        ' Loads the manager for the chosen plant and sets SkipForm, KillOnCancel and
        ' NuovoGeneratore before Nuovo runs.
        CtrGestioneGeneratori1.New_Load(False, pGUIDCentraleSelezionata, "STATODIFATTO", "STATODIFATTO", "", False)
        CtrGestioneGeneratori1.SkipForm = True
        CtrGestioneGeneratori1.KillOnCancel = True
        CtrGestioneGeneratori1.NuovoGeneratore = True

        ' When Nuovo returns False, the tree goes back to the plant's primary-generator node,
        ' named "_RISC_PRIM_GEN|guid|" plus "1|" for heating or "2|" otherwise. For example, a
        ' heating plant with GUID abc selects "_RISC_PRIM_GEN|abc|1|".
        If Not CtrGestioneGeneratori1.Nuovo(raffrescamento, idGen, LaCat, soloBackup) Then
            Me.AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName("_RISC_PRIM_GEN|" & pGUIDCentraleSelezionata & "|" & IIf(Riscaldamento, "1|", "2|"))

            Exit Sub
        End If

        ' For a hybrid plant no generator editor is opened. Creation mode is cleared, pStato is
        ' reset to E_NULLO, and NuovaCentrale is raised with the plant GUID.
        If CtrGestioneGeneratori1.Centrale.Ibrida Then
            CtrGestioneGeneratori1.NuovoGeneratore = False
            pStato = E_COSA_STO_FACENDO.E_NULLO
            RaiseEvent NuovaCentrale(CtrGestioneGeneratori1.Centrale.GUID)
            Exit Sub
        End If

        Visualizza_Panel_Registra_Annulla()

        ' pStato is set to the cooling heat-pump state here and then overwritten by the category
        ' mapping below. Categories without a case keep this value or the earlier one.
        If raffrescamento Then pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
        With CtrGestioneGeneratori1
            ' SelezionatoGeneratore gets the new generator's XML GUID, plant GUID and category
            ' from the manager before the category decides pStato.
            SelezionatoGeneratore(True, .NuovoGen_guid_xml, .NuovoGen_guid_Centrale, .NuovoGen_categoria)
            Select Case .NuovoGen_categoria
                ' The cogeneration editor is marked modified at once, so Modificato reports
                ' pending changes for a new unit before the user edits anything.
                Case E_CATEGORIA_GENERATORE.COGENERAZIONE
                    pStato = E_COSA_STO_FACENDO.E_GENERATORE_COGENERATORE
                    CtrGEN_Cogeneratori1.Modificato = True
                Case E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    pStato = E_COSA_STO_FACENDO.E_GENERATORE_BIOMASSA

                Case E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    pStato = E_COSA_STO_FACENDO.E_GENERATORE_ELETTRICO

                Case E_CATEGORIA_GENERATORE.Minieolico
                    pStato = E_COSA_STO_FACENDO.E_GENERATORE_MINIEOLICO

                Case E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    pStato = E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE

                ' A compression heat pump goes to the cooling state when raffrescamento is set,
                ' and CambiaModo switches the inner heat-pump control. Otherwise the heating
                ' heat-pump state is used.
                Case E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    If raffrescamento Then
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                        CtrGEN_PompaCalore_Raffrescamento.CtrPompaDiCalore1.CambiaModo(False, True, False, False)
                    Else
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                    End If

                Case E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    If raffrescamento Then
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                        CtrGEN_PompaCalore_Raffrescamento.CtrPompaDiCalore1.CambiaModo(False, True, False, False)
                    Else
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                    End If

                Case E_CATEGORIA_GENERATORE.Teleriscaldamento
                    pStato = E_COSA_STO_FACENDO.E_GENERATORE_TELERISCALDAMENTO
            End Select
        End With
        ' pStatoNuovo keeps the state reached at creation, whatever branch set it.
        pStatoNuovo = pStato
    End Sub
    ''' <summary>
    ''' DoEvents lets pending UI messages run before the lookup. An empty
    ''' ChiaveElementoAppenaGenerato leaves the selection unchanged.
    ''' </summary>
    Public Sub Seleziona_ElementoAppenaCreato()
        On Error Resume Next
        Application.DoEvents()
        If Me.ChiaveElementoAppenaGenerato <> "" Then
            Me.AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName(Me.ChiaveElementoAppenaGenerato)
        End If
    End Sub

    ''' <summary>
    ''' Builds the tree key from the object's type: "C|" for a plant, "T|" for a solar thermal, "F|"
    ''' for a photovoltaic, each followed by its GUID. For example, a plant with GUID abc maps to
    ''' "C|abc". Any other type leaves the key empty, and nothing is selected.
    ''' </summary>
    Public Sub Seleziona_Elemento(ByVal elemento As Object)
        On Error Resume Next
        Dim chiave As String = String.Empty
        If TypeOf elemento Is Archivi.cl_CentraleTermica Then chiave = String.Format("{0}|{1}", "C", CType(elemento, Archivi.cl_CentraleTermica).GUID)
        If TypeOf elemento Is Archivi.cl_SolareTermico Then chiave = String.Format("{0}|{1}", "T", CType(elemento, Archivi.cl_SolareTermico).GUID)
        If TypeOf elemento Is Archivi.cl_SolareFotovoltaico Then chiave = String.Format("{0}|{1}", "F", CType(elemento, Archivi.cl_SolareFotovoltaico).GUID)

        If chiave <> "" Then
            Me.AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName(chiave)
            ' Scrolls to the node only when FindNodeByName found one.
            If Not Me.AdvTree1.SelectedNode Is Nothing Then
                Me.AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds the plant node "C|guid", then scans its direct children whose names start with
    ''' "_FISC_PRIM_GEN" and contain the generator GUID. Each match is selected, scrolled into view
    ''' and its editor flagged modified. If the plant node is not found, it returns without changing
    ''' the selection.
    ''' </summary>
    Public Sub Seleziona_Elemento(ByVal centrale As Archivi.cl_CentraleTermica, ByVal guidGeneratore As String)

        On Error Resume Next
        Dim chiave As String = String.Format("C|{0}", centrale.GUID)

        Dim NodoCentrale As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(chiave)
        If NodoCentrale Is Nothing Then Exit Sub

        Dim NodoGen As DevComponents.AdvTree.Node
        For i As Integer = 0 To NodoCentrale.Nodes.Count - 1
            NodoGen = NodoCentrale.Nodes.Item(i)
            If NodoGen.Name.StartsWith("_FISC_PRIM_GEN") Then

                If NodoGen.Name.Contains(guidGeneratore) Then
                    Me.AdvTree1.SelectedNode = NodoGen
                    Me.AdvTree1.SelectedNode.EnsureVisible()

                    ' The cooling heat-pump wrapper is flagged through its inner
                    ' CtrPompaDiCalore1. Any other editor is flagged directly through
                    ' controlloDelgeneratore.
                    If TypeOf controlloDelgeneratore Is ctrGEN_PompaRaffrescamento Then
                        CType(controlloDelgeneratore, ctrGEN_PompaRaffrescamento).CtrPompaDiCalore1.FlipModificato(True)
                    Else
                        controlloDelgeneratore.flipmodificato(True)
                    End If

                End If
            End If
        Next

    End Sub
    Public Sub Seleziona_Primo(ByVal Stato As E_COSA_STO_FACENDO)

        On Error Resume Next

        ' Returns at once when a tree node is already selected.
        If (Not Me.AdvTree1.SelectedNode Is Nothing) Then Exit Sub
        Dim nodi As DevComponents.AdvTree.Node() = Nothing
        If Not nodi Is Nothing AndAlso nodi.Length > 0 Then
            Me.AdvTree1.SelectedNode = nodi(0)
            Me.AdvTree1.SelectedNode.EnsureVisible()
            MostraSelezione()
        Else
            SpegniTutto()
        End If

    End Sub
    ''' <summary>
    ''' Saves the editor that pStato points to. Bill, air handling, plant and storage have their own
    ''' routines, and every generator state goes through GeneratoreRegistra with
    ''' IdGeneratoreSelezionato. Solar and mini wind states use the Registra_ helpers. E_NULLO,
    ''' E_INVENTARIO and unlisted states save nothing and return False.
    ''' </summary>
    Public Function RegistraModifiche() As Boolean

        On Error Resume Next

        Dim Ris As Boolean
        Select Case pStato
            Case E_COSA_STO_FACENDO.E_NULLO
            Case E_COSA_STO_FACENDO.E_INVENTARIO
            Case E_COSA_STO_FACENDO.E_BOLLETTA
                Ris = BollettaRegistra()
            Case E_COSA_STO_FACENDO.E_UTA
                Ris = UTARegistra()
            Case E_COSA_STO_FACENDO.E_CENTRALE_2014
                Ris = CentraleRegistra()
            Case E_COSA_STO_FACENDO.E_NUOVO_ACCUMULO_2014
                Ris = AccumuloRegistra()
            Case E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_GENERATORE_BIOMASSA
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_GENERATORE_ELETTRICO
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA_LOMBARDIA
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_GENERATORE_TELERISCALDAMENTO
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_GENERATORE_COGENERATORE
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                Ris = GeneratoreRegistra(IdGeneratoreSelezionato)
            Case E_COSA_STO_FACENDO.E_ACCUMULO_PRIMARIO
                Ris = AccumuloRegistra()
            Case E_COSA_STO_FACENDO.E_PANNELLO_FOTO, E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_FOTOVOLTAICO_2014
                Ris = Registra_PannelloFoto()
            Case E_COSA_STO_FACENDO.E_GENERATORE_MINIEOLICO, E_COSA_STO_FACENDO.E_NUOVO_MINIEOLICO
                Ris = Registra_MiniEolico()
            Case E_COSA_STO_FACENDO.E_PANNELLO_SOLARE, E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_SOLARE_2014
                Ris = Registra_PannelloSolare()
            Case Else

        End Select

        ' Only after a successful save are the plants harmonized, using the main form's progress
        ' bar and status label. Fast is then set to True, so every later call passes True, while
        ' the first call passes whatever Fast held before.
        If Ris Then
            clDatabase.ArmonizzaImpianti(CType(owner, frmTermolog).ProgressBar, CType(owner, frmTermolog).lblStatus, Fast)
            Fast = True
        End If
        Return Ris

    End Function
    ''' <summary>
    ''' Reports whether the active editor has unsaved changes, chosen by pStato. States without a
    ''' case return False. Under On Error Resume Next, a failing property read also falls through to
    ''' End Function and gives False.
    ''' </summary>
    Public Function Modificato() As Boolean

        On Error Resume Next
        Select Case pStato
            Case E_COSA_STO_FACENDO.E_UTA
                Return Me.CtrIMPIANTO_UTA1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE
                Return Me.CtrGEN_Combustione1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_BIOMASSA
                Return Me.CtrGEN_Biomassa1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_ELETTRICO
                Return Me.CtrGEN_Elettrico1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_MINIEOLICO, E_COSA_STO_FACENDO.E_NUOVO_MINIEOLICO
                Return Me.CtrGEN_MiniEolico1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                Return Me.CtrGEN_PompaCalore_ImpiantoCorrente1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                Return Me.CtrGEN_PompaCalore_Raffrescamento.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_TELERISCALDAMENTO
                Return Me.CtrGEN_Teleriscaldamento1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_COGENERATORE
                Return Me.CtrGEN_Cogeneratori1.Modificato
            Case E_COSA_STO_FACENDO.E_ACCUMULO_PRIMARIO
                Return Me.CtrIMPIANTO_AccumuloRisc1.Modificato
            Case E_COSA_STO_FACENDO.E_PANNELLO_FOTO, E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_FOTOVOLTAICO_2014
                Return Me.ctrSolareFoto1.Modificato
            Case E_COSA_STO_FACENDO.E_PANNELLO_SOLARE, E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_SOLARE_2014
                Return Me.ctrSolareTermico1.Modificato
            Case E_COSA_STO_FACENDO.E_CENTRALE_2014
                Return CtrGestioneGeneratori1.Modificato
        End Select

    End Function
    ''' <summary>
    ''' For a new solar thermal panel, pIdSelezionato is set to the last index of the active
    ''' "STATODIFATTO" list before the editor saves. For example, 3 active panels give index 2.
    ''' </summary>
    Public Function Registra_PannelloSolare() As Boolean

        On Error Resume Next
        If pStato = E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_SOLARE_2014 Then
            pIdSelezionato = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO").Count - 1
        End If

        Return ctrSolareTermico1.Registra()

    End Function
    ''' <summary>
    ''' Same pattern as Registra_PannelloSolare, using the active photovoltaic list with False
    ''' passed to the query. For example, 5 entries set index 4.
    ''' </summary>
    Public Function Registra_PannelloFoto() As Boolean

        On Error Resume Next
        If pStato = E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_FOTOVOLTAICO_2014 Then
            pIdSelezionato = pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count - 1
        End If

        Return ctrSolareFoto1.Registra()

    End Function
    ''' <summary>
    ''' Same pattern for mini wind, passing False, "STATODIFATTO" and -1 cast to E_TIPO to the list
    ''' query. The function has no declared return type, so it returns an Object that holds the
    ''' editor's result.
    ''' </summary>
    Public Function Registra_MiniEolico()

        On Error Resume Next
        If pStato = E_COSA_STO_FACENDO.E_NUOVO_MINIEOLICO Then
            pIdSelezionato = pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", CType(-1, Archivi.cl_MiniEolico.E_TIPO)).Count - 1
        End If
        Return CtrGEN_MiniEolico1.Registra()

    End Function
    ''' <summary>
    ''' Works like Modificato but without On Error Resume Next, so a failing read raises to the
    ''' caller. It covers fewer states: new mini wind, storage and solar states fall to Case Else
    ''' and return False.
    ''' </summary>
    Public Function ModificatoElemento() As Boolean

        Select Case pStato

            Case E_COSA_STO_FACENDO.E_UTA
                Return Me.CtrIMPIANTO_UTA1.Modificato

            Case E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE
                Return Me.CtrGEN_Combustione1.Modificato

            Case E_COSA_STO_FACENDO.E_GENERATORE_ELETTRICO
                Return Me.CtrGEN_Elettrico1.Modificato

            Case E_COSA_STO_FACENDO.E_GENERATORE_MINIEOLICO
                Return CtrGEN_MiniEolico1.Modificato

            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                Return CtrGEN_PompaCalore_ImpiantoCorrente1.Modificato

            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                Return CtrGEN_PompaCalore_Raffrescamento.Modificato

            Case E_COSA_STO_FACENDO.E_GENERATORE_BIOMASSA
                Return CtrGEN_Biomassa1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_COGENERATORE

                Return CtrGEN_Cogeneratori1.Modificato
            Case E_COSA_STO_FACENDO.E_GENERATORE_TELERISCALDAMENTO

                Return CtrGEN_Teleriscaldamento1.Modificato

            Case E_COSA_STO_FACENDO.E_CENTRALE_2014
                Return Me.CtrGestioneGeneratori1.Modificato
            Case Else
                Return False

        End Select
    End Function
End Class
