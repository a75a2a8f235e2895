' A WinForms control that shows, for the building in ClGlobal.edificio, a tree of property units,
' the active hot-water (W) plant systems under each unit, the zones each system can serve, and
' per-zone emission and distribution nodes; selecting a node opens the matching editor on the
' right. Each node's Name packs a kind prefix and GUIDs separated by "|", which
' Refresh_cosa_ho_selezionato and GetGUIDSI split back into the selection fields.
' Carica_Griglia_2014 rebuilds the tree, MostraSelezione picks the editor and sets pStato, and
' RegistraModifiche and Modificato dispatch on pStato. Zone objects are cached in DizioZone by id.
' The flags pEsci and AntiLoop mute the selection handlers while the tree is rebuilt or a node is
' selected from code.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Termografico_FEM
Imports TERMOLOG.ArchiviUI
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports RensaTra.Controlli
Imports DevComponents.AdvTree

Partial Public Class ctrLeZone_Servizio_W
    ''' <summary>
    ''' Name of the node the user last selected through AfterNodeSelect; after a rebuild,
    ''' Carica_Griglia_2014 looks it up by name when no explicit selection is to be kept.
    ''' </summary>
    Private ultimoNodoSelezionato As String = ""
    ''' <summary>
    ''' Fallback node set by determinaNodoPrecedente; Carica_Griglia_2014 selects it when no name
    ''' lookup finds a node.
    ''' </summary>
    Private pNodoDopoCancellazione As Node = Nothing

    ''' <summary>
    ''' Stays True until the constructor has finished, so AdvTree1_Resize does nothing while
    ''' InitializeComponent lays out the tree.
    ''' </summary>
    Dim pGG As Boolean = True
    ''' <summary>
    ''' Each of these lists holds node Names of one kind, in the order Carica_Griglia_2014 creates
    ''' them; the two distribution lists drive the previous/next handlers, which wrap at both ends.
    ''' </summary>
    Private pListaEmissioni1 As New List(Of String)
    Private pListaDistribuzionePrimaria1 As New List(Of String)
    Private pListaDistribuzioneSecondaria1 As New List(Of String)
    Private pListaSI1 As New List(Of String)
    Private pListaZone1 As New List(Of String)
    ''' <summary>
    ''' Zone objects keyed by zone id, with their ramifications loaded; cleared and refilled on each
    ''' rebuild, replaced by Registra_Zona after a successful write, and read by MostraSelezione
    ''' through IdZonaSelezionata.
    ''' </summary>
    Private DizioZone As New Dictionary(Of Integer, clZonaRiscaldata_11300)

    ''' <summary>
    ''' Registra and Annulla are raised by the save and cancel buttons; Selezionata_Cambiata is
    ''' raised at the end of MostraSelezione.
    ''' </summary>
    Public Event Registra()
    Public Event Annulla()
    Public Event Selezionata_Cambiata()

    ''' <summary>
    ''' Id (not the index) of the zone in gb_Zone behind the selected zone, emission or distribution
    ''' node; Refresh_cosa_ho_selezionato resets it to 0 before decoding.
    ''' </summary>
    Public IdZonaSelezionata As Integer
    ''' <summary>
    ''' UI GUID decoded from the selected node, passed to the connections view in
    ''' SI_VisualizzaCOnnessioni.
    ''' </summary>
    Public GUID_UISelezionata As String = ""
    Public guid_edificioSelezionato As String = ""

    ''' <summary>
    ''' Kind of the selected node. Refresh_cosa_ho_selezionato sets DIS_SI_W_2014, SI, EI or
    ''' singolaZR; when no prefix matches, the ByRef argument keeps the caller's value, and a fresh
    ''' local of this type is EI, the member worth 0.
    ''' </summary>
    Public Enum E_COSA_HO_SELEZIONATO
        EI
        UI
        singoloLOCALE
        singolaZR
        singolaZNR
        DIS_SI_W_2014
        Altro
        SI
    End Enum

    ''' <summary>
    ''' Editing state set by MostraSelezione; RegistraModifiche and Modificato choose the save
    ''' routine and the dirty check from it.
    ''' </summary>
    Public Enum E_COSA_STO_FACENDO
        E_ZONA
        E_IMPIANTO
        E_UNITA_IMMOBILIARE
        E_EDIFICIO_IMPIANTO
        E_EROGAZIONE_ACS_SECONDARIO
        E_DISTRIBUZIONE_SI_W
        E_DISTRIBUZIONE_ACS_SECONDARIO
        E_ACCUMULO_ACS_PRIMARIO
        E_PANNELLI
        E_DISTRIBUZIONE_ACS_PRIMARIO
        E_SISTEMAIMPIANTISTICO
        ''' <summary>
        ''' The members before it count up from 0, so E_SISTEMAIMPIANTISTICO is 10 and the explicit
        ''' 11 matches the next implicit value.
        ''' </summary>
        E_SERVIZI = 11
    End Enum

    ''' <summary>
    ''' Starts as E_ZONA until the first MostraSelezione; in that state RegistraModifiche and
    ''' Modificato both return False.
    ''' </summary>
    Public pStato As E_COSA_STO_FACENDO = E_COSA_STO_FACENDO.E_ZONA
    ''' <summary>
    ''' The constructor gives all three styles the same 10-point regular font; only pStileBoldGray
    ''' differs, by its gray text, and marks systems and zones that are not served.
    ''' </summary>
    Dim pStileBold As New DevComponents.DotNetBar.ElementStyle
    Dim pStileNormale As New DevComponents.DotNetBar.ElementStyle
    Dim pStileBoldGray As New DevComponents.DotNetBar.ElementStyle

    ''' <summary>
    ''' Created on demand by VerificaEsistenza and SI_VisualizzaCOnnessioni; being WithEvents, their
    ''' Handles clauses start working once they are assigned.
    ''' </summary>
    Friend WithEvents CtrZONA_ErogazioneACS1 As ctrZONA_ErogazioneACS
    Friend WithEvents CtrIMPIANTO_DistribuzioneACS1 As ctrIMPIANTO_DistribuzioneACS
    Friend WithEvents ctrCollSI As ctrSI_Connessioni


    ''' <summary>
    ''' Builds the designer layout and toolbar images; under On Error Resume Next any failing step
    ''' is skipped without notice.
    ''' </summary>
    Public Sub New()

        On Error Resume Next

        ' Chiamata richiesta da Progettazione finestre.
        InitializeComponent()
        Archivi.helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)

        ' Keeps a double-click from expanding or collapsing, so AdvTree1_DoubleClick alone decides
        ' what a double-click does.
        Me.AdvTree1.DoubleClickTogglesNode = False
        Me.ToolStrip1.Renderer = New MyRendererToolbarPiatta()
        Me.btnComprimiTutto.Image = Archivi.My.Resources.comprimi_16
        Me.btnEspandiSoloSelezione.Image = Archivi.My.Resources.espandi_selezione_16
        Me.btnEspandiTutto.Image = Archivi.My.Resources.espandi_16

        ' From here on AdvTree1_Resize recomputes the column widths.
        pGG = False

        ' All three styles get the same font; see the note on the fields.
        pStileBold.Font = New Font("segoe ui", 10, FontStyle.Regular)
        pStileNormale.Font = New Font("segoe ui", 10, FontStyle.Regular)
        pStileBoldGray.Font = New Font("segoe ui", 10, FontStyle.Regular)
        pStileBoldGray.TextColor = Color.Gray


        Me.BackColor = Color.FromArgb(240, 240, 240)

        Me.pctHelpSI.SetMsgTip(File_Tooltip(), "000077_ClimaInv_Attivasistema", Folder_ImmaginiHelp())
    End Sub
    ''' <summary>
    ''' Form given to init; AdvTree1_BeforeNodeSelect casts it to frmTermolog to ask for an
    ''' automatic save before the selection moves, so init must run before the user picks nodes.
    ''' </summary>
    Private owner As System.Windows.Forms.Form
    ''' <summary>
    ''' Stores the owner form and makes sure the right-hand panel of SplitContainer3 is shown.
    ''' </summary>
    Public Sub init(ByVal formowner As frmTermolog)

        On Error Resume Next

        Me.owner = formowner

        Me.SplitContainer3.Panel2Collapsed = False

        Me.BackColor = Color.FromArgb(240, 240, 240)


    End Sub
    ''' <summary>
    ''' Optionally rebuilds the tree, then shows the editor for the current node; the rebuild alone
    ''' does not call MostraSelezione, so this is the call that also refreshes the right panel.
    ''' </summary>
    Public Sub Aggiorna_Per_modifiche_SI(Optional ByVal MantieniSelezione As Boolean = False, Optional ByVal CaricaGriglia As Boolean = False)

        On Error Resume Next

        If CaricaGriglia Then
            Carica_Griglia_2014(MantieniSelezione)
        End If
        Me.MostraSelezione()

    End Sub
    ''' <summary>
    ''' Does nothing until a project is loaded; otherwise delegates to Carica_Griglia_2014.
    ''' </summary>
    Public Sub Carica_Griglia(Optional ByVal MantieniSelezione As Boolean = False)
        If prog Is Nothing Then
            Return
        End If
        Carica_Griglia_2014(MantieniSelezione)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree: it resets lists and cache, checks whether the set of units changed,
    ''' groups each unit's available zones, builds unit, system, zone and child nodes, merges them
    ''' into the tree while keeping expansion, then restores a selection.
    ''' </summary>
    Public Sub Carica_Griglia_2014(Optional ByVal MantieniSelezione As Boolean = False)
        On Error Resume Next
        If ClGlobal.edificio Is Nothing Then
            Exit Sub
        End If

        ' Mutes the node-select handlers while nodes are replaced and the selection is set from
        ' code; cleared near the end.
        pEsci = True

        ' Fresh lists each time, so the navigation order matches only the tree just built.
        pListaEmissioni1 = New List(Of String)
        pListaDistribuzionePrimaria1 = New List(Of String)
        pListaDistribuzioneSecondaria1 = New List(Of String)

        pListaSI1 = New List(Of String)
        pListaZone1 = New List(Of String)
        DizioZone.Clear()


        Dim selezionatoPrecedente As String = ""
        ' With nothing selected this access fails, and under On Error Resume Next
        ' selezionatoPrecedente stays empty.
        If MantieniSelezione Then selezionatoPrecedente = AdvTree1.SelectedNode.Name

        Dim zr As clZonaRiscaldata_11300
        ' Active systems for the "STATODIFATTO" state; each one becomes a child of every unit,
        ' unless the compressed mode below filters it.
        Dim sis As cl_Collezione_SistemaImpiantistico_W = ClGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")

        ' Painting is suspended until EndUpdate near the end of the method.
        AdvTree1.BeginUpdate()

        'verifico il numero di UI
        Dim isCambiatoNumUI As Boolean = False
        ' First pass: every top-level node name must contain the GUID of some unit; a node for a
        ' unit that no longer exists marks the set as changed.
        If AdvTree1.Nodes.Count > 0 Then
            For z As Integer = 0 To AdvTree1.Nodes.Count - 1
                Dim trovato As Boolean = False
                ' verifico se la UI è cambiata
                For I As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If AdvTree1.Nodes(z).Name.Contains(ClGlobal.edificio.UnitàImmobiliari.Item(I).GUID) Then
                        trovato = True
                        Exit For
                    End If
                Next
                If Not trovato Then
                    isCambiatoNumUI = True
                    Exit For
                End If
            Next
            ' Second pass: every unit must already have a top node named exactly
            ' "EI|GUID|Edificio|"; a newly added unit marks the set as changed.
            If Not isCambiatoNumUI Then
                For ui As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    Dim trovato As Boolean = False
                    Dim itemui As UnitàImmobiliare = ClGlobal.edificio.UnitàImmobiliari.Item(ui)
                    ' FindNodeByName gives Nothing when no node has this name.
                    If Not IsNothing(AdvTree1.FindNodeByName("EI|" & itemui.GUID & "|" & itemui.Edificio & "|")) Then
                        trovato = True
                    End If
                    itemui = Nothing
                    ' verifico se la UI è cambiata
                    If Not trovato Then
                        isCambiatoNumUI = True
                        Exit For
                    End If
                Next

            End If
        End If
        ' A changed set of units empties the tree, so the merge below takes the "empty tree"
        ' branch and adds all new nodes as they are.
        If isCambiatoNumUI Then
            'elimino i nodi che andranno ricostruiti
            AdvTree1.ClearAndDisposeAllNodes()
        End If

        Dim NodoTerziario As Node = New Node
        Dim ListaNodiEmittenti As New List(Of Node)
        Dim ListaNodirami As New List(Of Node)
        Dim ListaNodiSA As New List(Of Node)
        ' Maps each unit index to the 1-based gb_Zone indices of zones of that unit that have hot
        ' water; for example, with zones 1 to 4, where zone 2 has no hot water and zone 3 belongs
        ' to another unit, the list is {1, 4}.
        Dim DizioZoneDisponibili As New Dictionary(Of Integer, List(Of Integer))
        For ui As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Dim ListaZoneDisp As New List(Of Integer)
            For z As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                Dim ThisZona As TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(z)
                ' Zones with no hot water never appear in the tree.
                If ThisZona.ACSassente Then Continue For
                If ThisZona.GUIDUI_ZR <> ClGlobal.edificio.UnitàImmobiliari(ui).GUID Then Continue For
                ListaZoneDisp.Add(z)
                ThisZona = Nothing
            Next
            DizioZoneDisponibili.Add(ui, ListaZoneDisp)
        Next


        ' With more than 50 units the generic and "off" icons are not set; the "on" icon and the
        ' system icons still are.
        Dim Thunderbird As Boolean = ClGlobal.edificio.UnitàImmobiliari.Count > 50

        ' Filled only in compressed mode: unit GUID to the GUIDs of active systems used by any of
        ' its zones, one entry per zone that uses them, so repeats are possible.
        Dim Dizio_SI_ZR As New Dictionary(Of String, List(Of String))
        If prog.SistemiW_Compressi Then
            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                ' All zones are built and cached here, including zones without hot water, so the
                ' loop below finds them in DizioZone instead of building them again.
                zr = New clZonaRiscaldata_11300(prog, folderTemp)
                zr.Id = prog.IstanzaProprieta.gb_Zone(i).id
                zr.Recupera_Ramificazioni_2013()
                Me.DizioZone.Add(zr.Id, zr)
                Dim pSistema As cl_SistemaImpiantistico_W
                For Each pSistema In ClGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")
                    If zr.Get_Utilizza_Un_SI_W(pSistema.GUID, "STATODIFATTO") Then
                        ' A unit's key is created on the first zone that uses some system; units
                        ' with no using zone get no key at all.
                        If Not Dizio_SI_ZR.ContainsKey(prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR) Then
                            Dizio_SI_ZR.Add(prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR, New List(Of String))
                        End If
                        Dizio_SI_ZR(prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR).Add(pSistema.GUID)
                    End If
                Next
            Next
        End If

        For ui As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

            ' Only the first unit's node is created expanded.
            NodoTerziario = Carica_Griglia_2014_UI(ClGlobal.edificio.UnitàImmobiliari.Item(ui), If(ui = 0, True, False))
            ListaNodirami.Add(NodoTerziario)

            ' creo i nodi sistemi'
            ListaNodiSA.Clear()
            ' ListaNodiSA is cleared for each unit, but its nodes have already been attached to
            ' the previous unit node, so clearing does not detach them.
            For ee As Integer = 0 To sis.Count - 1
                Dim s As cl_SistemaImpiantistico_W = sis.Item(ee)

                ' In compressed mode a unit shows only the systems its zones use; a unit with no
                ' entry in Dizio_SI_ZR still shows every active system.
                If prog.SistemiW_Compressi Then
                    If Dizio_SI_ZR.ContainsKey(ClGlobal.edificio.UnitàImmobiliari.Item(ui).GUID) Then
                        If Dizio_SI_ZR(ClGlobal.edificio.UnitàImmobiliari.Item(ui).GUID).Contains(s.GUID) = False Then
                            Continue For
                        End If
                    End If
                End If

                Dim trovatoZon As Boolean = False

                ' The system node starts gray and turns bold when one of its zones is served.
                Dim NodoSI As New Node
                NodoSI.Text = s.Codice & " - " & s.Nome
                NodoSI.Tooltip = My.Resources.Sistema_impiantistico_ACS & vbCrLf & NodoSI.Text

                ' Fields: 0 "SI", 1 unit GUID, 2 system GUID, 3 building;
                ' Refresh_cosa_ho_selezionato and GetGUIDSI read them by these positions.
                NodoSI.Name = "SI" & "|" & ClGlobal.edificio.UnitàImmobiliari(ui).GUID & "|" & s.GUID & "|" & ClGlobal.edificio.UnitàImmobiliari(ui).Edificio
                NodoSI.Style = pStileBoldGray

                ListaNodiSA.Add(NodoSI)
                pListaSI1.Add(NodoSI.Name)

                ' aggiungo le zone'
                ListaNodiEmittenti.Clear()

                ' Every available zone of the unit is listed under each system, served or not.
                Dim ListaZoneDisp As List(Of Integer) = DizioZoneDisponibili(ui)
                For fa As Integer = 0 To ListaZoneDisp.Count - 1
                    Dim c As Integer = ListaZoneDisp(fa)

                    Dim zona As TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(c)

                    ' Reuses the zone built in the compressed-mode pass when there is one;
                    ' otherwise builds and caches it.
                    If Me.DizioZone.ContainsKey(zona.id) Then
                        zr = Me.DizioZone(zona.id)
                    Else
                        zr = New clZonaRiscaldata_11300(prog, folderTemp)
                        zr.Id = zona.id
                        zr.Recupera_Ramificazioni_2013()
                        Me.DizioZone.Add(zona.id, zr)
                    End If

                    Dim ZonaPresente As Boolean = False
                    Dim NodoZona As New Node
                    ' The node is queued before the served test, so unserved zones stay in the
                    ' list even though the loop skips their children.
                    ListaNodiEmittenti.Add(NodoZona)
                    NodoZona.Text = zona.Nome

                    If Not Thunderbird Then
                        NodoZona.Image = Archivi.My.Resources.generica_TV
                    End If
                    NodoZona.Tooltip = My.Resources.Zona & " " & zona.Nome
                    ' The Tag holds the 1-based gb_Zone index, not the zone id;
                    ' Refresh_cosa_ho_selezionato turns it back into an id through
                    ' gb_Zone(Abs(Tag)).id, so Tag "4" gives gb_Zone(4).id.
                    NodoZona.Tag = c.ToString
                    ' Fields: 0 "ZO", 1 and 2 the unit GUID twice, 3 zone GUID, 4 system GUID,
                    ' then an empty trailing field.
                    NodoZona.Name = "ZO" & "|" & zona.GUIDUI_ZR & "|" & zona.GUIDUI_ZR & "|" & zona.GUIDZona & "|" & s.GUID & "|"
                    ' Second column cell that carries the on/off icon.
                    NodoZona.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                    pListaZone1.Add(NodoZona.Name)
                    ' A served zone is bold and expanded, and it also turns its system node bold
                    ' and gives that node a second-column cell.
                    If zr.Get_Utilizza_Un_SI_W(s.GUID, "STATODIFATTO") Then
                        NodoZona.Tooltip += vbCrLf & "Servita dal sistema " & s.Nome
                        NodoZona.Cells(1).Images.Image = Archivi.My.Resources.on_24
                        NodoZona.Style = pStileBold
                        NodoZona.Expanded = True
                        NodoSI.Style = pStileBold
                        ' This runs once for each served zone of the system, while the temperature
                        ' text below always goes into Cells(1).
                        NodoSI.Cells.Add(New DevComponents.AdvTree.Cell(""))
                        NodoSI.Cells(1).StyleNormal = pStileNormale
                        If s.boolConRicircolo Then
                            ' "N1" rounds to one decimal using the current culture, so 55.25 shows
                            ' as " Tw,avg: 55.3°C" or with a comma, depending on the culture.
                            NodoSI.Cells(1).Text = String.Format(" Tw,avg: {0}°C", s.Teta_W_avg_W_Ricircolo.ToString("N1"))
                        End If

                        ZonaPresente = True

                    Else
                        ' An unserved zone stays gray with the off icon and gets no emission or
                        ' distribution child.
                        NodoZona.Tooltip += vbCrLf & "Non servita dal sistema " & s.Nome
                        If Not Thunderbird Then
                            NodoZona.Cells(1).Images.Image = Archivi.My.Resources.off_24
                        End If
                        NodoZona.Style = pStileBoldGray
                        ' Skips the child nodes; the zone node itself is already in
                        ' ListaNodiEmittenti.
                        Continue For
                    End If

                    ' Reached only for served zones, since unserved ones continued above.
                    If ZonaPresente Then
                        trovatoZon = True
                        NodoSI.Image = Archivi.My.Resources.acs_16
                        NodoSI.Expanded = True

                        Dim NodoX As New Node
                        NodoX = New Node
                        NodoX.Text = My.Resources.Erogazione
                        NodoX.Tooltip = "Sistema di erogazione"
                        NodoX.Tag = c.ToString
                        ' Emission node; the leading "6" tells MostraSelezione which editor to
                        ' open, and GetGUIDSI takes the system GUID from the grandparent system
                        ' node. Fields 1 to 3 match the zone node's, followed by an empty field
                        ' and the system GUID.
                        NodoX.Name = "6" & "|" & zona.GUIDUI_ZR & "|" & zona.GUIDUI_ZR & "|" & zona.GUIDZona & "||" & s.GUID & "|"
                        If Not Thunderbird Then
                            NodoX.Image = Archivi.My.Resources.generica_TV
                        End If
                        NodoZona.Nodes.Add(NodoX)
                        pListaEmissioni1.Add(NodoX.Name)


                        ' A distribution child, with leading "5", is added only when the system's
                        ' distribution is not of the tabular hydronic type.
                        If Not CType(s.Distribuzione, cl_Distribuzione_SI).boolTabellareIdronico Then
                            NodoX = New Node
                            NodoX.Text = My.Resources.Distribuzione
                            NodoX.Tooltip = My.Resources.Distribuzione
                            NodoX.Tag = c.ToString
                            NodoX.Name = "5" & "|" & zona.GUIDUI_ZR & "|" & zona.GUIDUI_ZR & "|" & zona.GUIDZona & "||" & s.GUID & "|"
                            If Not Thunderbird Then
                                ' Distribuzione
                                NodoX.Image = Archivi.My.Resources.generica_TV
                            End If
                            NodoX.Cells.Add(New DevComponents.AdvTree.Cell("Dettagliata"))
                            NodoX.Tooltip += vbCrLf & NodoX.Cells(1).Text
                            NodoZona.Nodes.Add(NodoX)
                            pListaDistribuzioneSecondaria1.Add(NodoX.Name)
                        End If


                    End If
                    zona = Nothing
                Next
                ' All zone nodes of the system, served or not, go under the system node in gb_Zone
                ' order.
                NodoSI.Nodes.AddRange(ListaNodiEmittenti.ToArray)

                ' creo il nodo figlio di ogni sistema impiantistico
                If trovatoZon Then
                    ' One distribution node per system and unit, added only when at least one zone
                    ' of that unit is served; fields: 0 "DIS_SI_W", 1 system GUID, 2 unit GUID.
                    Dim NodoSonProduzione As New Node
                    NodoSonProduzione = New Node
                    NodoSonProduzione.Text = My.Resources.Distribuzione0 & CType(s, cl_SistemaImpiantistico).Codice
                    NodoSonProduzione.Tag = ""
                    ' "DIS_SI_W" does not start with "SI", and Refresh_cosa_ho_selezionato also
                    ' tests this prefix first, so it is never read as a system node.
                    NodoSonProduzione.Name = "DIS_SI_W" & "|" & s.GUID & "|" & ClGlobal.edificio.UnitàImmobiliari(ui).GUID
                    If Not NodoSI.Image Is Nothing Then
                        NodoSonProduzione.Image = My.Resources.RelationshipsHS1
                    End If
                    NodoSonProduzione.Style = pStileBold
                    ' The second column shows whether the system's distribution is analytic or
                    ' tabular.
                    If s.Distribuzione_E_Analitica Then
                        NodoSonProduzione.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.Analitica))
                    Else
                        NodoSonProduzione.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.Tabellare0))
                    End If
                    NodoSonProduzione.Tooltip = My.Resources.Sistema_di_distribuzione & " " & s.Codice & vbCrLf & NodoSonProduzione.Cells(1).Text
                    NodoSI.Nodes.Add(NodoSonProduzione)
                    pListaDistribuzionePrimaria1.Add(NodoSonProduzione.Name)

                End If

            Next
            ' Systems are attached to the unit node whether or not any zone is served.
            NodoTerziario.Nodes.AddRange(ListaNodiSA.ToArray)

        Next


        ' Merge: if the tree is empty the new unit nodes are added; otherwise each existing top
        ' node with the same Name is swapped for its new copy, and the expanded state of the top
        ' node and of its children carries over.
        Dim DizioNodiPrecedentementeEspansi As New Dictionary(Of String, Boolean)
        If AdvTree1.Nodes.Count = 0 Then
            AdvTree1.Nodes.AddRange(ListaNodirami.ToArray)
        Else

            For I As Integer = 0 To AdvTree1.Nodes.Count - 1
                For K As Integer = 0 To AdvTree1.Nodes.Item(I).Nodes.Count - 1
                    ' The key is parent text plus child text; when two children share a key, only
                    ' the first child's state is kept.
                    If Not DizioNodiPrecedentementeEspansi.ContainsKey(AdvTree1.Nodes.Item(I).Text & AdvTree1.Nodes.Item(I).Nodes.Item(K).Text) Then
                        DizioNodiPrecedentementeEspansi.Add(AdvTree1.Nodes.Item(I).Text & AdvTree1.Nodes.Item(I).Nodes.Item(K).Text, AdvTree1.Nodes.Item(I).Nodes.Item(K).Expanded)
                    End If
                Next
                ' New unit nodes whose Name matches no existing top node are not added in this
                ' branch.
                For K As Integer = 0 To ListaNodirami.Count - 1
                    If AdvTree1.Nodes(I).Name = ListaNodirami(K).Name Then
                        Dim yy = AdvTree1.Nodes(I).Expanded
                        ' The old node is disposed of before the slot takes the new one, and its
                        ' expanded flag is read first.
                        AdvTree1.Nodes(I).Dispose()
                        AdvTree1.Nodes(I) = ListaNodirami(K)
                        AdvTree1.Nodes(I).Expanded = yy
                    End If
                Next
                ' Child states are restored by text, so a renamed system or zone goes back to the
                ' state it was built with.
                For K As Integer = 0 To AdvTree1.Nodes.Item(I).Nodes.Count - 1
                    If DizioNodiPrecedentementeEspansi.ContainsKey(AdvTree1.Nodes.Item(I).Text & AdvTree1.Nodes.Item(I).Nodes.Item(K).Text) Then
                        AdvTree1.Nodes.Item(I).Nodes.Item(K).Expanded = DizioNodiPrecedentementeEspansi(AdvTree1.Nodes.Item(I).Text & AdvTree1.Nodes.Item(I).Nodes.Item(K).Text)
                    End If
                Next
            Next
        End If


        ' Selection order: the kept selection if requested, otherwise the last node the user
        ' picked; if neither is found, the remembered fallback node, else the first top node.
        If MantieniSelezione And selezionatoPrecedente <> "" Then
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(selezionatoPrecedente)
        Else
            If Not ultimoNodoSelezionato Is Nothing And ultimoNodoSelezionato <> "" Then
                AdvTree1.SelectedNode = AdvTree1.FindNodeByName(ultimoNodoSelezionato)
            End If
        End If

        ' FindNodeByName gave Nothing, or no name was available.
        If AdvTree1.SelectedNode Is Nothing Then
            If Not IsNothing(pNodoDopoCancellazione) Then
                AdvTree1.SelectedNode = pNodoDopoCancellazione
            Else
                AdvTree1.SelectedNode = AdvTree1.Nodes(0)
            End If
        End If

        ' Scrolls the restored selection into view before painting resumes.
        If Not AdvTree1.SelectedNode Is Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
        End If
        AdvTree1.EndUpdate()
        AdvTree1.Refresh()

        ' The selection set above did not run MostraSelezione, because pEsci muted the handlers.
        pEsci = False

        ' Refreshes IdZonaSelezionata and the GUID fields for the restored selection; the decoded
        ' kind is discarded.
        Dim l As E_COSA_HO_SELEZIONATO
        Refresh_cosa_ho_selezionato(l)

    End Sub


    ''' <summary>
    ''' Unit nodes come from the shared builder in ctrLeZone_Servizio_H and are restyled bold here;
    ''' the change check in Carica_Griglia_2014 expects them to be named "EI|GUID|Edificio|".
    ''' </summary>
    Private Function Carica_Griglia_2014_UI(ByVal UI As UnitàImmobiliare, ByVal espandi As Boolean) As DevComponents.AdvTree.Node

        On Error Resume Next

        ' 2014
        Dim nodoTerz As Node = ctrLeZone_Servizio_H.CreaNodo_UI(UI, espandi)
        nodoTerz.Style = pStileBold
        Return nodoTerz

    End Function

    ''' <summary>
    ''' deriva il tipo di oggetto selezionato e cos'è cosa controlla
    ''' </summary>
    Public Function Refresh_cosa_ho_selezionato(ByRef cosa As E_COSA_HO_SELEZIONATO) As String


        ' Decodes the selected node's Name prefix into the kind and the selection fields; the
        ' return value differs by kind: system GUID for SI, unit GUID for EI, zone GUID for zone
        ' and digit nodes, empty for DIS_SI_W, and Nothing when no prefix matches.
        ' guid_edificioSelezionato is not reset, so DIS_SI_W and digit nodes leave its earlier
        ' value.
        On Error Resume Next

        ' Resetting first ensures no zone id or unit GUID of a previous selection survives a kind
        ' that does not set them.
        GUID_UISelezionata = ""
        IdZonaSelezionata = 0

        If AdvTree1.SelectedNode Is Nothing Then
            Return ""
        End If

        Dim GUIDUI As String


        ' Tested before "SI" so the prefix checks stay unambiguous.
        If AdvTree1.SelectedNode.Name.StartsWith("DIS_SI_W") Then
            cosa = E_COSA_HO_SELEZIONATO.DIS_SI_W_2014
            GUIDUI = ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("SI") Then
            cosa = E_COSA_HO_SELEZIONATO.SI
            ' Positions follow the SI name built in Carica_Griglia_2014: 1 unit, 2 system, 3
            ' building.
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|"c)(1)
            guid_edificioSelezionato = AdvTree1.SelectedNode.Name.Split("|"c)(3)
            GUIDUI = AdvTree1.SelectedNode.Name.Split("|"c)(2)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("EI") Then
            cosa = E_COSA_HO_SELEZIONATO.EI
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|"c)(1)
            guid_edificioSelezionato = AdvTree1.SelectedNode.Name.Split("|"c)(2)
            GUIDUI = AdvTree1.SelectedNode.Name.Split("|"c)(1)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("ZO") Then
            cosa = E_COSA_HO_SELEZIONATO.singolaZR
            ' The Tag is the gb_Zone index; Abs allows a negative Tag.
            Dim ind As Integer = CInt(AdvTree1.SelectedNode.Tag)
            IdZonaSelezionata = prog.IstanzaProprieta.gb_Zone(Math.Abs(ind)).id
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|"c)(2)
            ' The building comes from the unit list, because zone names do not carry it.
            guid_edificioSelezionato = ClGlobal.edificio.UnitàImmobiliari.Find(GUID_UISelezionata).Edificio
            GUIDUI = AdvTree1.SelectedNode.Name.Split("|"c)(3)

        ElseIf IsNumeric(AdvTree1.SelectedNode.Name.Substring(0, 1)) Then
            cosa = E_COSA_HO_SELEZIONATO.singolaZR
            Dim indZ As Integer = CInt(AdvTree1.SelectedNode.Tag)
            IdZonaSelezionata = prog.IstanzaProprieta.gb_Zone(Math.Abs(indZ)).id
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|"c)(2)
            GUIDUI = AdvTree1.SelectedNode.Name.Split("|"c)(3)

        End If

        ' Stays Nothing when no branch matched.
        Return GUIDUI


    End Function

    ''' <summary>
    ''' Replaces the caller's object with a new one read from the database, so whatever the caller
    ''' built before is discarded.
    ''' </summary>
    Private Sub RecuperaZonaDaDB(ByVal IdZona As Integer, ByRef LaZonaR As clZonaRiscaldata_11300, ByVal cnn As SqlServerCe.SqlCeConnection)
        On Error Resume Next
        LaZonaR = New clZonaRiscaldata_11300(prog, folderTemp)
        LaZonaR.readFromDB(cnn, IdZona, True, False)

    End Sub
    ''' <summary>
    ''' Writes the zone to File_DB, and only on success updates DizioZone so MostraSelezione reads
    ''' the saved state. If the write throws, mess keeps its default False.
    ''' </summary>
    Private Function Registra_Zona(ByRef LaZonaR As clZonaRiscaldata_11300) As Boolean

        On Error Resume Next


        Dim mess As Boolean = LaZonaR.writeOnDB(Nothing, File_DB)
        If mess Then

            If DizioZone.ContainsKey(LaZonaR.Id) Then ' SE NON C'è GIà LA AGGIUNGO 
                DizioZone.Item(LaZonaR.Id) = LaZonaR
            Else
                DizioZone.Add(LaZonaR.Id, LaZonaR)
            End If

        End If

        Return mess
    End Function
    ''' <summary>
    ''' Used by double-click on non-zone nodes: names starting with "_" only clear the zone id,
    ''' names with "|" are decoded again, and no editor is opened.
    ''' </summary>
    Private Sub ModificaImpianto()
        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then
            Return
        End If

        Dim cosa As E_COSA_HO_SELEZIONATO


        If AdvTree1.SelectedNode.Name.StartsWith("_") Then
            IdZonaSelezionata = 0
        ElseIf InStr(AdvTree1.SelectedNode.Name, "|") > 0 Then
            Refresh_cosa_ho_selezionato(cosa)
        End If
    End Sub
    ''' <summary>
    ''' Shows the editor for the selected node: it decodes the node, hides the summary and plant
    ''' panels, syncs the activation checkbox for zones, then opens the editor that matches the kind
    ''' and first name field and records pStato.
    ''' </summary>
    Public Sub MostraSelezione()

        On Error Resume Next

        ' AntiLoop is raised while BeforeNodeSelect selects a node from code.
        If AntiLoop Then
            Exit Sub
        End If

        If AdvTree1.SelectedNode Is Nothing Then
            Exit Sub
        End If

        Dim cosa As E_COSA_HO_SELEZIONATO

        ' A local that no prefix matches stays EI.
        Refresh_cosa_ho_selezionato(cosa)


        ' Both panels are hidden first; each case below shows only what it needs.
        PanelRiassuntoZone.Visible = False
        PanelImpianto.Visible = False


        ' Lets the hidden panels repaint before the editors load.
        Application.DoEvents()

        Dim AttivaZona As Boolean = False
        ' Any zone-related node, including emission and distribution children, syncs the checkbox
        ' from the cached zone.
        If IdZonaSelezionata > 0 Then
            Dim lazona As clZonaRiscaldata_11300 = DizioZone.Item(IdZonaSelezionata)
            If Not lazona.Get_Ramificazione_W_Attiva("STATODIFATTO") Is Nothing Then
                ' Checked when the zone's active W ramification points at the selected system: a
                ' ramification on system A with system A selected gives checked and disabled; with
                ' B selected, unchecked and enabled.
                AttivaZona = CType(lazona.Get_Ramificazione_W_Attiva("STATODIFATTO"), cl_Ramificazione).GUID_SI = GetGUIDSI()
            End If
            ' Tag "A" makes chkSIAttivo_CheckedChanged return at once, so setting Checked here
            ' does not save or rebuild.
            chkSIAttivo.Tag = "A"
            chkSIAttivo.Checked = AttivaZona
            chkSIAttivo.Enabled = Not AttivaZona
            chkSIAttivo.Tag = ""
            ' The emission editor is loaded for every zone selection, before the node-specific
            ' case below.
            VerificaEsistenza("CtrZONA_ErogazioneACS1")
            CtrZONA_ErogazioneACS1.Visible = If(IdZonaSelezionata > 0, True, False)
            CtrZONA_ErogazioneACS1.Mostra()
        End If

        ' The editor and pStato chosen here decide what RegistraModifiche saves and what
        ' Modificato checks.
        Select Case cosa
            ' Loads the distribution editor in primary mode for the selected system.
            Case E_COSA_HO_SELEZIONATO.DIS_SI_W_2014   ' forse non mi importa per nulla
                VerificaEsistenza("CtrIMPIANTO_DistribuzioneACS1")
                CtrIMPIANTO_DistribuzioneACS1.New_Load(GetGUIDSI(), ctrIMPIANTO_DistribuzioneACS.E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W, IdZonaSelezionata, "")
                CtrIMPIANTO_DistribuzioneACS1.Visible = True
                CtrIMPIANTO_DistribuzioneACS1.BringToFront()
                pStato = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_W
                PanelRight.Visible = True
                ' Tag stays "A" after this case, so checkbox changes are ignored until a zone
                ' selection clears it.
                chkSIAttivo.Tag = "A"
                Application.DoEvents()

            ' System and unit-group nodes show the connections summary for the selected system.
            Case E_COSA_HO_SELEZIONATO.SI
                pStato = E_COSA_STO_FACENDO.E_EDIFICIO_IMPIANTO
                PanelRight.Visible = True
                PanelRiassuntoZone.Visible = True
                Application.DoEvents()
                SI_VisualizzaCOnnessioni()
                PanelRiassuntoZone.BringToFront()
            Case E_COSA_HO_SELEZIONATO.EI
                pStato = E_COSA_STO_FACENDO.E_EDIFICIO_IMPIANTO
                PanelRight.Visible = True
                PanelRiassuntoZone.Visible = True
                Application.DoEvents()
                SI_VisualizzaCOnnessioni()
                PanelRiassuntoZone.BringToFront()

            ' Hides the editor area.
            Case E_COSA_HO_SELEZIONATO.UI

                pStato = E_COSA_STO_FACENDO.E_UNITA_IMMOBILIARE
                PanelRight.Visible = False


            ' The zone is read from the database again instead of taken from DizioZone, so the
            ' editors work on stored values.
            Case E_COSA_HO_SELEZIONATO.singolaZR

                PanelRiassuntoZone.SendToBack()

                If IdZonaSelezionata > 0 Then
                    Dim lazona As New clZonaRiscaldata_11300(prog, folderTemp)

                    ' The object built on the line above is replaced by the one read from the
                    ' database.
                    RecuperaZonaDaDB(IdZonaSelezionata, lazona, Nothing)
                    pStato = E_COSA_STO_FACENDO.E_ZONA

                    ' The first name field picks the editor: "5" distribution, "6" emission, "ZO"
                    ' falls to Case Else.
                    Select Case Split(AdvTree1.SelectedNode.Name, "|")(0)
                        ' "1" and "4" nodes keep the editors already shown.
                        Case "1"
                        Case "4"
                        ' Secondary distribution is tied to the zone's active W ramification.
                        Case "5" 'sistema di distribuzione
                            VerificaEsistenza("CtrIMPIANTO_DistribuzioneACS1")
                            CtrIMPIANTO_DistribuzioneACS1.New_Load(GetGUIDSI(), ctrIMPIANTO_DistribuzioneACS.E_COME.E_DISTRIBUZIONE_SECONDARIO_2013, IdZonaSelezionata, CType(lazona.Get_Ramificazione_W_Attiva("STATODIFATTO"), cl_Ramificazione).GUID)
                            CtrIMPIANTO_DistribuzioneACS1.Visible = True
                            CtrIMPIANTO_DistribuzioneACS1.BringToFront()
                            pStato = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_ACS_SECONDARIO
                        Case "6" ' sistema d'erogazione
                            VerificaEsistenza("CtrZONA_ErogazioneACS1")
                            CtrZONA_ErogazioneACS1.Visible = If(IdZonaSelezionata > 0, True, False)
                            CtrZONA_ErogazioneACS1.Mostra()
                            CtrZONA_ErogazioneACS1.BringToFront()
                            pStato = E_COSA_STO_FACENDO.E_EROGAZIONE_ACS_SECONDARIO

                        ' Zone nodes themselves: the connections summary is loaded, then the plant
                        ' panel replaces it, and the final state is E_SISTEMAIMPIANTISTICO.
                        Case Else

                            pStato = E_COSA_STO_FACENDO.E_EDIFICIO_IMPIANTO
                            PanelRight.Visible = True
                            SI_VisualizzaCOnnessioni()
                            PanelRiassuntoZone.Visible = True
                            PanelRiassuntoZone.BringToFront()

                            ' Overrides the state and panels set just above.
                            pStato = E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO
                            PanelRiassuntoZone.Visible = False
                            PanelRight.Visible = True
                            PanelImpianto.Visible = True
                            PanelImpianto.BringToFront()

                    End Select
                    Application.DoEvents()

                    PanelRight.Visible = True

                    Application.DoEvents()

                End If
            ' Only "_PANNELLI" nodes change the state here.
            Case E_COSA_HO_SELEZIONATO.Altro
                If AdvTree1.SelectedNode.Name.StartsWith("_PANNELLI") Then
                    pStato = E_COSA_STO_FACENDO.E_PANNELLI

                End If

        End Select


        RaiseEvent Selezionata_Cambiata()

    End Sub

    ''' <summary>
    ''' The two methods below only show or hide the save/cancel bar.
    ''' </summary>
    Public Sub Nascondi_Panel_Registra_Annulla()
        Panel_Registra_Annulla.Visible = False
    End Sub
    Public Sub Visualizza_Panel_Registra_Annulla()
        Panel_Registra_Annulla.Visible = True
    End Sub

    ''' <summary>
    ''' Only hides the save/cancel bar.
    ''' </summary>
    Public Sub VaiInLock(Optional ByVal SkipKill As Boolean = False, Optional ByVal SkipMostraSelezione As Boolean = False)
        On Error Resume Next
        Me.Nascondi_Panel_Registra_Annulla()
    End Sub


    ''' <summary>
    ''' Hides the two editors that VerificaEsistenza creates, if they exist.
    ''' </summary>
    Public Sub SpegniTutto()


        On Error Resume Next
        If Not CtrZONA_ErogazioneACS1 Is Nothing Then
            CtrZONA_ErogazioneACS1.Visible = False
        End If

        If Not CtrIMPIANTO_DistribuzioneACS1 Is Nothing Then
            CtrIMPIANTO_DistribuzioneACS1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs only when nothing is selected; for E_IMPIANTO it looks for a node named "OPZIONI_GEN"
    ''' at any depth, and if nothing is found it hides the editors.
    ''' </summary>
    Public Sub Seleziona_Primo(ByVal Stato As E_COSA_STO_FACENDO)

        On Error Resume Next

        ' An existing selection is left alone.
        If Not AdvTree1.SelectedNode Is Nothing Then
            Exit Sub
        End If

        Dim selezionato() As Node = Nothing

        ' Other states find nothing and end in SpegniTutto.
        Select Case Stato
            Case E_COSA_STO_FACENDO.E_IMPIANTO
                selezionato = AdvTree1.Nodes.Find("OPZIONI_GEN", True)
        End Select

        ' Nodes.Find returns an array; an empty one counts as not found.
        If selezionato Is Nothing OrElse selezionato.Length = 0 Then
            SpegniTutto()
            Return
        End If

        AdvTree1.SelectedNode = selezionato(0)
        AdvTree1.SelectedNode.EnsureVisible()
        Me.MostraSelezione()
    End Sub

    ''' <summary>
    ''' Saves through the routine that matches pStato and returns its result; states without a case
    ''' reach End Function and return False.
    ''' </summary>
    Public Function RegistraModifiche() As Boolean


        On Error Resume Next


        ' Both distribution states use the same routine, which adds the zone link only for the
        ' secondary state.
        Select Case pStato

            ' The summary view has nothing to save.
            Case E_COSA_STO_FACENDO.E_EDIFICIO_IMPIANTO
                Return True
            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_W
                Return Registra_Distribuzione_SI_W()

            Case E_COSA_STO_FACENDO.E_EROGAZIONE_ACS_SECONDARIO
                Return Registra_ErogazioneACS(Me.IdZonaSelezionata)

            ' The secondary distribution save also relinks the zone to the system when the
            ' checkbox is ticked.
            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_ACS_SECONDARIO
                Return Registra_DistribuzionePrimarioACS()

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_ACS_PRIMARIO
                Return Registra_DistribuzionePrimarioACS()

        End Select


    End Function

    ''' <summary>
    ''' Asks the open editor whether it holds unsaved edits; states without a case return False.
    ''' </summary>
    Public Function Modificato() As Boolean

        On Error Resume Next

        Select Case pStato

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_W
                Return CtrIMPIANTO_DistribuzioneACS1.Modificato

            Case E_COSA_STO_FACENDO.E_EROGAZIONE_ACS_SECONDARIO
                Return CtrZONA_ErogazioneACS1.Modificato

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_ACS_SECONDARIO
                Return CtrIMPIANTO_DistribuzioneACS1.Modificato

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_ACS_PRIMARIO
                Return CtrIMPIANTO_DistribuzioneACS1.Modificato


        End Select


    End Function


    ''' <summary>
    ''' For every other zone with a positive id, reads it from the database, lets the emission
    ''' editor write its current values into it when the requested part is emission, and writes it
    ''' back through Registra_Zona, which also updates the cache.
    ''' </summary>
    Public Sub ApplicaATutteLeZone(ByVal cosa As clDati.E_STATO_ZONA, ByVal foldertemp As String, ByVal LaZonaR As clZonaRiscaldata_11300)


        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        ' id zona
        For ix As Integer = 1 To prog.IstanzaProprieta.gb_numZone
            ' Ids of 0 or below are skipped.
            Dim idZ As Integer = prog.IstanzaProprieta.gb_Zone(ix).id

            If prog.IstanzaProprieta.gb_Zone(ix).id <> LaZonaR.Id And idZ > 0 Then
                Dim lazona2 As New clZonaRiscaldata_11300(prog, foldertemp)
                lazona2.readFromDB(Nothing, idZ, True, False)

                ' Other values of cosa change nothing, but the zone is still written back below.
                Select Case cosa

                    Case clDati.E_STATO_ZONA.ACS_EROGAZIONE
                        CtrZONA_ErogazioneACS1.Registra(lazona2, False)

                End Select

                ' A failed write leaves the other zones to continue.
                Registra_Zona(lazona2)


            End If

        Next

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' registra il sistema di distribuzione/accumulo 
    ''' della parte di acqua calda sanitaria
    ''' </summary>
    Public Function Registra_Distribuzione_SI_W() As Boolean

        ' Delegates to the distribution editor's own save; its result is returned unchanged.
        On Error Resume Next

        Return CtrIMPIANTO_DistribuzioneACS1.Registra()
    End Function

    ''' <summary>
    ''' Saves the distribution editor; in the secondary state with the checkbox ticked, it then
    ''' points the zone's active W ramification at the selected system and saves the zone.
    ''' </summary>
    Public Function Registra_DistribuzionePrimarioACS() As Boolean

        On Error Resume Next

        ' Only this result is returned; the outcome of the zone save below does not change it.
        Dim ris As Boolean = CtrIMPIANTO_DistribuzioneACS1.Registra()
        Select Case pStato
            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_ACS_SECONDARIO
                ' capita nel caso di sistema di distribuzione secondario
                If chkSIAttivo.Checked Then
                    ' Read from the database so only the ramification link changes on top of the
                    ' stored zone.
                    Dim laZonaR As New clZonaRiscaldata_11300(prog, folderTemp)
                    RecuperaZonaDaDB(IdZonaSelezionata, laZonaR, Nothing)
                    CType(laZonaR.Get_Ramificazione_W_Attiva("STATODIFATTO"), cl_Ramificazione).GUID_SI = GetGUIDSI()
                    Registra_Zona(laZonaR)

                End If
        End Select
        ' Returns the editor's result, even when the zone write fails.
        Return ris

    End Function

    ''' <summary>
    ''' Saves the emission editor into the zone read from the database; with the checkbox ticked,
    ''' among "STATODIFATTO" ramifications only the one on the selected system is marked active. For
    ''' example, with ramifications on systems A and B and B selected, A becomes inactive and B
    ''' active.
    ''' </summary>
    Public Function Registra_ErogazioneACS(ByVal idZona As Integer) As Boolean
        On Error Resume Next
        ' Returning Nothing from a Boolean function gives False.
        If idZona <= 0 Then
            Return Nothing
        End If

        Dim laZonaR As New clZonaRiscaldata_11300(prog, folderTemp)
        RecuperaZonaDaDB(idZona, laZonaR, Nothing)

        ' If the editor refuses the data, nothing is written.
        If CtrZONA_ErogazioneACS1.Registra(laZonaR, False) Then
            If chkSIAttivo.Checked Then
                ' Ramifications of other states are left untouched.
                For Each cs As cl_Ramificazione_W In laZonaR.Ramificazioni_W
                    If cs.Stato = "STATODIFATTO" Then
                        If cs.GUID_SI = GetGUIDSI() Then
                            CType(cs, cl_Ramificazione).boolAttiva_2013 = True
                        Else
                            CType(cs, cl_Ramificazione).boolAttiva_2013 = False
                        End If
                    End If
                Next
            End If
        Else
            Return False
        End If
        ' The result of the database write is what the caller gets.
        Return Registra_Zona(laZonaR)


    End Function


    ''' <summary>
    ''' Finds the system GUID for the selected node through the names built in Carica_Griglia_2014;
    ''' any other node gives an empty string.
    ''' </summary>
    Public Function GetGUIDSI() As String

        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then
            Return ""
        End If

        ' System nodes hold their own GUID at position 2.
        If AdvTree1.SelectedNode.Name.StartsWith("SI") Then
            Return AdvTree1.SelectedNode.Name.Split("|"c)(2)
        End If

        ' A zone node's parent is its system node.
        If AdvTree1.SelectedNode.Name.StartsWith("ZO") Then
            Return AdvTree1.SelectedNode.Parent.Name.Split("|"c)(2)
        End If

        ' Digit nodes sit under a zone under a system, so the grandparent holds the GUID.
        If AdvTree1.SelectedNode.Name.StartsWith("1|") OrElse
            AdvTree1.SelectedNode.Name.StartsWith("2|") OrElse
            AdvTree1.SelectedNode.Name.StartsWith("3|") OrElse
            AdvTree1.SelectedNode.Name.StartsWith("4|") OrElse
            AdvTree1.SelectedNode.Name.StartsWith("5|") OrElse
            AdvTree1.SelectedNode.Name.StartsWith("6|") OrElse
        AdvTree1.SelectedNode.Name.StartsWith("7|") Then
            Return AdvTree1.SelectedNode.Parent.Parent.Name.Split("|"c)(2)
        End If

        ' Distribution nodes carry the system GUID at position 1.
        If AdvTree1.SelectedNode.Name.StartsWith("DIS_SI_W") Then
            Return AdvTree1.SelectedNode.Name.Split("|"c)(1)
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Remembers the node to fall back on if the selected node's system goes away: the node visible
    ''' just above the system (or unit) node; the field keeps its old value when there is none.
    ''' </summary>
    Private Sub determinaNodoPrecedente(node As Node)
        If node.Name.StartsWith("SI") OrElse node.Name.StartsWith("EI") Then
            If Not IsNothing(node.PrevVisibleNode) Then
                pNodoDopoCancellazione = node.PrevVisibleNode
            End If

        Else
            ' Other nodes climb to their enclosing system node first.
            Dim n As Node = dammiNodoSI(node)
            If Not IsNothing(n) Then
                If Not IsNothing(n.PrevVisibleNode) Then
                    pNodoDopoCancellazione = n.PrevVisibleNode
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Climbs parents until a name starts with "SI"; a climb that reaches the top without one
    ''' returns the first top-level node.
    ''' </summary>
    Private Function dammiNodoSI(nodoPartenza As Node) As Node

        If nodoPartenza.Name.StartsWith("SI") Then
            Return nodoPartenza
        Else
            If Not IsNothing(nodoPartenza.Parent) Then
                Return dammiNodoSI(nodoPartenza.Parent)
            Else
                ' Also the result for unit nodes and other nodes outside any system.
                Return AdvTree1.Nodes.Item(0)
            End If
        End If
    End Function


    ''' <summary>
    ''' Creates the connections view on first use, docked in the summary panel, then loads it with
    ''' the current zone, building, unit and system.
    ''' </summary>
    Private Sub SI_VisualizzaCOnnessioni()

        On Error Resume Next

        ' Created once and reused for every later selection.
        If ctrCollSI Is Nothing Then
            ctrCollSI = New ctrSI_Connessioni
            ctrCollSI.CreateControl()
            ctrCollSI.Dock = DockStyle.Fill
            PanelRiassuntoZone.Controls.Add(ctrCollSI)

        End If

        ' Lets pending layout and paint finish before loading.
        Application.DoEvents()
        ctrCollSI.idZona = IdZonaSelezionata
        ctrCollSI.GUID_Edificio = Me.guid_edificioSelezionato
        ctrCollSI.GUID_UI = Me.GUID_UISelezionata
        ctrCollSI.GUID_SI = GetGUIDSI()
        ctrCollSI.New_Load_W()
    End Sub

    ''' <summary>
    ''' Creates one of the two editors by name on first use, docked to fill PanelRight and hidden
    ''' until a selection shows it.
    ''' </summary>
    Private Sub VerificaEsistenza(ByVal controllo As String)
        On Error Resume Next
        If controllo = "CtrZONA_ErogazioneACS1" Then
            If CtrZONA_ErogazioneACS1 Is Nothing Then
                CtrZONA_ErogazioneACS1 = New ctrZONA_ErogazioneACS()
                Me.CtrZONA_ErogazioneACS1.BackColor = System.Drawing.Color.White
                Me.CtrZONA_ErogazioneACS1.Font = New System.Drawing.Font("segoe ui", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.CtrZONA_ErogazioneACS1.Location = New System.Drawing.Point(13, 324)
                Me.CtrZONA_ErogazioneACS1.Name = "CtrZONA_ErogazioneACS1"
                Me.CtrZONA_ErogazioneACS1.Size = New System.Drawing.Size(165, 50)
                Me.CtrZONA_ErogazioneACS1.TabIndex = 4
                ' Fill docking overrides the location and size set above.
                Me.CtrZONA_ErogazioneACS1.Dock = DockStyle.Fill
                Me.CtrZONA_ErogazioneACS1.Visible = False

                ' Being assigned to a WithEvents field, the editor's events reach the Handles
                ' methods of this class from now on.
                PanelRight.Controls.Add(CtrZONA_ErogazioneACS1)
            End If
        End If

        If controllo = "CtrIMPIANTO_DistribuzioneACS1" Then
            If CtrIMPIANTO_DistribuzioneACS1 Is Nothing Then
                CtrIMPIANTO_DistribuzioneACS1 = New ctrIMPIANTO_DistribuzioneACS()
                Me.CtrIMPIANTO_DistribuzioneACS1.BackColor = System.Drawing.Color.White
                Me.CtrIMPIANTO_DistribuzioneACS1.Font = New System.Drawing.Font("segoe ui", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                Me.CtrIMPIANTO_DistribuzioneACS1.Location = New System.Drawing.Point(229, 304)
                Me.CtrIMPIANTO_DistribuzioneACS1.Name = "CtrIMPIANTO_DistribuzioneACS1"
                Me.CtrIMPIANTO_DistribuzioneACS1.Size = New System.Drawing.Size(31, 22)
                Me.CtrIMPIANTO_DistribuzioneACS1.TabIndex = 13
                Me.CtrIMPIANTO_DistribuzioneACS1.Visible = False

                Me.CtrIMPIANTO_DistribuzioneACS1.Dock = DockStyle.Fill

                PanelRight.Controls.Add(CtrIMPIANTO_DistribuzioneACS1)
            End If

        End If


    End Sub
    ''' <summary>
    ''' Keeps the second column at 200 pixels and gives the first the rest, minus the scrollbar and
    ''' 8 pixels, never less than 175; for example, width 600 with a 17-pixel scrollbar gives 375,
    ''' and width 350 gives 125, raised to 175.
    ''' </summary>
    Private Sub AdvTree1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvTree1.Resize


        On Error Resume Next

        ' Layout is not ready during construction.
        If pGG Then
            Exit Sub
        End If

        ' The second column shows the on/off icons and summary text.
        AdvTree1.Columns(1).Width.Absolute = 200

        ' The vertical scrollbar width is reserved even when no scrollbar is shown.
        Dim w As Single = Me.AdvTree1.Width - AdvTree1.Columns(1).Width.Absolute - SystemInformation.VerticalScrollBarWidth - 8

        If w < 175 Then
            w = 175
        End If
        AdvTree1.Columns(0).Width.Absolute = w
        AdvTree1.Refresh()

    End Sub

    ''' <summary>
    ''' Turns a typed '.' (46) or ',' (44) into the separator returned by Sep_Dec whenever the two
    ''' differ.
    ''' </summary>
    Private Sub ctrLeZone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then If Not e.KeyChar.ToString.Equals(Sep_Dec()) Then e.KeyChar = Sep_Dec()
    End Sub

    ''' <summary>
    ''' Builds the tree, then centres both buttons in a bar 10 pixels taller than the save button; a
    ''' 30-pixel button gives a 40-pixel bar and Top 5.
    ''' </summary>
    Private Sub ctrLeZone_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Carica_Griglia()
        butREGISTRA.Anchor = AnchorStyles.Right
        butANNULLA.Anchor = AnchorStyles.Right
        ' The bar height follows the button, so the centring below works for any button size.
        Panel_Registra_Annulla.Height = butREGISTRA.Height + 10
        butREGISTRA.Top = Panel_Registra_Annulla.Height / 2 - butREGISTRA.Height / 2
        butANNULLA.Top = Panel_Registra_Annulla.Height / 2 - butANNULLA.Height / 2

    End Sub


    ''' <summary>
    ''' The match is not case-sensitive: expanding a node whose text contains "circuiti primari", or
    ''' a zone node, expands its whole subtree.
    ''' </summary>
    Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand

        On Error Resume Next
        If e.Node.Text.ToLower.Contains("circuiti primari") Then
            e.Node.ExpandAll()
        End If
        If e.Node.Name.ToLower.StartsWith("zo|") Then
            e.Node.ExpandAll()
        End If

    End Sub


    ''' <summary>
    ''' Records the user's choice for later restores, updates the fallback node, decodes the node
    ''' and shows its editor; it does nothing during a rebuild or a selection made from code.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect


        On Error Resume Next

        ' pEsci covers Carica_Griglia_2014 and AntiLoop the selection made from code in
        ' BeforeNodeSelect.
        If pEsci Or AntiLoop Then Exit Sub

        Application.DoEvents()

        ' Read back by Carica_Griglia_2014 after the next rebuild.
        ultimoNodoSelezionato = e.Node.Name
        determinaNodoPrecedente(e.Node)


        Dim cosa As E_COSA_HO_SELEZIONATO
        Dim nome As String = Refresh_cosa_ho_selezionato(cosa)
        ' MostraSelezione decodes the node again, so the selection fields end up as set by its
        ' call.
        Me.GUID_UISelezionata = ""
        If cosa = E_COSA_HO_SELEZIONATO.UI Then
            Me.GUID_UISelezionata = nome
        End If


        ' Opens the editor and raises Selezionata_Cambiata.
        MostraSelezione()

    End Sub
    ''' <summary>
    ''' Raised only around the selection from code in AdvTree1_BeforeNodeSelect.
    ''' </summary>
    Private AntiLoop As Boolean
    ''' <summary>
    ''' Public, so other code can mute the selection handlers as Carica_Griglia_2014 does.
    ''' </summary>
    Public pEsci As Boolean
    ''' <summary>
    ''' Before the selection moves, asks the owner form to save pending edits automatically; a False
    ''' answer cancels the move. The form method called depends on whether this control sits in a
    ''' ctrHOME_ACS.
    ''' </summary>
    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next


        If pEsci Or AntiLoop Then Exit Sub
        Dim D As Node = e.Node
        ' Inside the hot-water home view, the hot-water save routine is used.
        If TypeOf Me.Parent Is ctrHOME_ACS Then
            If Not CType(owner, frmTermolog).RegistraAutomatico_CambioNodo_acs() Then
                e.Cancel = True
            Else

                ' The target is looked up again by Name and selected with AntiLoop raised, so the
                ' nested select events return at once.
                If Not IsNothing(AdvTree1.FindNodeByName(D.Name)) Then
                    AntiLoop = True
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(D.Name)
                    AntiLoop = False
                End If
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        Else
            ' Elsewhere, the zone basic-data save routine is used.
            If Not CType(owner, frmTermolog).RegistraAutomatico_CambioNodo_Zone_DatiBase() Then
                e.Cancel = True
            Else
                If Not AdvTree1.SelectedNode Is Nothing Then
                    AdvTree1.SelectedNode.EnsureVisible()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' On a zone node, shows it and toggles the activation checkbox, which saves and rebuilds
    ''' through chkSIAttivo_CheckedChanged; other nodes only have their selection decoded again.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick

        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then
            Exit Sub
        End If


        ' MostraSelezione clears the checkbox Tag for zones, so the toggle below is not ignored.
        If AdvTree1.SelectedNode.Name.StartsWith("ZO") Then
            MostraSelezione()
            chkSIAttivo.Checked = Not chkSIAttivo.Checked
        Else
            ModificaImpianto()
        End If

    End Sub

    Private Sub AdvTree1_DragDrop1(sender As Object, e As DragEventArgs) Handles AdvTree1.DragDrop

        On Error Resume Next
        Dim pos As System.Drawing.Point
        pos = AdvTree1.PointToClient(New Point(e.X, e.Y))
        Dim dropNode As Node = AdvTree1.GetNodeAt(pos)
        Dim node As System.Windows.Forms.TreeNode = _
            CType(e.Data.GetData(GetType(System.Windows.Forms.TreeNode)), System.Windows.Forms.TreeNode)

    End Sub


    ''' <summary>
    ''' The parent handles saving and cancelling through these events.
    ''' </summary>
    Private Sub butREGISTRA_Click(sender As Object, e As EventArgs) Handles butREGISTRA.Click
        RaiseEvent Registra()
    End Sub

    Private Sub butANNULLA_Click(sender As Object, e As EventArgs) Handles butANNULLA.Click
        RaiseEvent Annulla()
    End Sub

    ''' <summary>
    ''' Runs when the user toggles activation: it saves the zone's emission data with the new link
    ''' and rebuilds the tree while keeping the selection.
    ''' </summary>
    Private Sub chkSIAttivo_CheckedChanged(sender As Object, e As EventArgs) Handles chkSIAttivo.CheckedChanged
        On Error Resume Next
        ' Tag "A" marks changes made from code by MostraSelezione.
        If chkSIAttivo.Tag = "A" Then Exit Sub
        If CtrZONA_ErogazioneACS1 Is Nothing Then
            VerificaEsistenza("CtrZONA_ErogazioneACS1")
        End If
        Registra_ErogazioneACS(Me.IdZonaSelezionata)
        ' Rebuilds so the icons and bold styles show the new link.
        Carica_Griglia_2014(True)
    End Sub

    ''' <summary>
    ''' Draws a silver line along the top and left edges of the summary panel, sized from
    ''' PanelRight.
    ''' </summary>
    Private Sub PanelRiassuntoZone_Paint(sender As Object, e As PaintEventArgs) Handles PanelRiassuntoZone.Paint

        e.Graphics.DrawLine(Pens.Silver, 0, 0, Me.PanelRight.Width, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Me.PanelRight.Height)
    End Sub

    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
        AdvTree1.CollapseAll()
    End Sub

    ''' <summary>
    ''' Expands the selected subtree fully when it is collapsed, and collapses it fully otherwise.
    ''' </summary>
    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
        If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If Me.AdvTree1.SelectedNode.Expanded = False Then
            Me.AdvTree1.SelectedNode.ExpandAll()
            Me.AdvTree1.SelectedNode.EnsureVisible()
        Else
            Me.AdvTree1.SelectedNode.CollapseAll()
            Me.AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
        AdvTree1.ExpandAll()
    End Sub


    ''' <summary>
    ''' Moves to the previous node of the list that matches the editor's mode, wrapping from the
    ''' first to the last; selecting it runs the usual save prompt and editor display.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_W_Acqua1_Precedente(sender As Object, e As EventArgs) Handles CtrIMPIANTO_DistribuzioneACS1.Precedente
        On Error Resume Next
        Select Case CType(sender, ctrIMPIANTO_DistribuzioneACS).Come

            Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                ' A node missing from the list, index -1, leaves the selection unchanged.
                Dim indx As Integer = pListaDistribuzionePrimaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If indx <> -1 Then
                    indx = indx - 1
                    ' With three names and index 0 selected, the index becomes -1 and wraps to 2.
                    If indx = -1 Then indx = pListaDistribuzionePrimaria1.Count - 1
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzionePrimaria1(indx))
                End If
            Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Dim indx As Integer = pListaDistribuzioneSecondaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If indx <> -1 Then
                    indx = indx - 1
                    If indx = -1 Then indx = pListaDistribuzioneSecondaria1.Count - 1
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneSecondaria1(indx))
                End If
        End Select
        ' Runs whichever case applied.
        AdvTree1.SelectedNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Moves to the next node of the matching list, wrapping from the last back to the first.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_W_Acqua1_Prossimo(sender As Object, e As EventArgs) Handles CtrIMPIANTO_DistribuzioneACS1.Prossimo
        On Error Resume Next
        Select Case CType(sender, ctrIMPIANTO_DistribuzioneACS).Come

            Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                Dim indx As Integer = pListaDistribuzionePrimaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If indx <> -1 Then
                    indx = indx + 1
                    ' With three names and index 2 selected, the index becomes 3 and wraps to 0.
                    If indx >= pListaDistribuzionePrimaria1.Count Then indx = 0
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzionePrimaria1(indx))
                End If
            Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                Dim indx As Integer = pListaDistribuzioneSecondaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If indx <> -1 Then
                    indx = indx + 1
                    If indx >= pListaDistribuzioneSecondaria1.Count Then indx = 0
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneSecondaria1(indx))
                End If
        End Select
        AdvTree1.SelectedNode.EnsureVisible()
    End Sub
    ''' <summary>
    ''' Copies the selected distribution to the targets chosen in frmSI_CopiaSuUI: in primary mode
    ''' each listed string is a target system GUID; in secondary mode each key is a target zone id,
    ''' whose active ramification gets the editor's pipes. Pending edits are saved first, and any
    ''' exception is caught and ignored.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_H_Acqua1_Copia_Distribuzione(sender As Object, e As EventArgs) Handles CtrIMPIANTO_DistribuzioneACS1.Copia_Distribuzione, CtrIMPIANTO_DistribuzioneACS1.Copia_DistribuzioneAnalitico

        ' The copy must start from saved data; if saving fails, nothing is copied.
        If Modificato() Then
            If Not RegistraModifiche() Then Exit Sub
        End If

        Try
            Dim s As cl_Distribuzione_SI_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Distribuzione
            ' The dialog is set up with the source system's type, its analytic flag and the W
            ' service.
            Dim frm As New frmSI_CopiaSuUI()
            frm.tipoSI = CType(ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()), cl_SistemaImpiantistico).Tipologia
            frm.Analitico = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Distribuzione_E_Analitica
            frm.Servizio = clDati.E_SINGOLO_SERVIZIO.W

            If frm.ShowDialog() = DialogResult.OK Then


                Dim cs As cl_Distribuzione_SI_W
                Dim aid As String


                Dim ZR As clZonaRiscaldata_11300
                Dim idStampante As String
                Dim ctr As ctrIMPIANTO_DistribuzioneACS

                ' Source zone for secondary copies; it is read fully from the database only in
                ' secondary mode.
                ZR = New clZonaRiscaldata_11300(prog, folderTemp)
                ZR.Id = IdZonaSelezionata
                ZR.GUID = prog.IstanzaProprieta.GetGUIDZona(IdZonaSelezionata)

                ' copio SI
                ctr = CType(sender, ctrIMPIANTO_DistribuzioneACS)
                ' Only secondary copies use the source zone's temperature and regulation.
                If ctr.Come = ctrIMPIANTO_DistribuzioneACS.E_COME.E_DISTRIBUZIONE_SECONDARIO_2013 Then
                    ZR.readFromDB(Nothing, IdZonaSelezionata, False, False)
                End If

                ' Each entry pairs a zone id with a list of GUID strings; the inner loop runs once
                ' per string.
                For Each c As KeyValuePair(Of Integer, List(Of String)) In frm.listaZone
                    For i As Integer = 0 To c.Value.Count - 1
                        aid = c.Value.Item(i)

                        Select Case ctr.Come


                            ' Primary mode: the string is a target system GUID.
                            Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                                cs = ClGlobal.edificio.SistemiImpiantistici_W.Find(aid).Distribuzione
                                ' Tabular copies take the type and the efficiency; analytic copies
                                ' take a clone of the pipes and the recirculation temperature.
                                If Not frm.Analitico Then
                                    cs.cmbTipologiaSistema = s.cmbTipologiaSistema
                                    cs.EtaW_d = s.EtaW_d

                                Else

                                    ' Cloned pipes are reassigned to the target system.
                                    cs.Tubazioni = s.Tubazioni.Clone()
                                    Call cs.Tubazioni.ForEach(Sub(p) p.GUID_appartenenza = aid)

                                    ClGlobal.edificio.SistemiImpiantistici_W.Find(aid).Teta_W_avg_W_Ricircolo = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Teta_W_avg_W_Ricircolo

                                End If
                            ' Secondary mode: the key is the target zone id and the editor's
                            ' current pipes are the source.
                            Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_DISTRIBUZIONE_SECONDARIO_2013
                                Dim tubaz2 As clCollezioneTubazioni = ctr.getTubazioni


                                Dim ZR2 As clZonaRiscaldata_11300
                                ZR2 = New clZonaRiscaldata_11300(prog, folderTemp)
                                ZR2.Id = c.Key
                                ZR2.GUID = prog.IstanzaProprieta.GetGUIDZona(c.Key)
                                ' Loads the target zone's ramifications so the active one can be
                                ' found.
                                ZR2.Recupera_Ramificazioni_2013()

                                ' Copies the average temperature and the climatic-regulation flag
                                ' from the source zone.
                                ZR2.Teta_w_avg_w = ZR.Teta_w_avg_w
                                idStampante = CType(ZR2.Get_Ramificazione_W_Attiva("STATODIFATTO"), cl_Ramificazione).GUID

                                ZR2.Get_Ramificazione_W_Attiva("STATODIFATTO").boolRegolazioneClimatica = ZR.Get_Ramificazione_W_Attiva("STATODIFATTO").boolRegolazioneClimatica
                                ' Removes the target ramification's existing secondary pipes
                                ' before adding the copies.
                                ClGlobal.edificio.Remove_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.W, c.Key, idStampante)


                                ' Each copy is bound to the target zone and ramification, with no
                                ' emitter link.
                                For Each ne As clTubazione In tubaz2
                                    Dim t = CType(ne.Clone, clTubazione)
                                    t.GUID_appartenenza = c.Key
                                    t.GUID_Ramificazione_2013 = idStampante
                                    t.GUID_TerminaleEmissione_tr_2013 = ""
                                    ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_W.Add(t)
                                Next
                                ' Stores the target zone's changed ramifications.
                                ZR2.Salva_Ramificazioni_2013()
                                ZR2 = Nothing

                        End Select

                    Next

                Next
                ctr = Nothing

                ' Rebuilds only when at least one target was chosen.
                If frm.listaZone.Count > 0 Then
                    Carica_Griglia()
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' In primary mode, copies the recirculation activation time and the recirculation auxiliary
    ''' energy of the selected system to every system chosen in the dialog; other modes copy
    ''' nothing. Pending edits are saved first.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_W_Acqua1_Copia_Aux(sender As Object, e As EventArgs) Handles CtrIMPIANTO_DistribuzioneACS1.Copia_Aux


        On Error Resume Next

        If Modificato() Then

            If Not RegistraModifiche() Then Exit Sub
        End If

        Dim s As cl_Distribuzione_SI_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Distribuzione
        Dim frm As New frmSI_CopiaSuUI()
        frm.tipoSI = CType(ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()), cl_SistemaImpiantistico).Tipologia
        frm.Analitico = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Distribuzione_E_Analitica
        frm.Servizio = clDati.E_SINGOLO_SERVIZIO.W

        If frm.ShowDialog() = DialogResult.OK Then
            Dim aid As String
            Dim ctr As ctrIMPIANTO_DistribuzioneACS = CType(sender, ctrIMPIANTO_DistribuzioneACS)
            For Each c As KeyValuePair(Of Integer, List(Of String)) In frm.listaZone
                For i As Integer = 0 To c.Value.Count - 1
                    aid = c.Value.Item(i)

                    Select Case ctr.Come
                        ' Each string in the dialog's lists is a target system GUID.
                        Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W

                            ClGlobal.edificio.SistemiImpiantistici_W.Find(aid).cmbTempoAttivazione_Ricircolo = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).cmbTempoAttivazione_Ricircolo

                            ClGlobal.edificio.SistemiImpiantistici_W.Find(aid).Waux_d_Ricircolo = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Waux_d_Ricircolo

                    End Select
                Next
            Next
            ctr = Nothing
            If frm.listaZone.Count > 0 Then
                Carica_Griglia()
            End If
        End If
    End Sub
    ''' <summary>
    ''' quando sono in scelta multipla la copia dai dati d'autoclave mentre sono in oggetto zona
    ''' </summary>
    Private Sub CtrIMPIANTO_DistribuzioneACS1_Copia_Autoclave(sender As Object, e As EventArgs) Handles CtrIMPIANTO_DistribuzioneACS1.Copia_Autoclave


        ' In primary mode, copies the autoclave setting and its two per-point values to each
        ' chosen system's distribution; pending edits are saved first.
        On Error Resume Next

        If Modificato() Then

            If Not RegistraModifiche() Then Exit Sub
        End If

        Dim s As cl_Distribuzione_SI_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Distribuzione
        Dim frm As New frmSI_CopiaSuUI()
        frm.tipoSI = CType(ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()), cl_SistemaImpiantistico).Tipologia
        frm.Analitico = ClGlobal.edificio.SistemiImpiantistici_W.Find(GetGUIDSI()).Distribuzione_E_Analitica
        frm.Servizio = clDati.E_SINGOLO_SERVIZIO.W

        If frm.ShowDialog() = DialogResult.OK Then
            Dim aid As String
            Dim cs As cl_Distribuzione_SI_W
            Dim ctr As ctrIMPIANTO_DistribuzioneACS = CType(sender, ctrIMPIANTO_DistribuzioneACS)
            For Each c As KeyValuePair(Of Integer, List(Of String)) In frm.listaZone
                For i As Integer = 0 To c.Value.Count - 1
                    aid = c.Value.Item(i)

                    Select Case ctr.Come
                        Case ctrIMPIANTO_DistribuzioneACS.E_COME.E_ACS_DISTRIBUZIONE_PRIMARIO_o_SI_W
                            cs = ClGlobal.edificio.SistemiImpiantistici_W.Find(aid).Distribuzione
                            cs.Autoclave = s.Autoclave

                            cs.Autoclave_vW_pa_punto = s.Autoclave_vW_pa_punto
                            cs.Autoclave_WW_a_punto = s.Autoclave_WW_a_punto
                    End Select
                Next
            Next
            ctr = Nothing
            If frm.listaZone.Count > 0 Then
                Carica_Griglia()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Raised by the context menu so the parent can create, edit, delete or configure systems.
    ''' </summary>
    Public Event NuovoSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event NuovoSITutto(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ModificaSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event EliminaSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event AccendiSpegniSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event OpzioniCalcoloSI(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Private Sub NuovoSistemaImpiantisticoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoSistemaImpiantisticoToolStripMenuItem.Click

        RaiseEvent NuovoSI(Me, New EventArgs())
    End Sub

    Private Sub NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem.Click
        RaiseEvent NuovoSITutto(Me, New EventArgs())
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        RaiseEvent ModificaSI(Me, New EventArgs())

    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        RaiseEvent EliminaSI(Me, New EventArgs())

    End Sub

    ''' <summary>
    ''' Same path as a double-click on a zone: the toggle runs chkSIAttivo_CheckedChanged unless its
    ''' Tag is "A".
    ''' </summary>
    Private Sub AccendiSpegniImpiantoSullaZonaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccendiSpegniImpiantoSullaZonaToolStripMenuItem.Click
        chkSIAttivo.Checked = Not chkSIAttivo.Checked
    End Sub

    Private Sub OpzioniDiCalcoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpzioniDiCalcoloToolStripMenuItem.Click
        RaiseEvent OpzioniCalcoloSI(Me, New EventArgs())

    End Sub

    ''' <summary>
    ''' Raised with sender "C|" plus an id for targets this tree cannot show.
    ''' </summary>
    Public Event GoToElement(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Turns a target named by the connections view ("KIND|..." fields) into a node name of this
    ''' tree and selects it; "CE" targets are passed to the parent through GoToElement instead.
    ''' </summary>
    Private Sub ctrCollSI_GoToElement(sender As Object, e As EventArgs) Handles ctrCollSI.GoToElement
        On Error Resume Next
        Dim c As String = sender.ToString()
        If c = "" Then Exit Sub
        Dim Ele() As String = c.Split("|"c)


        ' "SI" and "TE" targets are rearranged into node names; any other kind keeps its original
        ' string as the name to look for.
        Select Case True
            Case Ele(0) = "SI"
                c = String.Format("SI|{0}|{1}|{1}|{2}", Ele(3), Ele(1), Ele(2))
            Case Ele(0) = "TE"
                c = String.Format("1|{0}|{0}|{1}|{2}|", Ele(3), Ele(4), Ele(1))
            Case Ele(0) = "CE"
                c = ""
        End Select
        ' An empty name means the target is handled by the parent.
        If c <> "" Then
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(c)
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            c = "C" & "|" & Ele(1)
            RaiseEvent GoToElement(c, New EventArgs())

        End If


    End Sub
End Class
