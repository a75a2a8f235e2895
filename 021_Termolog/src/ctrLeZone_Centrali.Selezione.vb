' Turns the selection in the plant tree (AdvTree1) into an editor view for what the node stands
' for. The node's Name is a "|"-separated string whose first characters pick the kind of item and
' whose later fields carry GUIDs and codes; the Tag carries a numeric id or index. GetSelezione
' decodes the selected node into a kind plus shared fields (pIdSelezionato,
' pGUIDCentraleSelezionata, pGUIDGeneratoreSelezionato, IdGeneratoreSelezionato,
' pGUIDUTASelezionata). MostraSelezione calls it first and then uses those fields to load and
' bring forward the matching control in PanelRight, set pStato and raise the matching event.
' TrovaElementoRelazione goes the other way and selects the node of a given generator.
Imports Syncfusion.Windows.Forms.Tools
Imports WW.Cad.Druid
Imports WW.Cad.Base
Imports WW.Cad.Model
Imports WW.Math
Imports WW.Math.Interpolation
Imports WW.Cad.IO
Imports WW.Cad.Model.Entities

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl

#Region "Property"
    ''' <summary>
    ''' Selects and scrolls to the first node whose Tag equals id and whose Name contains both
    ''' GUIDs; returns True when one was found, False otherwise.
    ''' </summary>
    Public Function TrovaElementoRelazione(ByVal id As Integer, ByVal guidgen As String, ByVal guidcen As String) As Boolean
        ' With Resume Next a runtime error is skipped and the next statement runs, so a failing
        ' search leaves nodo as Nothing and the function returns False.
        On Error Resume Next
        Dim nodo = trovaNodoGeneratore(id, guidgen, guidcen)
        If Not nodo Is Nothing Then
            AdvTree1.SelectedNode = nodo
            AdvTree1.SelectedNode.EnsureVisible()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Searches each root in order and returns the first hit; when nothing matches, node holds the
    ''' last Nothing result, so Nothing comes back, as it also does with no roots.
    ''' </summary>
    Private Function trovaNodoGeneratore(ByVal iD As Integer, ByVal guidgen As String, ByVal guidcen As String) As DevComponents.AdvTree.Node
        Dim node As DevComponents.AdvTree.Node = Nothing
        For index = 0 To AdvTree1.Nodes.Count - 1
            node = trovaNodoGeneratoreRicorsivo(AdvTree1.Nodes(index), iD, guidgen, guidcen)
            If Not IsNothing(node) Then
                Return node
            End If
        Next
        Return node
    End Function
    ''' <summary>
    ''' Depth-first, pre-order search: a node is tested before its children, and the first match
    ''' stops the walk.
    ''' </summary>
    Private Function trovaNodoGeneratoreRicorsivo(ByVal nodo As DevComponents.AdvTree.Node, ByVal id As Integer, ByVal guidgen As String, ByVal guidcen As String) As DevComponents.AdvTree.Node
        ' Tag is an Object compared with an Integer through late binding; both GUIDs need only
        ' appear somewhere in Name, in any position and order.
        If nodo.Tag = id AndAlso nodo.Name.Contains(guidgen) AndAlso nodo.Name.Contains(guidcen) Then
            Return nodo
        Else
            Dim tmp As DevComponents.AdvTree.Node
            For index = 0 To nodo.Nodes.Count - 1
                tmp = trovaNodoGeneratoreRicorsivo(nodo.Nodes(index), id, guidgen, guidcen)
                If Not IsNothing(tmp) Then
                    Return tmp
                End If
            Next
        End If
        Return Nothing
    End Function

#End Region
#Region "Sub"
    ''' <summary>
    ''' Does nothing without a current project; otherwise hands the keep-selection flag to Mostra.
    ''' </summary>
    Public Sub Carica_Griglia(Optional ByVal MantieniSelezione As Boolean = False)
        If ProgettoCorrente Is Nothing Then Exit Sub
        Me.Mostra(MantieniSelezione)
    End Sub
    ''' <summary>
    ''' Decodes the selected node. The kind goes out through cosa, and ids and GUIDs go into the
    ''' shared fields that MostraSelezione reads right after this call.
    ''' </summary>
    Public Function GetSelezione(ByRef cosa As E_COSA_HO_SELEZIONATO) As String
        ' Under Resume Next, a Split index past the end of a short Name skips only that
        ' assignment, so the GUID field keeps the empty value set above while cosa is still set.
        On Error Resume Next
        ' Reset before decoding so a non-central, non-generator node leaves these empty;
        ' pIdSelezionato and pGUIDUTASelezionata are not reset and keep earlier values in branches
        ' that don't assign them.
        pGUIDCentraleSelezionata = ""
        pGUIDGeneratoreSelezionato = ""
        IdGeneratoreSelezionato = 0
        If AdvTree1.SelectedNode Is Nothing Then
            Return ""
        End If
        'SELEZIONATO
        If AdvTree1.SelectedNode.Name.StartsWith("C") And AdvTree1.SelectedNode.Tag >= 0 Then
            'SELEZIONATA CENTRALE
            pIdSelezionato = AdvTree1.SelectedNode.Tag
            ' Field 1 of a central node's Name is its GUID. A "C" node with a negative Tag fails
            ' this test and, since no later prefix matches "C", ends as NIENTE.
            pGUIDCentraleSelezionata = AdvTree1.SelectedNode.Name.Split("|")(1)
            cosa = E_COSA_HO_SELEZIONATO.CENTRALE_2014
            Return ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("_FISC_PRIM_GEN") Then
            ' Generator names carry the central GUID in field 1 and the generator GUID in field 3,
            ' e.g. "_FISC_PRIM_GEN|cen|x|gen|…" gives cen and gen.
            cosa = E_COSA_HO_SELEZIONATO.GENERATORE
            IdGeneratoreSelezionato = AdvTree1.SelectedNode.Tag
            pGUIDGeneratoreSelezionato = AdvTree1.SelectedNode.Name.Split("|")(3)
            pGUIDCentraleSelezionata = AdvTree1.SelectedNode.Name.Split("|")(1)
            Return ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("_SOLARETERMICO") Then
            ' Unlike the single-letter branches, the two "_SOLARE…"/"_FOTOVOLTAICO" branches also
            ' return the central GUID, not an empty string.
            cosa = E_COSA_HO_SELEZIONATO.TERMICO
            pGUIDCentraleSelezionata = AdvTree1.SelectedNode.Name.Split("|")(1)
            Return AdvTree1.SelectedNode.Name.Split("|")(1)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("_FOTOVOLTAICO") Then
            cosa = E_COSA_HO_SELEZIONATO.FOTOVOLTAICO
            pGUIDCentraleSelezionata = AdvTree1.SelectedNode.Name.Split("|")(1)
            Return AdvTree1.SelectedNode.Name.Split("|")(1)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("A") And AdvTree1.SelectedNode.Tag >= 0 Then
            pIdSelezionato = AdvTree1.SelectedNode.Tag
            cosa = E_COSA_HO_SELEZIONATO.ACCUMULO
            Return ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("U") And AdvTree1.SelectedNode.Tag >= 0 Then
            'SELEZIONATA UTA
            pIdSelezionato = AdvTree1.SelectedNode.Tag
            pGUIDUTASelezionata = AdvTree1.SelectedNode.Name.Split("|")(1)
            cosa = E_COSA_HO_SELEZIONATO.UTA
            Return ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("T") And AdvTree1.SelectedNode.Tag >= 0 Then
            'SELEZIONATO PANNELLO TERMICO
            pIdSelezionato = AdvTree1.SelectedNode.Tag
            cosa = E_COSA_HO_SELEZIONATO.TERMICO
            Return ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("F") And AdvTree1.SelectedNode.Tag >= 0 Then
            'SELEZIONATO PANNELLO FOTO
            pIdSelezionato = AdvTree1.SelectedNode.Tag
            cosa = E_COSA_HO_SELEZIONATO.FOTOVOLTAICO
            Return ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("E") And AdvTree1.SelectedNode.Tag >= 0 Then
            'SELEZIONATO MINIEOLICO
            pIdSelezionato = AdvTree1.SelectedNode.Tag
            cosa = E_COSA_HO_SELEZIONATO.MINIEOLICO
            Return ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("W") And AdvTree1.SelectedNode.Tag >= 0 Then
            pIdSelezionato = AdvTree1.SelectedNode.Tag
            ' Among "W" nodes, Tag 1000 marks the energy inventory; any other non-negative Tag is
            ' treated as a bill index.
            If AdvTree1.SelectedNode.Tag = 1000 Then
                cosa = E_COSA_HO_SELEZIONATO.INVENTARIO_ENERGETICO
            Else
                cosa = E_COSA_HO_SELEZIONATO.BOLLETTE
            End If
            Return ""
        Else
            ' Any other prefix, or a single-letter node with a negative Tag, is reported as
            ' NIENTE, and the function returns Nothing instead of "".
            cosa = E_COSA_HO_SELEZIONATO.NIENTE
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Shows the editor for the current selection: the matching control is loaded and brought
    ''' forward, its reference is kept in controlloDelgeneratore, pStato is set, and a selection
    ''' event is raised.
    ''' </summary>
    Public Sub MostraSelezione()
        'Attenzione: non leva la selezione 
        On Error Resume Next
        ' No work while AntiLoop is set, so a selection change caused by this code does not
        ' re-enter it.
        If AntiLoop Then Exit Sub
        ' Cleared before the remaining guards, so an early exit still leaves no active editor
        ' reference.
        controlloDelgeneratore = Nothing
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If inibisciRefresh Then Exit Sub
        Dim cosa As E_COSA_HO_SELEZIONATO
        ' Fills the shared selection fields used by every case below; cosa starts at the enum's
        ' default and is overwritten by GetSelezione.
        Me.GetSelezione(cosa)

        Select Case cosa
            Case E_COSA_HO_SELEZIONATO.ACCUMULO
                VerificaEsistenza("CtrIMPIANTO_AccumuloRisc1")
                PanelRight.Visible = True
                Application.DoEvents()
                ' A negative index means no stored item, so the control gets Nothing instead of a
                ' list element.
                If Not pIdSelezionato < 0 Then
                    CtrIMPIANTO_AccumuloRisc1.Accumulo = pEdificio.Get_Accumuli_Attivi("STATODIFATTO")(pIdSelezionato)
                Else
                    CtrIMPIANTO_AccumuloRisc1.Accumulo = Nothing
                End If
                CtrIMPIANTO_AccumuloRisc1.Visible = True
                CtrIMPIANTO_AccumuloRisc1.New_Load(CType(0, Archivi.cl_Accumulo.E_TIPO))
                CtrIMPIANTO_AccumuloRisc1.BringToFront()
                controlloDelgeneratore = CtrIMPIANTO_AccumuloRisc1
                pStato = E_COSA_STO_FACENDO.E_ACCUMULO_PRIMARIO
                RaiseEvent Selezionato_ACCUMULO(pEdificio.Get_Accumuli_Attivi("STATODIFATTO")(pIdSelezionato).GUID)
            ' For a central, the generator list of pGUIDCentraleSelezionata is shown in
            ' CtrGestioneGeneratori1 and the central's GUID is sent with the event.
            Case E_COSA_HO_SELEZIONATO.CENTRALE_2014
                CtrGestioneGeneratori1.Visible = True
                CtrGestioneGeneratori1.BringToFront()
                controlloDelgeneratore = CtrGestioneGeneratori1
                PanelRight.Visible = True
                Application.DoEvents()
                MostraGeneratoriDiCentrale(pGUIDCentraleSelezionata)
                pStato = E_COSA_STO_FACENDO.E_CENTRALE_2014
                Application.DoEvents()
                RaiseEvent Selezionata_Centrale(pGUIDCentraleSelezionata)
            Case E_COSA_HO_SELEZIONATO.UTA
                VerificaEsistenza("CtrIMPIANTO_UTA1")
                If Not pIdSelezionato < 0 Then
                    CtrIMPIANTO_UTA1.UTA = pEdificio.UTA(pIdSelezionato)
                Else
                    CtrIMPIANTO_UTA1.UTA = Nothing
                End If

                CtrIMPIANTO_UTA1.New_Load(False, "")
                CtrIMPIANTO_UTA1.Visible = True
                CtrIMPIANTO_UTA1.BringToFront()
                controlloDelgeneratore = CtrIMPIANTO_UTA1
                pStato = E_COSA_STO_FACENDO.E_UTA
                PanelRight.Visible = True
                Application.DoEvents()
                RaiseEvent Selezionata_UTA(pGUIDUTASelezionata)
            ' GuidImpianto stays empty for a negative index; the GUID is taken from the active
            ' solar-thermal list by position pIdSelezionato.
            Case E_COSA_HO_SELEZIONATO.TERMICO
                Dim GuidImpianto As String = ""
                If Not pIdSelezionato < 0 Then
                    GuidImpianto = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")(pIdSelezionato).GUID
                End If
                VerificaEsistenza("pSolareTermo20141")
                ctrSolareTermico1.GUIDImpianto = GuidImpianto
                ctrSolareTermico1.New_Load("", "STATODIFATTO", False)
                ctrSolareTermico1.BringToFront()
                ctrSolareTermico1.Dock = DockStyle.Fill
                ctrSolareTermico1.Visible = True
                controlloDelgeneratore = ctrSolareTermico1
                pStato = E_COSA_STO_FACENDO.E_PANNELLO_SOLARE
                PanelRight.Visible = True
                Application.DoEvents()
                RaiseEvent Selezionato_PannelloTermico(pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")(pIdSelezionato).GUID)
            Case E_COSA_HO_SELEZIONATO.FOTOVOLTAICO
                Dim GuidImpianto As String = ""
                If Not pIdSelezionato < 0 Then
                    GuidImpianto = pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)(pIdSelezionato).GUID
                End If
                VerificaEsistenza("pSolareFoto20141")
                ctrSolareFoto1.GUIDImpianto = GuidImpianto
                ctrSolareFoto1.New_Load("", "STATODIFATTO", False)
                ctrSolareFoto1.BringToFront()
                ctrSolareFoto1.Dock = DockStyle.Fill
                ctrSolareFoto1.Visible = True
                ctrSolareFoto1.FlipModificato(False)
                controlloDelgeneratore = ctrSolareFoto1
                pStato = E_COSA_STO_FACENDO.E_PANNELLO_FOTO
                PanelRight.Visible = True
                Application.DoEvents()
                RaiseEvent Selezionato_PannelloFoto(pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)(pIdSelezionato).GUID)
            Case E_COSA_HO_SELEZIONATO.BOLLETTE
                VerificaEsistenza("ctrBollette1")
                ' Registra is called on the control before its Bollette are replaced with the
                ' building's bill for pIdSelezionato.
                ctrBolletta.Registra()
                ctrBolletta.Bollette = pEdificio.GetBolletta(pIdSelezionato, "")
                ctrBolletta.New_Load(Me.folderTemp)
                ctrBolletta.BringToFront()
                ctrBolletta.Dock = DockStyle.Fill
                ctrBolletta.Visible = True
                controlloDelgeneratore = ctrBolletta
                pStato = E_COSA_STO_FACENDO.E_BOLLETTA
                PanelRight.Visible = True
                Application.DoEvents()
            Case E_COSA_HO_SELEZIONATO.INVENTARIO_ENERGETICO
                Me.VerificaEsistenza("ctrInventario1")
                ctrInventario1.BringToFront()
                ' Both fuel dictionaries and the usable surface are assigned before New_Load is
                ' called on the inventory control.
                ctrInventario1.DizionarioBollette = Me.getDizionarioCombustibili
                ctrInventario1.SupUtile = pEdificio.Superficie_2013
                ctrInventario1.DizionarioBollettePerCategoria = Me.getDizionarioCombustibiliPerCategoria
                ctrInventario1.New_Load()
                controlloDelgeneratore = ctrInventario1
                pStato = E_COSA_STO_FACENDO.E_INVENTARIO
                PanelRight.Visible = True
                Application.DoEvents()
            Case E_COSA_HO_SELEZIONATO.MINIEOLICO
                Dim GuidImpianto As String = ""
                VerificaEsistenza("CtrGEN_MiniEolico1")
                If Not pIdSelezionato < 0 Then
                    ' The wind list is fetched with type -1 each time it is used, and the item at
                    ' pIdSelezionato gives both the GUID and the instance shown.
                    GuidImpianto = pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", CType(-1, Archivi.cl_MiniEolico.E_TIPO)).Item(pIdSelezionato).GUID
                End If
                CtrGEN_MiniEolico1.istanzaGeneratore = pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", CType(-1, Archivi.cl_MiniEolico.E_TIPO)).Item(pIdSelezionato)
                CtrGEN_MiniEolico1.New_Load(pEdificio, folderTemp, ProgettoCorrente)
                CtrGEN_MiniEolico1.BringToFront()
                CtrGEN_MiniEolico1.Dock = DockStyle.Fill
                CtrGEN_MiniEolico1.Visible = True
                controlloDelgeneratore = CtrGEN_MiniEolico1
                pStato = E_COSA_STO_FACENDO.E_GENERATORE_MINIEOLICO
                PanelRight.Visible = True
                Application.DoEvents()
                RaiseEvent Selezionato_MiniEolico(pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", CType(-1, Archivi.cl_MiniEolico.E_TIPO)).Item(pIdSelezionato).GUID)
            Case E_COSA_HO_SELEZIONATO.GENERATORE

                ' Generator Name fields: 3 = generator GUID, 4 = category code, 6 = GUID of a
                ' dependent generator (may be empty), 7 = "1" when primary.
                Dim GuidImpianto As String = Split(AdvTree1.SelectedNode.Name, "|")(3)
                Dim categoria As Integer = Split(AdvTree1.SelectedNode.Name, "|")(4)
                Dim guidgenDipendente As String = Split(AdvTree1.SelectedNode.Name, "|")(6)
                Dim primario As Boolean = Split(AdvTree1.SelectedNode.Name, "|")(7) = "1"
                ' Only a primary generator with a dependent one looks among its siblings, skipping
                ' itself, for the first node whose Name contains the dependent GUID.
                If guidgenDipendente <> "" Then
                    If primario Then
                        If Not IsNothing(AdvTree1.SelectedNode.Parent) Then
                            For Each nodechild As DevComponents.AdvTree.Node In AdvTree1.SelectedNode.Parent.Nodes
                                If nodechild.Equals(AdvTree1.SelectedNode) Then Continue For
                                If nodechild.Name.Contains(guidgenDipendente) Then
                                    ' Example: own GUID "G1" and a sibling whose field 3 is "G2"
                                    ' make GuidImpianto "G1|G2", so both generators go to
                                    ' SelezionatoGeneratore.
                                    GuidImpianto &= "|" & Split(nodechild.Name, "|")(3)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

                ' Called with the possibly combined GUID string, the selected central and the
                ' category read from the node name.
                SelezionatoGeneratore(False, GuidImpianto, pGUIDCentraleSelezionata, categoria)
                Dim r = AdvTree1.SelectedNode.Name.Split("|")

                ' Maps the category code to the editing state; a category not listed here leaves
                ' pStato at its previous value.
                Select Case categoria
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_COGENERATORE
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_BIOMASSA
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        ' Both heat-pump kinds share this rule: a central whose service is C gives
                        ' the cooling pump state, any other service gives the heating pump state.
                        If pEdificio.CentraliTermiche.Find(pGUIDCentraleSelezionata).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                            pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                        Else
                            pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                        End If


                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                        If pEdificio.CentraliTermiche.Find(pGUIDCentraleSelezionata).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                            pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                        Else
                            pStato = E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                        End If

                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_TELERISCALDAMENTO
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        pStato = E_COSA_STO_FACENDO.E_GENERATORE_ELETTRICO
                End Select
                ' Sends the node's Tag and whether this generator is the only child of its parent
                ' node.
                RaiseEvent Selezionato_Generatore(AdvTree1.SelectedNode.Tag, AdvTree1.SelectedNode.Parent.Nodes.Count = 1)
                PanelRight.Visible = True
                Application.DoEvents()
            ' With nothing recognised, the right panel is hidden and Selezionata_Cambiata is not
            ' raised.
            Case E_COSA_HO_SELEZIONATO.NIENTE
                PanelRight.Visible = False
                Exit Sub
        End Select

        ' Every recognised kind leaves the panel visible and then signals that the selection
        ' changed.
        If Not PanelRight.Visible Then
            PanelRight.Visible = True
        End If
        RaiseEvent Selezionata_Cambiata()
    End Sub
#End Region

End Class
