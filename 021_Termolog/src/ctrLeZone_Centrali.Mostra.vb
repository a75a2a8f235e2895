' Rebuilds the AdvTree that lists the building's existing-state ("STATODIFATTO") plant components:
' storage tanks, air handling units, thermal plants grouped by service, their generators, solar
' thermal and photovoltaic panels and mini wind generators. Mostra reads the building held in
' pEdificio and loads each plant's generators from the SQL CE relation database through one shared
' connection. It nests storage tanks and solar collectors under the plant or generator they belong
' to and places the rest under group nodes. Node names encode a kind prefix plus identifiers
' ("C|", "U|", "T|", "_FISC_PRIM_GEN|"), and lookups later in the method and the selection restore
' rely on them. pEsci stays True for the whole rebuild, and dizionarioNodi is refilled with one
' entry per generator.
Imports System.Drawing
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl


#Region "METODI PUBBLICI"

    ''' <summary>
    ''' Rebuilds the whole tree from scratch on each call. With MantieniSelezione True, the selected
    ''' node's name is remembered and reselected afterwards; otherwise the name in
    ''' ultimoNodoSelezionato is tried. Group headers get Tag -1, and item nodes get their index in
    ''' the collection they were read from.
    ''' </summary>
    Public Sub Mostra(Optional ByVal MantieniSelezione As Boolean = False)
        ' Any statement that raises an error is skipped and execution continues with the next
        ' line, so a failing lookup leaves an incomplete node instead of aborting the rebuild.
        On Error Resume Next
        If pEdificio Is Nothing Then Exit Sub
        pEsci = True 'serve per non avviare gestione eventi mentre ricostruisco
        ' dizionarioNodi maps each generator's GUID_XML to the name of its tree node. It is
        ' emptied together with the tree, so its entries match only the nodes created in this
        ' call.
        If dizionarioNodi Is Nothing Then dizionarioNodi = New Dictionary(Of String, String) Else dizionarioNodi.Clear()
        'ricordo quali erano le centrali che ho espanso nell'allegato II
        Dim listaGuidCentraliEspanse As New List(Of String)
        ' The selection is captured by name before the nodes are disposed, because the Node
        ' objects themselves do not survive the rebuild.
        Dim nodoSelezionato As String = ""
        If MantieniSelezione Then
            If Not AdvTree1.SelectedNode Is Nothing Then nodoSelezionato = AdvTree1.SelectedNode.Name
        End If

        'inizializza albero
        Dim nodoNonAperto As New List(Of String)
        ' Keys are plant node names ("C|" + GUID) that received a solar collector's storage tank.
        ' In the final storage pass, a central-type tank belonging to one of these plants is sent
        ' to the storage group instead of under the plant.
        Dim CentraleTermica_AccumuloBivalente As New Dictionary(Of String, String)

        Dim nodoAccumuli As Node
        Dim nodoUTA As Node
        Dim nodo As Node
        Dim scat As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Dim servizioCentrale As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Dim psi As cl_SistemaImpiantistico
        ' Repainting is suspended until the EndUpdate near the end, so the many inserts and
        ' removals below are drawn only once.
        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()

        'ACCUMULI
        nodoAccumuli = New Node
        nodoAccumuli.Style = pStileBoldConBordo
        nodoAccumuli.Text = My.Resources.ACCUMULI_DI_SISTEMA
        nodoAccumuli.Tooltip = My.Resources.Elenco_degli_accumuli_di_siste
        nodoAccumuli.Tag = -1
        ' Group headers use short fixed names (A, U, P, T, F, E, and X plus a service), while item
        ' nodes use a prefix, "|" and an identifier. This keeps Find and FindNodeByName lookups by
        ' prefix unambiguous.
        nodoAccumuli.Name = "A"
        nodoAccumuli.Image = Archivi.My.Resources.Resources.accumulo_16
        nodoAccumuli.Selectable = False
        nodoAccumuli.Expanded = True
        nodoAccumuli.Tooltip = My.Resources.Elenco_delle_unità_di_accumulo
        nodoAccumuli.DragDropEnabled = False
        nodoAccumuli.Style.BorderTop = eStyleBorderType.Solid
        nodoAccumuli.Style.BorderTopColor = Color.FromArgb(240, 240, 240)
        nodoAccumuli.Style.BorderTopWidth = 1
        nodoAccumuli.FullRowBackground = True
        ' The storage group is attached only if the building has any storage at all. It is still
        ' filled later and removed at the end if it stays empty.
        If pEdificio.Accumuli.Count > 0 Then AdvTree1.Nodes.Add(nodoAccumuli)

        'UTA
        nodoUTA = New Node
        nodoUTA.Style = pStileBoldConBordo
        nodoUTA.Text = "UTA"
        nodoUTA.Tooltip = My.Resources.Elenco_delle_unità_di_trattame
        nodoUTA.Tag = -1
        nodoUTA.Name = "U"
        nodoUTA.Image = Archivi.My.Resources.Resources.uta_16
        nodoUTA.Selectable = False
        nodoUTA.Expanded = True
        nodoUTA.Tooltip = My.Resources.Elenco_delle_UTA_unità_di_trat
        nodoUTA.DragDropEnabled = False
        nodoUTA.Style.BorderTop = eStyleBorderType.Solid
        nodoUTA.Style.BorderTopColor = Color.FromArgb(240, 240, 240)
        nodoUTA.Style.BorderTopWidth = 1
        nodoUTA.FullRowBackground = True
        ' The UTA header appears only when at least one existing-state unit is present.
        If pEdificio.Get_UTA_Attive("STATODIFATTO").Count > 0 Then AdvTree1.Nodes.Add(nodoUTA)

        'centrali termiche
        For s = 0 To 5
            Select Case s
                Case 0 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Case 1 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Case 2 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Case 3 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Case 4 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                Case 5 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
            End Select
            Dim nodoCatCT = New Node
            nodoCatCT.Style = pStileBoldConBordo
            nodoCatCT.Text = cl_CentraleTermica.Servizio_DaEnum_aString(scat).ToUpper
            nodoCatCT.Tag = -1
            nodoCatCT.Name = "X" & scat.ToString
            Select Case s
                Case 0
                    nodoCatCT.Image = Archivi.My.Resources.Resources.riscaldamento_16
                Case 1
                    nodoCatCT.Image = Archivi.My.Resources.Resources.acs_16
                Case 2
                    nodoCatCT.Image = Archivi.My.Resources.Resources.riscaldamento_16
                Case 3
                    nodoCatCT.Image = Archivi.My.Resources.Resources.raffrescamento16
                Case 4
                    nodoCatCT.Image = Archivi.My.Resources.Resources.riscaldamento_16
                Case 5
                    nodoCatCT.Image = Archivi.My.Resources.Resources.riscaldamento_16
            End Select
            nodoCatCT.Selectable = False
            nodoCatCT.Expanded = True
            nodoCatCT.Tooltip = My.Resources.Elenco_dei_gruppi_termici_per_ & nodoCatCT.Text
            nodoCatCT.Style.BorderTop = eStyleBorderType.Solid
            nodoCatCT.Style.BorderTopColor = Color.FromArgb(240, 240, 240)
            nodoCatCT.Style.BorderTopWidth = 1
            nodoCatCT.FullRowBackground = True
            Dim bb As Node() = AdvTree1.Nodes.Find(nodoCatCT.Name, True)
            AdvTree1.Nodes.Add(nodoCatCT)
        Next

        Dim curImage As Image = Nothing
        Dim servCorrente As String = ""
        Dim sistemaImp As String

        ' Plants and storages are limited to the existing state. The connection opened here is
        ' shared by every generator retrieval in the plant loop and is closed only after that loop
        ' ends.
        Dim listaCentrali As cl_CollezioneCentraleTermica = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO")
        Dim listaAccumuli As cl_CollezioneAccumulo = pEdificio.Get_Accumuli_Attivi("STATODIFATTO")
        Dim accumuliGenerazione As New Dictionary(Of String, String)
        Dim cn As SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(cn, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), False)

        For m = 0 To listaCentrali.Count - 1

            Dim lGen As Archivi.cl_CentraleTermica = listaCentrali(m)
            ' Skips plants outside the existing state, and plants serving cooling when the project
            ' marks the building as having no cooling system.
            If lGen.Stato <> "STATODIFATTO" Then Continue For
            If lGen.Serve_C And ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then Continue For

            Dim CentraleNode As Boolean = False

            'nodo centrale termica
            Dim nnx As Node
            nnx = Nothing
            ' The plant's generators are read from the database by plant GUID. Their count decides
            ' the parallel/priority suffix and drives the generator loop further down.
            Dim GenerazioneGruppoTermico As New clCollezioneGeneratore_DB(folderTemp, lGen.GUID)
            GenerazioneGruppoTermico.RetrieveFromDB_2013(ProgettoCorrente, cn)

            ' The default parent is the header for the plant's own service; hybrid plants override
            ' it below.
            Dim nx = AdvTree1.Nodes.Find("X" & lGen.Servizio.ToString, True)
            If nx.Length > 0 Then nnx = nx(0)


            nodo = New Node
            nodo.Style = pStileSenzabold
            nodo.Text = lGen.Nome
            nodo.Tag = m
            ' Solar collectors and central-type storages later find this plant node by the "C|" +
            ' GUID name.
            nodo.Name = "C|" & lGen.GUID
            sistemaImp = ""
            CentraleNode = True

            ' A hybrid plant shares one tree node with its partner. If a node named "C|" +
            ' GuidIbrida already exists, that node is reused and CentraleNode becomes False, so
            ' this plant's systems are appended to it instead of creating a second node.
            If lGen.Ibrida Then
                'cerco se è stato già aggiunto. Non lo faccio in automatico perchè potrebbe essere stato 
                'rinominato
                'Id è il nome del nodo
                nx = AdvTree1.Nodes.Find(String.Format("C|{0}", lGen.GuidIbrida), True)
                If nx.Length > 0 Then
                    nodo = CType(nx(0), DevComponents.AdvTree.Node)
                    CentraleNode = False
                End If
                If lGen.Serve_H Then

                    ' On the heating side, the text is the heating system code, plus "+" and the
                    ' hot water code when the plant also serves hot water, e.g. "H1+W1". The
                    ' partner hybrid plant then appends its own code, giving "H1+W1+C1".
                    sistemaImp = pEdificio.SistemiImpiantistici_H.Find(lGen.GUID_SI_H).Codice
                    If lGen.Serve_W Then sistemaImp &= "+" & pEdificio.SistemiImpiantistici_W.Find(lGen.GUID_SI_W).Codice
                    nodo.Image = Archivi.My.Resources.Resources.riscaldamento_generazione16
                    ' The cell icon is chosen from the typology of the linked system (hydronic,
                    ' aeraulic or direct).
                    Select Case pEdificio.SistemiImpiantistici_H.Find(lGen.GUID_SI_H).Tipologia
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : curImage = Archivi.My.Resources.Resources.idronico_caldo2_16
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : curImage = Archivi.My.Resources.Resources.aeraulico_caldo2_16
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : curImage = Archivi.My.Resources.Resources.diretto_caldo2_16

                    End Select

                Else
                    sistemaImp = pEdificio.SistemiImpiantistici_C.Find(lGen.GUID_SI_C).Codice
                    nodo.Image = Archivi.My.Resources.Resources.raffrescamento_generazione16
                    Select Case pEdificio.SistemiImpiantistici_C.Find(lGen.GUID_SI_C).Tipologia
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : curImage = Archivi.My.Resources.Resources.idronico_caldo2_16
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : curImage = Archivi.My.Resources.Resources.aeraulico_caldo2_16
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : curImage = Archivi.My.Resources.Resources.diretto_caldo2_16

                    End Select

                End If
                ' Hybrid plants go under the HC header when GetServiziCentraleIbrida reports HC,
                ' and under HCW otherwise.
                Dim servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = listaCentrali.GetServiziCentraleIbrida(lGen)
                If servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC Then
                    nx = AdvTree1.Nodes.Find("X" & cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC.ToString, True)
                Else
                    nx = AdvTree1.Nodes.Find("X" & cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW.ToString, True)
                End If
                If nx.Length > 0 Then nnx = nx(0)

            Else

                ' Non-hybrid text is the system code followed by its typology in parentheses, e.g.
                ' "H1 (Idronico)". Each case opens the parenthesis and the line after the Select
                ' closes it. W and HW use the hydro resource text in place of a typology.
                Select Case lGen.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        sistemaImp = pEdificio.SistemiImpiantistici_C.Find(lGen.GUID_SI_C).Codice & " (" & pEdificio.SistemiImpiantistici_C.Find(lGen.GUID_SI_C).Tipologia.ToString
                        nodo.Image = Archivi.My.Resources.Resources.raffrescamento_generazione16
                        Select Case pEdificio.SistemiImpiantistici_C.Find(lGen.GUID_SI_C).Tipologia
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : curImage = Archivi.My.Resources.Resources.idronico_freddo_16
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : curImage = Archivi.My.Resources.Resources.aeraulico_freddo_16
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : curImage = Archivi.My.Resources.Resources.diretto_freddo_16

                        End Select
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        sistemaImp = pEdificio.SistemiImpiantistici_H.Find(lGen.GUID_SI_H).Codice & " (" & pEdificio.SistemiImpiantistici_H.Find(lGen.GUID_SI_H).Tipologia.ToString
                        nodo.Image = Archivi.My.Resources.Resources.riscaldamento_generazione16

                        Select Case pEdificio.SistemiImpiantistici_H.Find(lGen.GUID_SI_H).Tipologia
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : curImage = Archivi.My.Resources.Resources.idronico_caldo_16
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : curImage = Archivi.My.Resources.Resources.aeraulico_caldo_16
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : curImage = Archivi.My.Resources.Resources.diretto_caldo_16

                        End Select
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        sistemaImp = pEdificio.SistemiImpiantistici_H.Find(lGen.GUID_SI_H).Codice
                        ' For HW the text joins both codes before the parenthesis, e.g. "H1+W1 ("
                        ' followed by the hydro text and ")".
                        sistemaImp &= "+" & pEdificio.SistemiImpiantistici_W.Find(lGen.GUID_SI_W).Codice & " (" & My.Resources.hydro
                        nodo.Image = Archivi.My.Resources.Resources.riscaldamento_generazione16
                        curImage = Archivi.My.Resources.Resources.idronico_caldo_16
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        sistemaImp = pEdificio.SistemiImpiantistici_W.Find(lGen.GUID_SI_W).Codice & " (" & My.Resources.hydro
                        nodo.Image = Archivi.My.Resources.Resources.acs_generazione16
                        curImage = Archivi.My.Resources.Resources.idronico_caldo_16
                End Select
                sistemaImp &= ")"

            End If
            ' With more than one generator, the text states whether they run in parallel
            ' (MultiGenerazione_SenzaPrioritaGeneratori True) or by priority, e.g. "H1 (Idronico)
            ' - (in priorità)".
            If GenerazioneGruppoTermico.Count > 1 Then
                If lGen.MultiGenerazione_SenzaPrioritaGeneratori Then
                    sistemaImp &= " - (in parallelo)"
                Else
                    sistemaImp &= " - (in priorità)"
                End If
            End If

            ' A new node gets its own text cell; a reused hybrid node has its last cell extended
            ' with "+" and this plant's text.
            If CentraleNode Then
                nodo.Cells.Add(New Cell(sistemaImp))
            Else
                With nodo.Cells(nodo.Cells.Count - 1)
                    .Text &= "+" & sistemaImp
                End With
            End If


            nodo.Selectable = True
            nodo.Expanded = True
            nodo.Style = pStileSenzabold
            nodo.ContextMenu = ContextMenuStrip1

            ' The typology icon goes on the last cell, which is the one just added or just
            ' extended.
            nodo.Cells(nodo.Cells.Count - 1).Images.Image = curImage
            nodo.Cells(nodo.Cells.Count - 1).ImageAlignment = eCellPartAlignment.NearCenter


            ' Only newly created nodes are attached here, because a reused hybrid node is already
            ' in the tree.
            If CentraleNode Then nnx.Nodes.Add(nodo)

            'VERIFICA SE 1 O PIU' SISTEMI IMPIANTISTICI 
            Dim CentraleNonCollegata As Boolean
            CentraleNonCollegata = False
            ' The flag becomes True as soon as the plant's heating, hot water or cooling system
            ' GUID is found among the building's systems of that kind. Each later list is searched
            ' only if the earlier ones found no match.
            For iGG = 0 To pEdificio.SistemiImpiantistici_H.Count - 1
                If lGen.GUID_SI_H = CType(pEdificio.SistemiImpiantistici_H(iGG), cl_SistemaImpiantistico).GUID Then
                    CentraleNonCollegata = True
                    Exit For
                End If
            Next

            If Not CentraleNonCollegata Then
                For iGG = 0 To pEdificio.SistemiImpiantistici_W.Count - 1
                    If lGen.GUID_SI_W = CType(pEdificio.SistemiImpiantistici_W(iGG), cl_SistemaImpiantistico).GUID Then
                        CentraleNonCollegata = True
                        Exit For
                    End If
                Next
            End If

            If Not CentraleNonCollegata Then
                For iGG = 0 To pEdificio.SistemiImpiantistici_C.Count - 1
                    If lGen.GUID_SI_C = CType(pEdificio.SistemiImpiantistici_C(iGG), cl_SistemaImpiantistico).GUID Then
                        CentraleNonCollegata = True
                        Exit For
                    End If
                Next
            End If


            If Not CentraleNonCollegata Then
                ' When none of the three GUIDs matched, the cell at index 1 (the one holding the
                ' system text on a new node) is replaced by the NON_COLLEGATA label on a yellow
                ' background.
                nodo.Cells(1).Text = My.Resources.NON_COLLEGATA
                nodo.Cells(1).StyleNormal = New ElementStyle
                nodo.Cells(1).StyleNormal.BackColor = Color.Yellow
                nodo.Cells(1).StyleNormal.BackColor2 = Color.Yellow

            End If
            Dim lGG As clGeneratore_DB = Nothing

            'aggiungo i generatori
            If GenerazioneGruppoTermico.Count > 0 Then
                For Each lGG In GenerazioneGruppoTermico
                    Dim nas As Boolean = False
                    ' nas is set only on a reused hybrid node, for compression or absorption heat
                    ' pumps that carry a reversible heat pump GUID and the reversible flag. Such a
                    ' generator's node is added but hidden, and its storage tank is hung on the
                    ' partner plant's matching generator instead.
                    If Not CentraleNode AndAlso (lGG.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or lGG.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) AndAlso lGG.GUIDPDCReversibile <> "" AndAlso lGG.boolReversibile Then nas = True


                    Dim nGen As New Node
                    nGen.Visible = Not nas 'visibile solo il primo che trovo
                    nGen.Text = lGG.NomeGeneratore
                    nGen.Tag = lGG.ID
                    ' The name packs, separated by "|": plant GUID, generator ID, XML GUID,
                    ' category as an integer, the constant 1, the reversible heat pump GUID and a
                    ' 1/0 reversible flag. For example, plant "g1", ID 7, XML "x9", category 3,
                    ' not reversible gives "_FISC_PRIM_GEN|g1|7|x9|3|1||0". Anything reading this
                    ' name back must keep the same field order.
                    nGen.Name = "_FISC_PRIM_GEN|" & lGen.GUID & "|" & lGG.ID & "|" & lGG.GUID_XML & "|" & CType(lGG.Categoria, Integer).ToString & "|1|" & lGG.GUIDPDCReversibile & "|" & IIf(lGG.boolReversibile, "1", "0")
                    nGen.Image = Archivi.My.Resources.Resources.generica_TV
                    Dim boolAccumulo As Boolean = False
                    Dim guidaAcc As String = ""

                    ' Add raises an error on a duplicate GUID_XML. Under On Error Resume Next that
                    ' statement is skipped, so the first generator's node name stays mapped.
                    dizionarioNodi.Add(lGG.GUID_XML, nGen.Name)

                    ' Every category except cogeneration loads the generator from its XML to get
                    ' its display name, whether it has a storage tank, and which tank.
                    ' Cogenerators get only a label and never a storage child here.
                    Select Case lGG.Categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                            nGen.Cells.Add(New Cell("Cogeneratore"))
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            nGen.Cells.Add(New Cell("Generatore a biomassa"))

                            Dim nCog As New clGeneratore_Biomassa(folderTemp, lGen.GUID, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                            nCog.CaricaDaXML(lGG.GUID_XML, lGen.GUID)
                            nGen.Text = CType(nCog, clGeneratoreBase_XML).NomeGeneratore
                            boolAccumulo = CType(nCog, clGeneratoreBase_XML).boolHoAccumulo_2013
                            guidaAcc = CType(nCog, clGeneratoreBase_XML).GUID_ACCUMULO_2013
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                            Dim nCog As New clGeneratore_EnergiaElettrica(folderTemp, lGen.GUID, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                            nCog.CaricaDaXML(lGG.GUID_XML, lGen.GUID)
                            nGen.Text = CType(nCog, clGeneratoreBase_XML).NomeGeneratore
                            ' A cmbTipoGeneratore value of 0 labels a Joule-effect generator; any
                            ' other value labels an electric storage boiler.
                            If nCog.cmbTipoGeneratore = 0 Then
                                nGen.Cells.Add(New Cell("Generatore a effetto Joule"))
                            Else
                                nGen.Cells.Add(New Cell("Boiler elettrico ad accumulo"))
                            End If
                            boolAccumulo = CType(nCog, clGeneratoreBase_XML).boolHoAccumulo_2013
                            guidaAcc = CType(nCog, clGeneratoreBase_XML).GUID_ACCUMULO_2013

                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            nGen.Cells.Add(New Cell("Generatore a gas o combustibile fossile"))
                            Dim nGas As New clGeneratore_Gas_CombustibileFossile(folderTemp, lGen.GUID, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, 2000)
                            nGas.CaricaDaXML(lGG.GUID_XML, lGen.GUID)
                            nGen.Text = CType(nGas, clGeneratoreBase_XML).NomeGeneratore
                            boolAccumulo = CType(nGas, clGeneratoreBase_XML).boolHoAccumulo_2013
                            guidaAcc = CType(nGas, clGeneratoreBase_XML).GUID_ACCUMULO_2013
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            ' A heat pump that has a reversible heat pump GUID is labelled as
                            ' reversible instead of by its category name.
                            If lGG.GUIDPDCReversibile <> "" Then
                                nGen.Cells.Add(New Cell("PDC reversibile"))
                            Else
                                nGen.Cells.Add(New Cell("Pompa di calore a compressione di vapore"))
                            End If
                            Dim nPDC As New clPompaDiCalore(folderTemp, lGen.GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                            nPDC.CaricaDaXML(lGG.GUID_XML, lGen.GUID)
                            nGen.Text = CType(nPDC, clGeneratoreBase_XML).NomeGeneratore
                            boolAccumulo = CType(nPDC, clGeneratoreBase_XML).boolHoAccumulo_2013
                            guidaAcc = CType(nPDC, clGeneratoreBase_XML).GUID_ACCUMULO_2013
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            If lGG.GUIDPDCReversibile <> "" Then
                                nGen.Cells.Add(New Cell("PDC reversibile"))
                            Else
                                nGen.Cells.Add(New Cell("Pompa di calore ad assorbimento"))
                            End If
                            Dim nPDC As New clPompaDiCalore(folderTemp, lGen.GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                            nPDC.CaricaDaXML(lGG.GUID_XML, lGen.GUID)
                            nGen.Text = CType(nPDC, clGeneratoreBase_XML).NomeGeneratore
                            boolAccumulo = CType(nPDC, clGeneratoreBase_XML).boolHoAccumulo_2013
                            guidaAcc = CType(nPDC, clGeneratoreBase_XML).GUID_ACCUMULO_2013
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                            nGen.Cells.Add(New Cell("Teleriscaldamento"))
                            Dim nTele As New clTeleriscaldamento(folderTemp, lGen.GUID, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                            nTele.CaricaDaXML(lGG.GUID_XML, lGen.GUID)
                            nGen.Text = CType(nTele, clGeneratoreBase_XML).NomeGeneratore
                            boolAccumulo = CType(nTele, clGeneratoreBase_XML).boolHoAccumulo_2013
                            guidaAcc = CType(nTele, clGeneratoreBase_XML).GUID_ACCUMULO_2013
                    End Select
                    nGen.ContextMenu = ContextMenuStrip1
                    nGen.Tooltip = My.Resources.Clic_sinistro_mostra_il_genera
                    ' A storage tank is shown only under the first generator that references it.
                    ' The first reference records its GUID in accumuliGenerazione, and later
                    ' generators pointing to the same tank skip it. Example: two boilers both with
                    ' GUID_ACCUMULO "a1" produce one tank node, under the first boiler.
                    If boolAccumulo Then
                        If accumuliGenerazione.ContainsKey(guidaAcc) Then
                            boolAccumulo = False
                        Else
                            accumuliGenerazione.Add(guidaAcc, guidaAcc)
                        End If
                    End If
                    If boolAccumulo Then
                        Dim nodoAcc As New Node
                        ' When the tank GUID is not among the active storages, the node shows
                        ' "?????" with Tag 0; otherwise Tag is the tank's index in listaAccumuli.
                        Dim nnAcc As Archivi.cl_Accumulo = listaAccumuli.Find(guidaAcc)
                        nodoAcc.Style = pStileSenzabold
                        If nnAcc Is Nothing Then
                            nodoAcc.Text = "?????"
                            nodoAcc.Tag = 0
                        Else
                            nodoAcc.Text = nnAcc.Nome
                            nodoAcc.Tag = listaAccumuli.IndexOf(nnAcc)
                        End If
                        nodoAcc.Name = "A"
                        nodoAcc.Image = Archivi.My.Resources.Resources.accumulo_16
                        nodoAcc.Selectable = True
                        sistemaImp = ""
                        If Not nnAcc Is Nothing Then
                            ' The cell reads "code - service", e.g. "W1 - ACS"; with an empty
                            ' code, only the service label remains.
                            Select Case nnAcc.Servizio
                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C : servCorrente = "Raff" : sistemaImp = pEdificio.SistemiImpiantistici_C.Find(nnAcc.GUID_SI_C).Codice
                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H : servCorrente = "Risc" : sistemaImp = pEdificio.SistemiImpiantistici_H.Find(nnAcc.GUID_SI_H).Codice
                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW : servCorrente = "Risc+ACS" : sistemaImp = pEdificio.SistemiImpiantistici_H.Find(nnAcc.GUID_SI_H).Codice
                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W : servCorrente = "ACS" : sistemaImp = pEdificio.SistemiImpiantistici_W.Find(nnAcc.GUID_SI_W).Codice
                            End Select
                            If sistemaImp <> "" Then servCorrente = sistemaImp & " - " & servCorrente
                        End If
                        nodoAcc.Cells.Add(New Cell(servCorrente))
                        nodoAcc.ContextMenu = ContextMenuStrip1

                        ' For a hidden reversible heat pump, the partner plant's generators are
                        ' loaded over the same open connection. The tank is attached to the node
                        ' found by trovaNodoGeneratore for a generator with the same reversible
                        ' heat pump GUID. If no node is found, the tank is not placed here.
                        If nas Then
                            Dim cnc As Object = New clCollezioneGeneratore_DB(folderTemp, lGen.GuidIbrida)
                            'CARICO I GENERATORI DEL PDC REVERSIBILE
                            cnc.RetrieveFromDB_2013(ProgettoCorrente, cn)

                            'RICERCO IL GENERATORE

                            For Each cg As clGeneratore_DB In cnc

                                If lGG.GUIDPDCReversibile = cg.GUIDPDCReversibile Then
                                    Dim nodoGenerazione As Node = trovaNodoGeneratore(cg.ID, cg.GUID_XML, lGen.GuidIbrida)
                                    'AGGIUNGO L'ACCUMULO AL NODO
                                    If Not IsNothing(nodoGenerazione) Then
                                        nodoGenerazione.Nodes.Add(nodoAcc)
                                        nodoGenerazione.Expand()
                                    End If

                                End If

                            Next

                        Else
                            nGen.Nodes.Add(nodoAcc)
                            nGen.Expand()
                        End If
                        ' Recording the tank GUID stops the final storage pass from listing the
                        ' tank a second time.
                        If Not nodoNonAperto.Contains(guidaAcc) Then nodoNonAperto.Add(guidaAcc)
                    End If


                    ' The generator is added under the plant node whether or not it is hidden.
                    nodo.Nodes.Add(nGen)
                Next
            End If
        Next

        ' The connection is closed after the plant loop; the sections below read only in-memory
        ' collections.
        clHelperDBSqlCE.ChiudiDB(cn)
        'rimuovo le eventuali centrali senza servizio
        For s = 0 To 5
            Select Case s
                Case 0 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Case 1 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Case 2 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Case 3 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Case 4 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                Case 5 : scat = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
            End Select
            Dim nx = AdvTree1.Nodes.Find("X" & scat.ToString, True)

            If nx.Length > 0 Then

                If nx(0).Nodes.Count = 0 Then AdvTree1.Nodes.Remove(nx(0))
            End If
        Next

        'PANNELLI
        Dim nodoFotovoltaici As DevComponents.AdvTree.Node
        Dim nodoApannelli As DevComponents.AdvTree.Node

        ' The panel group "P" appears if any solar thermal or photovoltaic panel exists. Its "T"
        ' and "F" subgroups are added only for the kinds present, and T and P are removed at the
        ' end if they stay empty.
        nodoApannelli = New Node
        nodoApannelli.Style = pStileBoldSenzaBordo
        nodoApannelli.Text = My.Resources.PANNELLI
        nodoApannelli.Tag = -1
        nodoApannelli.Name = "P"
        nodoApannelli.Image = Archivi.My.Resources.Resources.pannelli_16
        nodoApannelli.Selectable = True
        nodoApannelli.Expanded = True
        nodoApannelli.Tooltip = My.Resources.Elenco_dei_pannelli_solari_pre

        Dim nodoTermici As DevComponents.AdvTree.Node
        Dim nodoMinieol As DevComponents.AdvTree.Node

        If pEdificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Or pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then AdvTree1.Nodes.Add(nodoApannelli)

        nodoTermici = New Node
        nodoTermici.Style = pStileBoldSenzaBordo
        nodoTermici.Text = My.Resources.Solari_Termici
        nodoTermici.Tag = -1
        nodoTermici.Name = "T"
        nodoTermici.Image = Archivi.My.Resources.Resources.generica_TV
        nodoTermici.Selectable = True
        nodoTermici.Expanded = True
        nodoTermici.Tooltip = My.Resources.Elenco_dei_pannelli_solari_ter
        If pEdificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then nodoApannelli.Nodes.Add(nodoTermici)

        nodoFotovoltaici = New Node
        nodoFotovoltaici.Style = pStileBoldSenzaBordo
        nodoFotovoltaici.Text = My.Resources.Solari_Fotovoltaici
        nodoFotovoltaici.Tag = -1
        nodoFotovoltaici.Name = "F"
        nodoFotovoltaici.Image = Archivi.My.Resources.Resources.generica_TV
        nodoFotovoltaici.Selectable = True
        nodoFotovoltaici.Expanded = True
        nodoFotovoltaici.Tooltip = My.Resources.Elenco_dei_pannelli_solari_fot
        If pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then nodoApannelli.Nodes.Add(nodoFotovoltaici)

        'mini eolico

        nodoMinieol = New Node
        nodoMinieol.Style = pStileBoldSenzaBordo
        nodoMinieol.Text = My.Resources.MINI_EOLICO
        nodoMinieol.Tag = -1
        nodoMinieol.Name = "E"
        nodoMinieol.Image = Archivi.My.Resources.Resources.generica_TV
        nodoMinieol.Selectable = True
        nodoMinieol.Expanded = True
        nodoMinieol.Tooltip = My.Resources.Elenco_dei_generatori_mini_eol

        ' The mini wind header is a top-level node, shown only when active units exist.
        If pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO").Count > 0 Then AdvTree1.Nodes.Add(nodoMinieol)
        'inserisco le UTA nell'apposito nodo
        servCorrente = ""

        ' Iterates the full UTA list and filters by state here, so Tag is the index in
        ' pEdificio.UTA rather than in the active subset.
        For m = 0 To pEdificio.UTA.Count - 1
            If pEdificio.UTA(m).Stato <> "STATODIFATTO" Then Continue For 'se fasi temporali
            nodo = New Node
            nodo.Style = pStileSenzabold
            nodo.Text = pEdificio.UTA(m).Nome
            nodo.Tag = m
            nodo.Name = "U|" & pEdificio.UTA(m).GUID
            nodo.Image = Archivi.My.Resources.Resources.generica_TV
            nodo.Selectable = True
            nodo.Expanded = True

            servCorrente = ""
            sistemaImp = ""
            psi = Nothing
            ' Cooling-only and heating+cooling units look up the cooling system, and heating-only
            ' units look up the heating system. When no system is found, the cell gets a warning
            ' icon and tooltip instead of a code.
            Select Case pEdificio.UTA(m).Servizio
                Case Archivi.cl_UTA.E_SERVIZIO_UTA.C : servCorrente = "Raff" : psi = pEdificio.SistemiImpiantistici_C.Find(pEdificio.UTA(m).GUID_SI_C)
                Case Archivi.cl_UTA.E_SERVIZIO_UTA.H : servCorrente = "Risc" : psi = pEdificio.SistemiImpiantistici_H.Find(pEdificio.UTA(m).GUID_SI_H)
                Case Archivi.cl_UTA.E_SERVIZIO_UTA.HC : servCorrente = "Risc+Raff" : psi = pEdificio.SistemiImpiantistici_C.Find(pEdificio.UTA(m).GUID_SI_C)
            End Select
            If psi Is Nothing Then
                nodo.Cells.Add(New Cell(servCorrente))
                nodo.Cells(nodo.Cells.Count - 1).Images.Image = Archivi.My.Resources.Resources.warning_16
                nodo.Cells(nodo.Cells.Count - 1).Tooltip = "Nessun sistema impiantistico associato"
            Else
                sistemaImp = psi.Codice
                If sistemaImp <> "" Then servCorrente = sistemaImp & " - " & servCorrente

                nodo.Cells.Add(New Cell(servCorrente))
            End If


            nodo.ContextMenu = ContextMenuStrip1

            nodoUTA.Nodes.Add(nodo)
        Next

        'inserisco i solari termici
        Dim sterm As Archivi.cl_CollezioneSolareTermico = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")

        ' Tag is the index in the active solar thermal collection, not in the full list.
        For m = 0 To sterm.Count - 1
            nodo = New Node
            nodo.Style = pStileSenzabold
            nodo.Text = sterm(m).Nome
            nodo.Tag = m
            nodo.Name = "T|" & sterm(m).GUID
            nodo.Image = Archivi.My.Resources.Resources.pannello_solare_termico_16
            nodo.Selectable = True
            nodo.Expanded = True
            servCorrente = ""
            sistemaImp = ""
            psi = Nothing
            ' The two flags select the service and the system: both flags or heating only use the
            ' heating system, hot water only uses the hot water system. With neither flag, the
            ' label is empty and the warning is shown.
            If sterm(m).boolServoH And sterm(m).boolServoW Then servCorrente = "Risc+ACS" : psi = pEdificio.SistemiImpiantistici_H.Find(sterm(m).GUID_SI_H)
            If sterm(m).boolServoH And Not sterm(m).boolServoW Then servCorrente = "Risc" : psi = pEdificio.SistemiImpiantistici_H.Find(sterm(m).GUID_SI_H)
            If Not sterm(m).boolServoH And sterm(m).boolServoW Then servCorrente = "ACS" : psi = pEdificio.SistemiImpiantistici_W.Find(sterm(m).GUID_SI_W)

            If psi Is Nothing Then
                nodo.Cells.Add(New Cell(servCorrente))
                nodo.Cells(nodo.Cells.Count - 1).Images.Image = Archivi.My.Resources.Resources.warning_16
                nodo.Cells(nodo.Cells.Count - 1).Tooltip = "Nessun sistema impiantistico associato"
            Else
                sistemaImp = psi.Codice
                If sistemaImp <> "" Then servCorrente = sistemaImp & " - " & servCorrente

                nodo.Cells.Add(New Cell(servCorrente))
            End If


            nodo.ContextMenu = ContextMenuStrip1
            'devo identificare la centrale da attaccare 
            Dim cCentraleTermica As DevComponents.AdvTree.Node = Nothing
            Dim beneAttaccato As Boolean = False

            ' The collector is inserted at position 0 of the first plant whose served systems
            ' match. With both flags, the plant must serve heating and hot water with both GUIDs
            ' equal; with one flag, only that service and GUID are compared. servizioCentrale
            ' keeps the matched plant's service for the storage check below.
            For g = 0 To listaCentrali.Count - 1
                If sterm(m).boolServoW And sterm(m).boolServoH Then
                    If Not listaCentrali(g).Serve_H Then Continue For
                    If Not listaCentrali(g).Serve_W Then Continue For
                    If listaCentrali(g).GUID_SI_H <> sterm(m).GUID_SI_H Then Continue For
                    If listaCentrali(g).GUID_SI_W = sterm(m).GUID_SI_W Then
                        servizioCentrale = listaCentrali(g).Servizio
                        cCentraleTermica = AdvTree1.Nodes.Find("C|" & listaCentrali(g).GUID, True)(0)
                        cCentraleTermica.Nodes.Insert(0, nodo)
                        beneAttaccato = True
                        Exit For
                    End If
                End If


                If sterm(m).boolServoH And Not sterm(m).boolServoW Then
                    If Not listaCentrali(g).Serve_H Then Continue For
                    If listaCentrali(g).GUID_SI_H = sterm(m).GUID_SI_H Then
                        servizioCentrale = listaCentrali(g).Servizio
                        cCentraleTermica = AdvTree1.Nodes.Find("C|" & listaCentrali(g).GUID, True)(0)
                        cCentraleTermica.Nodes.Insert(0, nodo)
                        beneAttaccato = True
                        Exit For
                    End If
                End If
                If Not sterm(m).boolServoH And sterm(m).boolServoW Then
                    If Not listaCentrali(g).Serve_W Then Continue For
                    If listaCentrali(g).GUID_SI_W = sterm(m).GUID_SI_W Then
                        servizioCentrale = listaCentrali(g).Servizio
                        cCentraleTermica = AdvTree1.Nodes.Find("C|" & listaCentrali(g).GUID, True)(0)
                        cCentraleTermica.Nodes.Insert(0, nodo)
                        beneAttaccato = True
                        Exit For
                    End If
                End If
            Next

            ' Collectors that match no plant go under the solar thermal subgroup.
            If Not beneAttaccato Then nodoTermici.Nodes.Add(nodo)

            ' The collector's tank goes under the matched plant only when the plant's service
            ' equals the tank's service (e.g. both HW), and the plant name is then recorded in
            ' CentraleTermica_AccumuloBivalente. Otherwise the tank hangs under the collector
            ' itself.
            If sterm(m).boolHoAccumulo Then
                Dim nodoAcc As New Node
                nodoAcc.Style = pStileSenzabold
                nodoAcc.Text = listaAccumuli.Find(sterm(m).GUID_ACCUMULO).Nome
                nodoAcc.Tag = listaAccumuli.IndexOf(listaAccumuli.Find(sterm(m).GUID_ACCUMULO))
                nodoAcc.Image = Archivi.My.Resources.Resources.accumulo_16
                nodoAcc.Selectable = True
                nodoAcc.Expanded = True
                Dim ac As cl_Accumulo = listaAccumuli.Find(sterm(m).GUID_ACCUMULO)
                nodoAcc.Name = "A-" & ac.GUID
                servCorrente = ""
                sistemaImp = ""
                psi = Nothing
                Select Case ac.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C : servCorrente = "Raff" : psi = pEdificio.SistemiImpiantistici_C.Find(ac.GUID_SI_C)
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H : servCorrente = "Risc" : psi = pEdificio.SistemiImpiantistici_H.Find(ac.GUID_SI_H)
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW : servCorrente = "Risc+ACS" : psi = pEdificio.SistemiImpiantistici_H.Find(ac.GUID_SI_H)
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W : servCorrente = "ACS" : psi = pEdificio.SistemiImpiantistici_W.Find(ac.GUID_SI_W)
                End Select
                If psi Is Nothing Then
                    nodoAcc.Cells.Add(New Cell(servCorrente))
                    nodoAcc.Cells(nodoAcc.Cells.Count - 1).Images.Image = Archivi.My.Resources.Resources.warning_16
                    nodoAcc.Cells(nodoAcc.Cells.Count - 1).Tooltip = "Nessun sistema impiantistico associato"
                Else
                    sistemaImp = psi.Codice
                    If sistemaImp <> "" Then servCorrente = sistemaImp & " - " & servCorrente

                    nodoAcc.Cells.Add(New Cell(servCorrente))
                End If

                nodoAcc.ContextMenu = ContextMenuStrip1

                If Not cCentraleTermica Is Nothing And servizioCentrale = ac.Servizio Then
                    cCentraleTermica.Nodes.Add(nodoAcc)
                    ' Add raises an error on a plant name already recorded. Under On Error Resume
                    ' Next the statement is skipped, leaving one entry per plant.
                    CentraleTermica_AccumuloBivalente.Add(cCentraleTermica.Name, cCentraleTermica.Name)

                Else
                    nodo.Nodes.Add(nodoAcc)

                End If
                If Not nodoNonAperto.Contains(sterm(m).GUID_ACCUMULO) Then nodoNonAperto.Add(sterm(m).GUID_ACCUMULO)

            End If

        Next

        ' Removed only after all collectors are placed, because collectors attached to plants may
        ' leave the subgroup empty.
        If nodoTermici.Nodes.Count = 0 Then nodoTermici.Remove()
        If nodoApannelli.Nodes.Count = 0 Then nodoApannelli.Remove()

        sterm = Nothing
        listaCentrali = Nothing

        'inserisco i mini pannelli
        Dim mpanelFV As Archivi.cl_CollezioneSolareFotovoltaico = pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

        ' Photovoltaic nodes are named "F|" plus their index in the active collection, so a
        ' restored selection points to the panel at the same position.
        For m = 0 To mpanelFV.Count - 1
            nodo = New Node
            nodo.Style = pStileSenzabold
            nodo.Text = mpanelFV(m).Nome
            nodo.Tag = m
            nodo.Name = "F|" & m
            nodo.Image = Archivi.My.Resources.Resources.pannello_solare_fotovoltaico_16
            nodo.Selectable = True
            nodo.Expanded = True
            nodo.ContextMenu = ContextMenuStrip1
            nodoFotovoltaici.Nodes.Add(nodo)
        Next
        mpanelFV = Nothing
        'aggiungo i mini eolici
        Dim mpanel As Archivi.cl_CollezioneMiniEolico = pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO")

        ' Mini wind nodes follow the same naming scheme, "E|" plus their index in the active
        ' collection.
        For m = 0 To mpanel.Count - 1
            nodo = New Node
            nodo.Style = pStileSenzabold
            nodo.Text = mpanel(m).Nome
            nodo.Tag = m
            nodo.Name = "E|" & m
            nodo.Image = Archivi.My.Resources.Resources.eolico_16
            nodo.Selectable = True
            nodo.Expanded = True
            nodo.ContextMenu = ContextMenuStrip1
            nodoMinieol.Nodes.Add(nodo)
        Next
        mpanel = Nothing

        ' Lists every remaining storage tank. Tanks already shown under a generator or a collector
        ' are skipped through nodoNonAperto.
        For m = 0 To listaAccumuli.Count - 1
            If nodoNonAperto.Contains(listaAccumuli(m).GUID) Then Continue For 'li ho già presi
            'PerNonApertura voglio generare il Nonde con tutti gli accumuli, tranne quelli già aggiunti
            nodo = New Node
            nodo.Style = pStileSenzabold
            nodo.Text = listaAccumuli(m).Nome
            nodo.Tag = m
            nodo.Name = "A"
            nodo.Image = Archivi.My.Resources.Resources.generica_TV
            nodo.Selectable = True
            nodo.Expanded = True
            servCorrente = ""
            sistemaImp = ""
            psi = Nothing
            Select Case listaAccumuli(m).Servizio
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C : servCorrente = "Raff" : psi = pEdificio.SistemiImpiantistici_C.Find(listaAccumuli(m).GUID_SI_C)
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H : servCorrente = "Risc" : psi = pEdificio.SistemiImpiantistici_H.Find(listaAccumuli(m).GUID_SI_H)
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW : servCorrente = "Risc+ACS" : psi = pEdificio.SistemiImpiantistici_H.Find(listaAccumuli(m).GUID_SI_H)
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W : servCorrente = "ACS" : psi = pEdificio.SistemiImpiantistici_W.Find(listaAccumuli(m).GUID_SI_W)
            End Select

            If psi Is Nothing Then
                nodo.Cells.Add(New Cell(servCorrente))
                nodo.Cells(nodo.Cells.Count - 1).Images.Image = Archivi.My.Resources.Resources.warning_16
                nodo.Cells(nodo.Cells.Count - 1).Tooltip = "Nessun sistema impiantistico associato"
            Else
                sistemaImp = psi.Codice
                If sistemaImp <> "" Then servCorrente = sistemaImp & " - " & servCorrente

                nodo.Cells.Add(New Cell(servCorrente))
            End If

            nodo.ContextMenu = ContextMenuStrip1
            ' A central-type tank goes under its plant's "C|" node with the storage icon, unless
            ' that plant already received a tank from a collector or has no node. In those cases
            ' it goes to the storage group, and its Tipo is set to NonDefinito on the object in
            ' listaAccumuli.
            If listaAccumuli(m).Tipo = Archivi.cl_Accumulo.E_TIPO.Centrale Then
                If CentraleTermica_AccumuloBivalente.ContainsKey("C|" & listaAccumuli(m).GUIDCentrale) Then

                    nodoAccumuli.Nodes.Add(nodo)
                    listaAccumuli(m).Tipo = Archivi.cl_Accumulo.E_TIPO.NonDefinito
                Else
                    Dim cc As Node = Me.AdvTree1.FindNodeByName("C|" & listaAccumuli(m).GUIDCentrale)
                    If cc Is Nothing Then
                        nodoAccumuli.Nodes.Add(nodo)
                        listaAccumuli(m).Tipo = Archivi.cl_Accumulo.E_TIPO.NonDefinito
                    Else
                        'devo correggere l'immagine
                        nodo.Image = Archivi.My.Resources.Resources.accumulo_16
                        cc.Nodes.Add(nodo)
                    End If
                End If

            Else
                nodoAccumuli.Nodes.Add(nodo)
            End If
        Next
        ' Removed when every tank ended up under a plant, generator or collector.
        If nodoAccumuli.Nodes.Count = 0 Then nodoAccumuli.Remove()

        Dim nodiEspansi As New List(Of DevComponents.AdvTree.Node)
        For i As Integer = 0 To nodiEspansi.Count - 1
            nodiEspansi(i).Collapse()
        Next

        ' Cleared before the selection is restored, so the selection set below is no longer held
        ' back by the rebuild flag.
        pEsci = False

        ' Reselection is by node name. If no node with that name exists, the check below falls
        ' back to the first root node.
        If MantieniSelezione And nodoSelezionato <> "" Then
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(nodoSelezionato)
        Else
            If ultimoNodoSelezionato IsNot Nothing And ultimoNodoSelezionato <> "" Then AdvTree1.SelectedNode = AdvTree1.FindNodeByName(ultimoNodoSelezionato)
        End If

        If AdvTree1.SelectedNode Is Nothing Then AdvTree1.SelectedNode = AdvTree1.Nodes(0)

        If AdvTree1.SelectedNode IsNot Nothing Then AdvTree1.SelectedNode.EnsureVisible()
        AdvTree1.EndUpdate()
        Me.AdvTree1.Refresh()
        ' The control's resize handler is run once directly after the rebuild, with no sender.
        Call AdvTree1_Resize(Nothing, System.EventArgs.Empty)
        Dim seleziona As ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO
        ' GetSelezione is called with a fresh E_COSA_HO_SELEZIONATO variable once the tree is
        ' complete; the value it fills in is not used further here.
        GetSelezione(seleziona)
    End Sub


#End Region



End Class
