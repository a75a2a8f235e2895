' Shows the plants of the building in a tree, grouped under service headers, with one row per
' generator. On each row the user marks whether the generator is subject of the intervention and
' edits nominal power, efficiencies, COP/GUE, EER and the data of the replaced generator. The
' constructor builds the fixed service headers. CaricaElementi fills elencoCT once, and New_Load
' must follow it, because the tree is filled from elencoCT and then its columns and label are
' adapted to the project's intervention type. Controlla validates the choices, and Registra copies
' cell values back into the generators' XML objects of elencoCT and saves them. elencoCT,
' CaricatoGeneratori and datalistener are the state these steps share.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports RensaTra
Imports Termolog.Archivi
Imports Termolog.Strumenti

Namespace VerificheDiLegge
Public Class ctrOpzioniVerifiche_Generatori

#Region "enum"
    ''' <summary>
    ''' Cell indices of a generator row. Index 0 is the node's own text cell holding the name, and
    ''' the ten cells added in AddNodo_Generatore take indices 1 to 10. The loop that makes boiler
    ''' fields read-only uses Pn To Eta30, that is cells 2, 3 and 4.
    ''' </summary>
    Private Enum E_CELL_GEN
        Nome = 0
        Ver = 1
        Pn = 2
        Eta100 = 3
        Eta30 = 4
        EtaS = 5
        COP = 6
        EER = 7
        TipoS = 8
        PnS = 9
        Modifica = 10
    End Enum
#End Region
#Region "Variabili"
    ''' <summary>
    ''' Tracks edits on the controls registered in InitGeneratori. It is suspended while the tree is
    ''' filled, switched on after New_Load, and reset after Registra, so Modificato reports only
    ''' user edits made since the last save.
    ''' </summary>
    Private datalistener As Controlli.DataChangeListener

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Modificato As Boolean
        Get
            ' Before InitGeneratori has run, as in design mode, there is no listener and the
            ' control reports no change.
            If datalistener Is Nothing Then Return False Else Return datalistener.IsDataChanged
        End Get
    End Property

    ''' <summary>
    ''' Read only in certification mode by CaricaGeneratori, where its generator-type replacements
    ''' decide which plants are listed. It must be set before CaricaElementi, or the list stays
    ''' empty.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ScenarioCollettivo As Certificazione.Scenario

    ''' <summary>
    ''' Database file opened in MostraGeneratori_Relazione to read the generator records of each
    ''' plant.
    ''' </summary>
    Private ReadOnly Property NomeDB As String
        Get
            Return ClGlobal.File_DB
        End Get
    End Property
    Public Property Skip As Boolean = False

    ''' <summary>
    ''' Set once the tree has been filled. It stops MostraGeneratori from filling it again, and it
    ''' makes ControllaGeneratori, RegistraGeneratori and Aggiorna_RispettoIntervento do nothing
    ''' before the first load.
    ''' </summary>
    Private CaricatoGeneratori As Boolean = False


    ''' <summary>
    ''' Style of generator rows; the other three styles are built in InitGeneratori and shared by
    ''' every node that uses them.
    ''' </summary>
    Private pStyleNorm As New ElementStyle(Color.Black)
    Private pStyleCheck As ElementStyle
    Private pStileBoldConBordo As ElementStyle
    Private pStileSenzabold As ElementStyle

    ''' <summary>
    ''' Plants shown in the tree. Plant rows keep their index in this collection as Tag, and
    ''' RegistraNodo_Generatore looks plants up in it by GUID. It is built only once, because
    ''' CaricaGeneratori returns early when it already exists.
    ''' </summary>
    Dim elencoCT As cl_CollezioneCentraleTermica

    ''' <summary>
    ''' Vero se tra i generatori definiti ce n'è almeno uno di teleriscaldamento non diretto che serve ACS o riscaldamento
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property UsoTeleriscaldamentoHW As Boolean

#End Region

#Region "Inizializza"
    Public Sub New()
        InitializeComponent()
        ' Outside the designer, sets up the listener, styles, columns and the empty service
        ' headers.
        If Not DesignMode Then
            InitGeneratori()
        End If
    End Sub

    Private Sub InitGeneratori()
        On Error Resume Next
        ' The listener is created and registered first and then suspended, so that filling the
        ' tree later is not counted as a user change. With On Error Resume Next, a failing step is
        ' skipped and the remaining setup still runs.
        datalistener = New Controlli.DataChangeListener
        datalistener.RegistraControllo(Me)
        datalistener.SospendiListener()

        ' Visibility by mode only; in certification mode MostraGeneratori later chooses between
        ' the two certification labels by the number of plants.
        lblGeneratoriCerx.Visible = ClGlobal.prog.SoloCERTIFICAZIONE
        lblGeneratoriCerxVuoto.Visible = ClGlobal.prog.SoloCERTIFICAZIONE
        lblGeneratoriRelx.Visible = Not ClGlobal.prog.SoloCERTIFICAZIONE

        pStyleCheck = New ElementStyle(Color.Black)
        pStyleCheck.TextAlignment = eStyleTextAlignment.Center
        pStyleCheck.TextLineAlignment = eStyleTextAlignment.Center
        pStyleCheck.PaddingLeft = 30
        pStyleCheck.PaddingTop = 5

        pStileBoldConBordo = New ElementStyle(Color.Black)
        pStileBoldConBordo.BorderTop = eStyleBorderType.Solid
        pStileBoldConBordo.BorderTopColor = Color.FromArgb(240, 240, 240)
        pStileBoldConBordo.BorderTopWidth = 1

        pStileSenzabold = New ElementStyle(Color.Black)
        pStileSenzabold.TextTrimming = CType(5, DevComponents.DotNetBar.eStyleTextTrimming)

        ' The name column takes whatever width the fixed-width columns leave, but never less than
        ' 100.
        ColumnHeaderGeneratore.StretchToFill = True
        ColumnHeaderGeneratore.MinimumWidth = 100

        ColumnHeaderGenVer.Text = "Intervento"
        ColumnHeaderGenVer.Tooltip = "Seleziona se si tratta di un generatore nuovo o di un generatore che ha sostituito una centrale precedente"
        ColumnHeaderGenVer.Width.Absolute = 70

        ColumnHeaderGenPn.Text = "P. nominale [kW]"
        ColumnHeaderGenPn.Tooltip = "Indica la potenza utile nominale del generatore da utilizzare nelle verifiche e nelle relazioni di stampa"
        ColumnHeaderGenPn.Width.Absolute = 120

        ColumnHeaderGenEta100.Text = "η100"
        ColumnHeaderGenEta100.Tooltip = "Indica il rendimento termico utile a pieno carico"
        ColumnHeaderGenEta100.Width.Absolute = 70

        ColumnHeaderGenEta30.Text = "η30"
        ColumnHeaderGenEta30.Tooltip = "Indica il rendimento termico utile a carico ridotto"
        ColumnHeaderGenEta30.Width.Absolute = 70

        ColumnHeaderGenEtaS.Text = "ηs"
        ColumnHeaderGenEtaS.Tooltip = "Indica l'efficienza energetica stagionale"
        ColumnHeaderGenEtaS.Width.Absolute = 70

        ColumnHeaderGenCOP.Text = "COP/GUE"
        ColumnHeaderGenCOP.Tooltip = "Indica la prestazione della pompa di calore alle condizioni di riferimento previste dalla norma"
        ColumnHeaderGenCOP.Width.Absolute = 70

        ColumnHeaderGenEER.Text = "EER"
        ColumnHeaderGenEER.Tooltip = "Indica la prestazione della macchina frigorifera alle condizioni di riferimento previste dalla norma"
        ColumnHeaderGenEER.Width.Absolute = 70

        ColumnHeaderGenTipoSost.Text = "Tipo sostituito"
        ColumnHeaderGenTipoSost.Tooltip = "Indica la tipologia di generatore sostituito"
        ColumnHeaderGenTipoSost.Width.Absolute = 250

        ColumnHeaderGenPnSost.Text = "P. nominale sostituito [kW]"
        ColumnHeaderGenPnSost.Tooltip = "Indica la potenza del generatore sostituito"
        ColumnHeaderGenPnSost.Width.Absolute = 70

        ColumnHeaderGenModifica.Text = My.Resources.Modifica
        ColumnHeaderGenModifica.Tooltip = My.Resources.Modifica_il_generatore_selezio
        ColumnHeaderGenModifica.Width.Absolute = 70
        ColumnHeaderGenModifica.Width.AutoSizeMinHeader = True
        ' The edit column starts hidden and nothing in this control makes it visible again.
        ColumnHeaderGenModifica.Visible = False

        InitGeneratori_Relazione(AdvTreeGeneratori)
    End Sub

    ''' <summary>
    ''' Builds the six service headers H, W, HC, C, HW and HCW, emptying the tree first. Each header
    ''' is named "X" plus the enum name, for example "XHW", which is the key
    ''' MostraGeneratori_Relazione uses with Find. Tag -1 holds no "|", so the control and save
    ''' walks never treat a header as a generator row. Headers cannot be selected.
    ''' </summary>
    Private Sub InitGeneratori_Relazione(ByRef Albero As AdvTree)
        On Error Resume Next
        TERMOLOG.Archivi.helper.advTree_SistemaColori(Albero, True, True, 3)

        Albero.MultiSelect = True
        Albero.MultiSelectRule = eMultiSelectRule.AnyNode
        Albero.DoubleClickTogglesNode = False
        Albero.AllowUserToReorderColumns = False
        Albero.Font = Programma.fontNuovo
        Albero.FullRowSelect = True

        Albero.BeginUpdate()
        Albero.ClearAndDisposeAllNodes()

        Albero.NodeSpacing = 2

        ' The same six services in the same order are used again at the end of
        ' MostraGeneratori_Relazione to hide empty headers.
        For Each servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica In {cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW}
            Dim nService As New Node
            nService.Style = pStileBoldConBordo
            nService.Text = cl_CentraleTermica.Servizio_DaEnum_aString(servizio).ToUpper
            nService.Tag = -1
            nService.Name = "X" & servizio.ToString
            Select Case servizio
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    nService.Image = My.Resources.riscaldamento_16
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    nService.Image = My.Resources.acs_16
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    nService.Image = My.Resources.riscaldamento_16
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    nService.Image = My.Resources.raffrescamento16
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    nService.Image = My.Resources.riscaldamento_16
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                    nService.Image = My.Resources.riscaldamento_16
            End Select
            nService.Selectable = False
            nService.Expanded = True
            nService.Tooltip = My.Resources.Elenco_dei_gruppi_termici_per_ & nService.Text
            ' Style points to the shared pStileBoldConBordo, so these lines write the same border
            ' values into the object every header shares.
            nService.Style.BorderTop = eStyleBorderType.Solid
            nService.Style.BorderTopColor = Color.FromArgb(240, 240, 240)
            nService.Style.BorderTopWidth = 1
            nService.FullRowBackground = True
            Dim listaGeneratori = Albero.Nodes.Find(nService.Name, True)
            Albero.Nodes.Add(nService)
        Next
        Albero.EndUpdate()
    End Sub

#End Region

#Region "Carica"
    ''' <summary>
    ''' Builds elencoCT once. In certification mode it holds only the plants named as new plant by
    ''' the scenario's generator replacements that exist in the building. Otherwise it is the
    ''' building's active plants. It then works out UsoTeleriscaldamentoHW from the result.
    ''' </summary>
    Private Sub CaricaGeneratori()
        On Error Resume Next
        If elencoCT IsNot Nothing Then Exit Sub

        elencoCT = New cl_CollezioneCentraleTermica

        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            ' With no scenario, elencoCT stays an empty collection rather than Nothing, so
            ' MostraGeneratori shows the empty-list label.
            If ScenarioCollettivo Is Nothing Then Exit Sub
            For Each sostituzione In ScenarioCollettivo.Sostituzioni
                Select Case sostituzione.Tipo
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Dim centrale = ClGlobal.edificio.CentraliTermiche.Find(sostituzione.GUIDCentraleNuova)
                        If centrale IsNot Nothing Then elencoCT.Add(centrale)
                End Select
            Next
        Else
            ' Replaces the empty collection created above with the active plants returned by the
            ' building.
            elencoCT = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

        End If

        ' Becomes True at the first plant serving heating or hot water whose generator records use
        ' the district heating category; the loop stops there. Cooling-only plants are never
        ' tested.
        UsoTeleriscaldamentoHW = False
        For Each centrale In elencoCT
            If centrale.Serve_H OrElse centrale.Serve_W Then
                If centrale.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO) Then
                    UsoTeleriscaldamentoHW = True
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs once. It fills the tree, marks it loaded, and then adapts labels and columns to the
    ''' intervention type. In certification mode, for example, 0 plants shows lblGeneratoriCerxVuoto
    ''' and hides lblGeneratoriCerx, while 3 plants does the reverse.
    ''' </summary>
    Private Sub MostraGeneratori()
        On Error Resume Next

        If CaricatoGeneratori Then Exit Sub
        Me.UseWaitCursor = True
        MostraGeneratori_Relazione(AdvTreeGeneratori)
        ' Set even when a step of the filling failed, since On Error Resume Next skips failing
        ' lines.
        CaricatoGeneratori = True
        SettaGeneratori_RispettoIntervento()
        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            lblGeneratoriCerx.Visible = elencoCT.Count > 0
            lblGeneratoriCerxVuoto.Visible = elencoCT.Count = 0
        End If
        Me.UseWaitCursor = False
    End Sub

#End Region

#Region "Controlla"
    ''' <summary>
    ''' Returns True when nothing has been loaded yet, or as soon as any generator row has its
    ''' intervention box checked. The walk goes depth first through headers, plant rows and
    ''' generator rows. Controlla reads True as a pass.
    ''' </summary>
    Private Function ControllaGeneratori() As Boolean
        On Error Resume Next
        If Not CaricatoGeneratori Then Return True
        For Each nodoServ As Node In AdvTreeGeneratori.Nodes
            If ControllaGeneratore(nodoServ) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Children are checked before the node itself, so a nested generator row is found first. Only
    ''' generator rows have a Tag with "|" (guidCT|ID|GUID_XML), while headers hold -1 and plant
    ''' rows an index. For such a row the result is the check box in cell 1, the Ver column.
    ''' </summary>
    Private Function ControllaGeneratore(nodo As Node) As Boolean
        On Error Resume Next

        If nodo.Nodes.Count > 0 Then
            For Each nodoChildrens As Node In nodo.Nodes
                If ControllaGeneratore(nodoChildrens) Then Return True
            Next
        End If

        If nodo.Tag IsNot Nothing AndAlso nodo.Tag.ToString.Contains("|") Then
            Return nodo.Cells(1).Checked
        End If
        Return False
    End Function

#End Region

#Region "Registra"
    ''' <summary>
    ''' Copies every generator row back into its XML object and then saves every generator XML of
    ''' every plant in elencoCT. That includes generators with no row in the tree, such as those of
    ''' cooling plants skipped during loading.
    ''' </summary>
    Private Sub RegistraGeneratori()
        On Error Resume Next

        If Not CaricatoGeneratori Then Exit Sub
        For Each nodoServ As Node In AdvTreeGeneratori.Nodes
            RegistraGeneratore(nodoServ)
        Next
        'riscrive i documenti XML
        For index = 0 To elencoCT.Count - 1
            For Each genXML In elencoCT(index).generatori_XML
                ' Each generator document is saved under its own GUID_XML.
                genXML.SalvaXML(genXML.GUID_XML)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Recursive like ControllaGeneratore. The Tag is split on "|", where part 0 is the plant GUID
    ''' and part 2 the generator's GUID_XML, and the ID in part 1 is not needed here. For example,
    ''' Tag "a1|7|b2" writes the generator "b2" of plant "a1". Invisible rows are in Nodes too, so
    ''' they are saved as well.
    ''' </summary>
    Private Sub RegistraGeneratore(nodo As Node)
        On Error Resume Next

        If nodo.Nodes.Count > 0 Then
            For Each nodoChildrens As Node In nodo.Nodes
                RegistraGeneratore(nodoChildrens)
            Next
        End If

        If nodo.Tag IsNot Nothing AndAlso nodo.Tag.ToString.Contains("|") Then
            Dim guidCT As String = Split(nodo.Tag.ToString, "|")(0)
            Dim GUID_XML As String = Split(nodo.Tag.ToString, "|")(2)
            RegistraNodo_Generatore(nodo, guidCT, GUID_XML)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Fills the tree from elencoCT. It empties each header's children, opens one database
    ''' connection shared by every plant, and adds a plant row with its generator rows under the
    ''' header for the plant's service. Hybrid plants are merged into one row. The connection is
    ''' closed after the loop, and headers left without rows are hidden.
    ''' </summary>
    Private Sub MostraGeneratori_Relazione(ByRef Albero As AdvTree)
        On Error Resume Next

        Albero.BeginUpdate()

        'Verifico su quali servizi è configurato
        Dim nServ As Node

        Dim dictionaryRaggruppamenti As New Dictionary(Of String, Integer)
        For Each nServ In Albero.Nodes
            ' Headers are kept; only the plant and generator rows under them are removed.
            nServ.Nodes.Clear()
            dictionaryRaggruppamenti.Add(nServ.Name, dictionaryRaggruppamenti.Count)
        Next

        Dim conn As System.Data.SqlServerCe.SqlCeConnection = Nothing
        Call clHelperDBSqlCE.ApriConnessione(conn, NomeDB, False)

        'carica per tutte le centrali termiche
        For Idx As Integer = 0 To elencoCT.Count - 1
            ' Cooling plants are left out entirely when the project marks the building as having
            ' no cooling system.
            If elencoCT(Idx).Serve_C Then
                If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then Continue For
            End If
            Dim ct = elencoCT(Idx)

            ' Generator records read from the database for this plant's GUID; they drive which
            ' rows are built, while the shown values come from the plant's generator XML objects.
            Dim infoGen = New clCollezioneGeneratore_DB(ClGlobal.folderTemp, ct.GUID)
            infoGen.RetrieveFromDB_2013(ClGlobal.prog, conn)


            Dim ParentNode As Node = Nothing
            ' The default parent is the header of the plant's own service, so a plant with service
            ' C goes under "XC".
            Dim foundServices = Albero.Nodes.Find("X" & ct.Servizio.ToString, True)
            If foundServices.Length > 0 Then ParentNode = foundServices(0)

            Dim nodoCT As New Node
            nodoCT.Style = pStileSenzabold
            nodoCT.Text = ct.Nome
            nodoCT.Tag = Idx
            nodoCT.Name = "C|" & ct.GUID
            Dim NodoDaAggiungere As Boolean = True

            ' For a hybrid plant, if the partner plant's row ("C|" plus GuidIbrida) is already in
            ' the tree, that row is reused and not added again. The generators of both plants then
            ' sit under one row, whose Tag keeps the partner's index. The header is HW when the
            ' combined services are HW, otherwise HCW, whether the row is reused or new.
            If ct.Ibrida Then
                Dim foundCaldaieacombustibileFossile = Albero.Nodes.Find($"C|{ct.GuidIbrida}", True)
                If foundCaldaieacombustibileFossile.Length > 0 Then
                    nodoCT = foundCaldaieacombustibileFossile(0)
                    NodoDaAggiungere = False
                End If

                If ct.Serve_H Then
                    nodoCT.Image = My.Resources.riscaldamento_generazione16
                Else
                    nodoCT.Image = My.Resources.raffrescamento_generazione16
                End If

                If elencoCT.GetServiziCentraleIbrida(elencoCT(Idx)) = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                    foundServices = Albero.Nodes.Find("X" & cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW.ToString, True)
                Else
                    foundServices = Albero.Nodes.Find("X" & cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW.ToString, True)
                End If
                If foundServices.Length > 0 Then ParentNode = foundServices(0)
            Else
                Select Case ct.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        nodoCT.Image = My.Resources.raffrescamento_generazione16
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        nodoCT.Image = My.Resources.riscaldamento_generazione16
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                        nodoCT.Image = My.Resources.riscaldamento_generazione16
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        nodoCT.Image = My.Resources.acs_generazione16

                End Select
            End If
            nodoCT.Selectable = True
            nodoCT.Expanded = True
            nodoCT.Style = pStileSenzabold

            If NodoDaAggiungere Then
                ParentNode.Nodes.Add(nodoCT)
            End If

            ' Generator inputs are loaded when missing, because each row below reads its values
            ' through generatori_XML.FindByGUID_XML.
            If ct.generatori_XML Is Nothing Then
                ct.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
            End If

            ct = Nothing

            If infoGen.Count > 0 Then
                For Each gen In infoGen
                    Dim nodoAggiunto As Boolean = False
                    ' In a reused hybrid row, a heat pump with a reversible flag and a linked
                    ' reversible GUID is still built and added, but its row is made invisible. It
                    ' still counts in ControllaGeneratore and is still saved by
                    ' RegistraGeneratore.
                    If Not NodoDaAggiungere AndAlso (gen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse gen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) Then

                        If gen.GUIDPDCReversibile <> "" AndAlso gen.boolReversibile Then
                            nodoAggiunto = True
                        End If
                    End If

                    ' The row only has editors for the columns its category and mode need, so each
                    ' HostedControl test below skips columns this row lacks.
                    Dim nGen As Node = AddNodo_Generatore(gen, elencoCT(Idx).GUID)
                    nGen.Visible = Not nodoAggiunto
                    Dim infoGenXML = elencoCT(Idx).generatori_XML.FindByGUID_XML(gen.GUID_XML)
                    If infoGenXML.OggettoIntervento Then nGen.Cells(1).SetChecked(True, CType(4, eTreeAction))
                    If nGen.Cells(2).HostedControl IsNot Nothing Then
                        CType(nGen.Cells(2).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML.Pn(False, False)
                    End If
                    ' The replaced type is selected by its text, which is also what
                    ' RegistraNodo_Generatore stores.
                    If ClGlobal.prog.SuperBonusProgettista Then
                        CType(nGen.Cells(8).HostedItem, ComboBoxItem).SelectedItem = infoGenXML.CategoriaSostituito
                        If nGen.Cells(9).HostedControl IsNot Nothing Then
                            CType(nGen.Cells(9).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML.PnSostituito
                        End If
                    End If
                    Select Case gen.Categoria
                        ' Heat pumps show COP/GUE in cell 6. Cell 7 shows the first EER value for
                        ' vapour-compression units and the cooling GUE for direct-fired absorption
                        ' units.
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            Dim infoGenXML_pdc = CType(infoGenXML, clPompaDiCalore)
                            If nGen.Cells(6).HostedControl IsNot Nothing Then
                                CType(nGen.Cells(6).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML_pdc.CopGueNominale

                            End If
                            If nGen.Cells(7).HostedControl IsNot Nothing Then
                                If gen.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                    CType(nGen.Cells(7).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML_pdc.RAFF_EER(0)
                                Else
                                    CType(nGen.Cells(7).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML_pdc.RAFF_GUE
                                End If
                            End If

                        ' For fossil-fuel boilers, modalita is True when
                        ' MetodoCalcolo_GeneratoreDiRelazione is not 0. Power and the two
                        ' efficiencies then become fixed text with a tooltip pointing the user to
                        ' the generator itself.
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            Dim infoGenXML_caldaia = CType(infoGenXML, clGeneratore_Gas_CombustibileFossile)
                            Dim modalita As Boolean = infoGenXML_caldaia.MetodoCalcolo_GeneratoreDiRelazione <> 0
                            If modalita Then
                                If nGen.Cells(2).HostedControl IsNot Nothing Then
                                    nGen.Cells(2).Tag = True
                                    TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(CType(nGen.Cells(2).HostedControl, RensaTra.Controlli.LogicalTextBox), ColumnHeaderGenPn.Text, "Vai al generatore per aggiornare il dato e riesegui il calcolo completo", Nothing)
                                End If
                            End If
                            If nGen.Cells(3).HostedControl IsNot Nothing Then
                                CType(nGen.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML_caldaia.Eta100
                                If modalita Then
                                    nGen.Cells(3).Tag = True
                                    TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(nGen.Cells(3).HostedControl, String.Empty, "Vai al generatore per aggiornare il dato e riesegui il calcolo completo", Nothing)
                                End If
                            End If
                            If nGen.Cells(4).HostedControl IsNot Nothing Then
                                CType(nGen.Cells(4).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML_caldaia.Eta30
                                If modalita Then
                                    nGen.Cells(4).Tag = True
                                    TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(nGen.Cells(4).HostedControl, String.Empty, "Vai al generatore per aggiornare il dato e riesegui il calcolo completo", Nothing)
                                End If
                            End If
                            If nGen.Cells(5).HostedControl IsNot Nothing Then
                                CType(nGen.Cells(5).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = infoGenXML_caldaia.etaS
                            End If

                            If modalita Then
                                ' Cells 2, 3 and 4 swap their text box for its text and lose the
                                ' hosted control. RegistraNodo_Generatore therefore skips them and
                                ' the stored values are never overwritten, and Tag True keeps
                                ' AbilitaNodo from enabling them. The seasonal efficiency in cell
                                ' 5 stays editable.
                                For idx_cell As Int16 = E_CELL_GEN.Pn To E_CELL_GEN.Eta30
                                    nGen.Cells(idx_cell).Text = nGen.Cells(idx_cell).HostedControl.Text
                                    nGen.Cells(idx_cell).HostedControl = Nothing
                                    nGen.Cells(idx_cell).Tag = True
                                    nGen.Cells(idx_cell).Tooltip = "Vai al generatore per aggiornare il dato e riesegui il calcolo completo"
                                Next
                            End If
                    End Select
                    ' Editors are enabled only for generators already marked as intervention
                    ' object, or in the SuperBonus certifier mode.
                    AbilitaNodo(nGen, infoGenXML.OggettoIntervento OrElse ClGlobal.prog.SuperBonusCertificatore)
                    nodoCT.Nodes.Add(nGen)
                Next
            End If
        Next
        clHelperDBSqlCE.ChiudiDB(conn)
        conn = Nothing

        ' A header stays visible only if at least one plant row was put under it.
        For Each servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica In {cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW}
            Dim nService = Albero.Nodes.Find("X" & servizio.ToString, False)
            If nService.Length > 0 Then
                nService(0).Visible = nService(0).Nodes.Count > 0
            End If
        Next
        Albero.EndUpdate()
    End Sub

    ''' <summary>
    ''' Builds one generator row. Tag holds guidCT|ID|GUID_XML, which the control and save walks
    ''' parse, and Name joins more record fields with "|". The ten extra cells give 11 cells,
    ''' matching E_CELL_GEN. The check box (1) and power (2) always get editors. The replaced type
    ''' and power (8, 9) get them only in SuperBonus designer mode, and fossil boilers get 3 to 5. A
    ''' heat pump gets 6 when it serves heating or hot water and 7 when it serves cooling, so a
    ''' reversible one serving H and C gets both.
    ''' </summary>
    Private Function AddNodo_Generatore(infoGen As clGeneratore_DB, guidCT As String) As Node
        On Error Resume Next

        Dim nodoGen As New Node
        nodoGen.Style = pStyleNorm
        nodoGen.Text = infoGen.NomeGeneratore
        nodoGen.Name = "_FISC_PRIM_GEN|" & guidCT & "|" & infoGen.ID & "|" & infoGen.GUID_XML & "|" & infoGen.Categoria & "|1|" & infoGen.GUIDPDCReversibile & "|" & IIf(infoGen.boolReversibile, "1", "0")
        nodoGen.Tooltip = nodoGen.Text
        nodoGen.Tag = guidCT & "|" & infoGen.ID & "|" & infoGen.GUID_XML
        nodoGen.Image = My.Resources.generica_TV

        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))
        nodoGen.Cells.Add(New Cell(" "))

        'spunta (cell 1)
        SetNodoCheck(nodoGen, 1)

        'pn (cell 2)
        SetNodoPn(nodoGen, 2)

        If ClGlobal.prog.SuperBonusProgettista Then
            SetNodoComboTipoGeneratore(nodoGen, 8)
            SetNodoPn(nodoGen, 9)
        End If

        'rend100, rend 30 (3 e 4)
        Select Case infoGen.Categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                SetNodoEta(nodoGen, 3)
                SetNodoEta(nodoGen, 4)
                SetNodoEta(nodoGen, 5)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                Dim GenXML = infoGen.GetGeneratoreXML(ClGlobal.prog)
                If GenXML.Serve_H OrElse GenXML.Serve_W Then SetNodoCopGue(nodoGen, 6)
                If GenXML.Serve_C Then SetNodoCopGue(nodoGen, 7)
        End Select

        Return nodoGen
    End Function

    ''' <summary>
    ''' Writes one row back. If the plant or the generator cannot be found, nothing is written.
    ''' Power, η100 and η30 are written only when their text box exists and is enabled, so a
    ''' disabled row keeps its stored values. ηs, COP/GUE, EER/GUE and the replaced-generator fields
    ''' are written whenever their editor exists, even if disabled.
    ''' </summary>
    Private Sub RegistraNodo_Generatore(nodoStru As Node, guidCT As String, GUID_XML As String)
        On Error Resume Next
        Dim ct = elencoCT.Find(guidCT)
        If ct Is Nothing Then Exit Sub

        Dim genXML = ct.generatori_XML.FindByGUID_XML(GUID_XML)
        If genXML Is Nothing Then Exit Sub
        ' The intervention flag always follows the check box, for every category.
        genXML.OggettoIntervento = nodoStru.Cells(1).Checked

        If nodoStru.Cells(2).HostedControl IsNot Nothing AndAlso nodoStru.Cells(2).HostedControl.Enabled Then genXML.SetPn(CType(nodoStru.Cells(2).HostedControl, RensaTra.Controlli.LogicalTextBox).Value, False, False)
        If ClGlobal.prog.SuperBonusProgettista Then
            ' The text of the selected item is stored; loading selects the item with that text.
            If nodoStru.Cells(8).HostedItem IsNot Nothing Then genXML.CategoriaSostituito = CType(nodoStru.Cells(8).HostedItem, ComboBoxItem).SelectedItem
            If nodoStru.Cells(9).HostedControl IsNot Nothing Then genXML.PnSostituito = CType(nodoStru.Cells(9).HostedControl, RensaTra.Controlli.LogicalTextBox).Value
        End If


        Select Case genXML.categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                Dim genXML_caldaia = CType(genXML, clGeneratore_Gas_CombustibileFossile)

                If nodoStru.Cells(3).HostedControl IsNot Nothing AndAlso nodoStru.Cells(3).HostedControl.Enabled Then genXML_caldaia.SetEta100(CType(nodoStru.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value)
                If nodoStru.Cells(4).HostedControl IsNot Nothing AndAlso nodoStru.Cells(4).HostedControl.Enabled Then genXML_caldaia.SetEta30(CType(nodoStru.Cells(4).HostedControl, RensaTra.Controlli.LogicalTextBox).Value)
                If nodoStru.Cells(5).HostedControl IsNot Nothing Then genXML_caldaia.etaS = CType(nodoStru.Cells(5).HostedControl, RensaTra.Controlli.LogicalTextBox).Value

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                Dim genXML_pdc = CType(genXML, clPompaDiCalore)

                If nodoStru.Cells(6).HostedControl IsNot Nothing Then genXML_pdc.CopGueNominale = CType(nodoStru.Cells(6).HostedControl, RensaTra.Controlli.LogicalTextBox).Value
                If nodoStru.Cells(7).HostedControl IsNot Nothing Then
                    If genXML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                        genXML_pdc.RAFF_EER(0) = CType(nodoStru.Cells(7).HostedControl, RensaTra.Controlli.LogicalTextBox).Value
                    Else
                        genXML_pdc.RAFF_GUE = CType(nodoStru.Cells(7).HostedControl, RensaTra.Controlli.LogicalTextBox).Value
                    End If
                End If

        End Select
    End Sub

#Region "Grafica"
    ''' <summary>
    ''' Shows a check box in the cell, laid out with the centred, padded pStyleCheck.
    ''' </summary>
    Private Sub SetNodoCheck(nodo As Node, col As Integer)
        On Error Resume Next

        nodo.Cells(col).CheckBoxVisible = True
        nodo.Cells(col).CheckBoxAlignment = CType(3, eCellPartAlignment)
        nodo.Cells(col).StyleNormal = pStyleCheck
    End Sub

    ''' <summary>
    ''' Hosts a numeric text box in the cell, limited to max and to the given number of decimals.
    ''' Cells without one keep the blank text they were created with.
    ''' </summary>
    Private Sub SetNodoText(nodo As Node, col As Integer, max As Double, decimali As Integer)
        On Error Resume Next
        Dim txt As New RensaTra.Controlli.LogicalTextBox
        Call HelperUserControl.HelperTextBox.InitNumericTextbox(txt, max, decimali, 0)
        nodo.Cells(col).HostedControl = txt
    End Sub

    Private Sub SetNodoPn(nodo As Node, col As Integer)
        ' Powers up to 1,000,000 kW with 2 decimals; efficiencies take up to 2 and COP/GUE up to
        ' 10, both with 3 decimals.
        SetNodoText(nodo, col, 1000000, 2)
    End Sub

    Private Sub SetNodoEta(nodo As Node, col As Integer)
        SetNodoText(nodo, col, 2, 3)
    End Sub


    Private Sub SetNodoCopGue(nodo As Node, col As Integer)
        SetNodoText(nodo, col, 10, 3)
    End Sub

    ''' <summary>
    ''' A drop-down of replaced-generator types, 244 pixels wide in the 250-pixel column and 360
    ''' when open. The texts must stay as they are, since the chosen text is what is stored and
    ''' later selected again.
    ''' </summary>
    Private Sub SetNodoComboTipoGeneratore(nodo As Node, col As Integer)

        On Error Resume Next

        Dim cb As New ComboBoxItem
        ' Items are stored by their text, as ctrGEN_DatiIntervento stores them.
        cb.Items.Add("Caldaia standard")
        cb.Items.Add("Caldaia a bassa temperatura")
        cb.Items.Add("Caldaia a condensazione e gas")
        cb.Items.Add("Caldaia a condensazione e gasolio")
        cb.Items.Add("Pompa di calore anche con sonda geotermica")
        cb.Items.Add("Generatori di aria calda")
        cb.Items.Add("Teleriscaldamento (solo in caso di distacco obbligato)")
        cb.Items.Add("Impianto a biomassa")
        cb.Items.Add("Boiler elettrico")
        cb.Items.Add("Scaldacqua a pompa di calore")
        cb.Items.Add("Scaldacqua gas / gasolio")
        cb.Items.Add("Altro")

        cb.ComboWidth = ColumnHeaderGenTipoSost.Width.Absolute - 6
        cb.DropDownWidth = 360
        nodo.Cells(col).HostedItem = cb
    End Sub

    ''' <summary>
    ''' A button whose Tag copies the row's Tag; clicking it raises VaiA with that value.
    ''' </summary>
    Private Sub SetNodoButtonGoToGeneratori(nodo As Node, col As Integer)
        On Error Resume Next
        Dim but As New ButtonItem
        but.ColorTable = CType(3, eButtonColor)
        but.Text = String.Empty
        but.Tooltip = "Vai a " & nodo.Text
        but.Image = My.Resources.modifica_16
        but.Tag = nodo.Tag
        AddHandler but.Click, AddressOf GoToGeneratori_Click

        nodo.Cells(col).HostedItem = but
    End Sub

    ''' <summary>
    ''' Adapts the explanatory label and column visibility to the intervention type. For a
    ''' nearly-zero-energy building it sets the project's type to first-level major renovation and
    ''' restores the saved value at the end. Errors are resumed, so the restore line is still
    ''' reached. For Nessuno or second-level renovation without plant involvement or generator
    ''' replacement, the label keeps its previous text.
    ''' </summary>
    Private Sub SettaGeneratori_RispettoIntervento()
        On Error Resume Next

        Dim cambiatoEdificioEnergiaQuasiZero As Boolean = False
        Dim TipoInterventoClone = ClGlobal.prog.TipoIntervento_Legge90
        If ClGlobal.prog.EdificioEnergiaQuasiZero Then
            ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
            cambiatoEdificioEnergiaQuasiZero = True
        End If

        If Not ClGlobal.prog.SoloCERTIFICAZIONE Then

            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione, clProgetto.E_INTERVENTI_LEGGE90.ProgettoEnergiaQuasiZero,
                     clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale
                    lblGeneratoriRelx.Text = "La verifica di efficienza media globale stagionale riguarda tutti i servizi e tutti gli impianti presenti nell’edificio."
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto, clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                    lblGeneratoriRelx.Text = "La verifica di efficienza media globale stagionale riguarda tutti i servizi e tutti gli impianti presenti nell’edificio."
                Case clProgetto.E_INTERVENTI_LEGGE90.Nessuno, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                    If ClGlobal.prog.boolIntervento_Coinvolge_Impianto Then
                        lblGeneratoriRelx.Text = "La verifica di efficienza media globale stagionale riguarda tutti i servizi e tutti gli impianti presenti nell’edificio."
                    Else
                        If ClGlobal.prog.boolSostituzione_Generatore Then
                            lblGeneratoriRelx.Text = "Seleziona quali generatori sottoporre a verifica e visualizza e aggiorna i dati richiesti per le verifiche. Verranno effettuate le verifiche previste in funzione del tipo di intervento indicato nella sezione Dati intervento."
                        End If
                    End If
                Case clProgetto.E_INTERVENTI_LEGGE90.VariazFunzImpianto
                    lblGeneratoriRelx.Text = "Seleziona quali generatori sottoporre a verifica e visualizza e aggiorna i dati richiesti per le verifiche. Verranno effettuate le verifiche previste in funzione del tipo di intervento indicato nella sezione Dati intervento."
            End Select
        End If

        ColumnHeaderGenVer.Visible = Not ClGlobal.prog.SoloCERTIFICAZIONE

        ColumnHeaderGenTipoSost.Visible = ClGlobal.prog.SuperBonusProgettista
        ColumnHeaderGenPnSost.Visible = ClGlobal.prog.SuperBonusProgettista

        ' Outside certification and SuperBonus, mostra_nuovo is False for Nessuno or second-level
        ' renovation with a generator replacement, and for a change of plant function. In that
        ' case the Ver, Pn, η100, η30, COP and EER columns are shown. For Nuova_Costruzione, for
        ' example, they are all hidden. ηs is always hidden here, and in SuperBonus this block is
        ' skipped.
        If Not ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not ClGlobal.prog.SuperBonus Then
            Dim mostra_nuovo As Boolean = True

            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.Nessuno, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                    If ClGlobal.prog.boolSostituzione_Generatore Then
                        mostra_nuovo = False
                    End If
                Case clProgetto.E_INTERVENTI_LEGGE90.VariazFunzImpianto
                    mostra_nuovo = False
            End Select

            ColumnHeaderGenEtaS.Visible = False
            ColumnHeaderGenVer.Visible = Not mostra_nuovo
            ColumnHeaderGenPn.Visible = Not mostra_nuovo

            ColumnHeaderGenEta100.Visible = Not mostra_nuovo
            ColumnHeaderGenEta30.Visible = Not mostra_nuovo
            ColumnHeaderGenCOP.Visible = Not mostra_nuovo
            ColumnHeaderGenEER.Visible = Not mostra_nuovo

        End If

        SetNodoTooltip(AdvTreeGeneratori)

        If cambiatoEdificioEnergiaQuasiZero Then ClGlobal.prog.TipoIntervento_Legge90 = TipoInterventoClone
    End Sub

    ''' <summary>
    ''' Starts the tooltip walk from each header.
    ''' </summary>
    Private Sub SetNodoTooltip(ByRef Albero As AdvTree)
        On Error Resume Next
        For Each nodoServ As Node In Albero.Nodes
            SetNodoTooltip(nodoServ)
        Next
    End Sub

    ''' <summary>
    ''' Only leaf rows are handled; every cell that shows a check box takes its column header's
    ''' tooltip. Plant rows with generators are walked through, not changed.
    ''' </summary>
    Private Sub SetNodoTooltip(nodo As Node)
        On Error Resume Next

        If nodo.Nodes.Count > 0 Then
            For Each nodoChildrens As Node In nodo.Nodes
                SetNodoTooltip(nodoChildrens)
            Next
        Else
            For Each cella As Cell In nodo.Cells
                If cella.CheckBoxVisible = True Then
                    cella.Tooltip = cella.ColumnHeader.Tooltip
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables every hosted control and item from cell 1 onward; the name cell is
    ''' skipped. A cell whose Tag is True, as set for the fixed boiler fields, stays disabled
    ''' whatever abilitato is. The check box in cell 1 hosts no control, so it stays usable and can
    ''' re-enable the row.
    ''' </summary>
    Private Sub AbilitaNodo(nodo As Node, abilitato As Boolean)
        On Error Resume Next
        With nodo
            Dim Idx As Int16
            For Idx = 1 To .Cells.Count - 1
                Dim oggettoIntervento As Boolean = False
                If .Cells(Idx).Tag IsNot Nothing Then oggettoIntervento = .Cells(Idx).Tag
                If .Cells(Idx).HostedControl IsNot Nothing Then .Cells(Idx).HostedControl.Enabled = abilitato AndAlso Not oggettoIntervento
                If .Cells(Idx).HostedItem IsNot Nothing Then .Cells(Idx).HostedItem.Enabled = abilitato AndAlso Not oggettoIntervento
            Next
        End With
    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' Public entry that builds the plant list; it must run before New_Load.
    ''' </summary>
    Public Sub CaricaElementi()
        On Error Resume Next
        CaricaGeneratori()
    End Sub

    ''' <summary>
    ''' The listener is suspended around the filling so that values written into the cells do not
    ''' mark the control as modified.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        datalistener.SospendiListener()
        MostraGeneratori()
        datalistener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Re-applies labels and columns after the intervention type changes; before the first load
    ''' there is nothing to update.
    ''' </summary>
    Public Sub Aggiorna_RispettoIntervento()
        On Error Resume Next
        If Not CaricatoGeneratori Then Exit Sub
        SettaGeneratori_RispettoIntervento()
    End Sub

    ''' <summary>
    ''' Returns True when the user may proceed. Certification mode always passes, and so does any
    ''' checked generator. Otherwise Nessuno or second-level renovation with a replacement fails, as
    ''' does a change of plant function. SuperBonus designer mode also fails first-level and
    ''' nearly-zero-energy cases, new construction, total and plant renovation, and Nessuno or
    ''' second-level renovation involving the plant. For example, Nuova_Costruzione outside
    ''' SuperBonus passes with no box checked. Any failure shows the warning.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next
        If ClGlobal.prog.SoloCERTIFICAZIONE Then Return True

        'se nessun CT selezionato -> segnala e invalida
        If ControllaGeneratori() Then Return True

        Dim TipoInterventoClone = ClGlobal.prog.TipoIntervento_Legge90
        ' The substitution is made on a local copy, so, unlike SettaGeneratori_RispettoIntervento,
        ' the project's type is never changed.
        If ClGlobal.prog.EdificioEnergiaQuasiZero Then TipoInterventoClone = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello

        Dim risultato As Boolean = True
        Select Case TipoInterventoClone
            Case clProgetto.E_INTERVENTI_LEGGE90.Nessuno, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                If ClGlobal.prog.boolSostituzione_Generatore Then risultato = False
            Case clProgetto.E_INTERVENTI_LEGGE90.VariazFunzImpianto
                risultato = False
        End Select


        If ClGlobal.prog.SuperBonusProgettista Then
            Select Case TipoInterventoClone
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione, clProgetto.E_INTERVENTI_LEGGE90.ProgettoEnergiaQuasiZero,
                 clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale
                    risultato = False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto, clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                    risultato = False
                Case clProgetto.E_INTERVENTI_LEGGE90.Nessuno, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                    If ClGlobal.prog.boolIntervento_Coinvolge_Impianto Then risultato = False
            End Select

        End If

        If Not risultato Then
            MsgBox("Devi indicare almeno un generatore come oggetto di intervento, altrimenti non posso procedere con le verifiche.", MsgBoxStyle.Exclamation, "Attenzione")
        End If

        Return risultato
    End Function

    Public Sub Registra()
        On Error Resume Next
        RegistraGeneratori()
        ' Reset after writing, so Modificato reports False until the next edit.
        datalistener.ResetListener()
    End Sub

#End Region

#Region " Events "

    Private Sub AdvTreeGeneratori_AfterCheck(sender As Object, e As AdvTreeCellEventArgs) Handles AdvTreeGeneratori.AfterCheck
        On Error Resume Next
        ' Checking or unchecking the Ver cell turns the editors of that generator row on or off.
        If e.Cell.ColumnHeader Is ColumnHeaderGenVer Then
            AbilitaNodo(e.Cell.Parent, e.Cell.Checked)
        End If
    End Sub

#End Region

#Region "VaiA"
    ''' <summary>
    ''' Raised with the button's Tag, guidCT|ID|GUID_XML, and the generators tab.
    ''' </summary>
    Public Event VaiA(ByVal tag As String, ByVal tab As frmErrori.E_ERRORE)
    Private Sub GoToGeneratori_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        RaiseEvent VaiA(sender.tag, frmErrori.E_ERRORE.GENERATORI)
    End Sub
#End Region

End Class
End Namespace
