' A user control that shows a checkbox tree of buildings, their property units, each unit's heated
' zones and, optionally, the plant systems serving each zone for one service, and reports which
' zones and systems are checked. New_Load rebuilds the tree from the global building and project
' data, naming nodes with the prefixes E|, U|, Z| and C| followed by a GUID, then restores the
' last saved selection from a JSON file in the temp folder. Registra collects the checked nodes
' into listaZone and writes that file back. The tree's Tag is a shared guard: while it holds "A",
' AdvTree1_AfterCheck does not cascade a check to child nodes, and SelectZone, New_Load and the
' handler itself rely on that. The public filter fields must be set before New_Load, because they
' decide which nodes it builds.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Newtonsoft

Public Class ctrSI_ScegliUI

    ''' <summary>
    ''' Filled by Registra: each key is a zone id taken from a zone node's Tag, and each value holds
    ''' the GUIDs of the checked system nodes under that zone, or stays empty when only the zone is
    ''' checked.
    ''' </summary>
    Public listaZone As New Dictionary(Of Integer, List(Of String))
    Public tipoSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
    Public Servizio As clDati.E_SINGOLO_SERVIZIO
    Public Analitico As Boolean
    Public noSI As Boolean
    ''' <summary>
    ''' Copied into CheckBoxVisible of every node New_Load creates; when False,
    ''' ArchiviRelazione_CheckNodi leaves those nodes' Checked state alone.
    ''' </summary>
    Public [checked] As Boolean = True
    ''' <summary>
    ''' When not empty, New_Load builds only the unit with this GUID and only the zones whose
    ''' GUIDUI_ZR matches it.
    ''' </summary>
    Public GUIDUI As String = ""

    ''' <summary>
    ''' Raised with a string "name|tag" as sender, such as "Z|&lt;guid&gt;|12" for a zone with id
    ''' 12, and Nothing as the event arguments.
    ''' </summary>
    Public Event SelezionatoElemento(ByVal sender As Object, ByVal e As EventArgs)
    Public Event PrimaSelezioneElemento(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' First zone node created by the last New_Load; it is reset at the start of every reload and
    ''' read by selezionaPrimaZona.
    ''' </summary>
    Dim pPrimoNodo As DevComponents.AdvTree.Node

    Private Sub initForm()
        On Error Resume Next
        helper.advTree_SistemaColori(AdvTree1, True, False, 3)

    End Sub

    ''' <summary>
    ''' Keeps only checked nodes whose name starts with "Z|" and converts their Tag, which New_Load
    ''' sets to the zone id, so buildings, units and systems are ignored.
    ''' </summary>
    Public Function Attive() As List(Of Integer)
        Attive = New List(Of Integer)
        On Error Resume Next
        Dim id As Integer
        For i = 0 To AdvTree1.CheckedNodes.Count - 1
            If AdvTree1.CheckedNodes(i).Name.StartsWith("Z|") Then
                id = CInt(AdvTree1.CheckedNodes(i).Tag)
                Attive.Add(id)
            End If
        Next

    End Function

    ''' <summary>
    ''' Same filter as Attive, but returns the text after the first "|" of the name; for "Z|abc" it
    ''' adds "abc", the zone GUID.
    ''' </summary>
    Public Function AttivePerGUID() As List(Of String)
        Dim GUIDZona As String
        AttivePerGUID = New List(Of String)
        On Error Resume Next

        For i = 0 To AdvTree1.CheckedNodes.Count - 1
            If AdvTree1.CheckedNodes(i).Name.StartsWith("Z|") Then
                GUIDZona = AdvTree1.CheckedNodes(i).Name.Split("|")(1)
                AttivePerGUID.Add(GUIDZona)
            End If
        Next

    End Function

    ''' <summary>
    ''' Tag is not set to "A" here, so each unit checked goes through AfterCheck and cascades to all
    ''' its zones and systems. GUIDs with no matching node are skipped, and a Nothing or empty list
    ''' returns before touching the tree.
    ''' </summary>
    Public Sub SelectUI(ByVal listaUI As List(Of String))
        On Error Resume Next
        If listaUI Is Nothing OrElse listaUI.Count = 0 Then Exit Sub
        AdvTree1.CheckedNodes.Clear()
        For Each GUID As String In listaUI
            Dim nodo As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName("U|" & GUID)
            If (nodo Is Nothing) Then Continue For
            nodo.Checked = True
        Next
    End Sub
    ''' <summary>
    ''' The "A" guard stops each check from cascading, so only the listed zones and their parent
    ''' units are checked, and the units' other zones and every system stay as they are.
    ''' </summary>
    Public Sub SelectZone(ByVal listaZone As List(Of String))
        On Error Resume Next
        If listaZone Is Nothing OrElse listaZone.Count = 0 Then Exit Sub
        AdvTree1.Tag = "A"
        AdvTree1.CheckedNodes.Clear()
        For Each GUID As String In listaZone
            Dim nodo As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName("Z|" & GUID)
            If (nodo Is Nothing) Then Continue For
            nodo.Checked = True
            nodo.Parent.Checked = True
        Next
        AdvTree1.Tag = ""
    End Sub

    ''' <summary>
    ''' Setting SelectedNode raises the tree's select events, so the host receives
    ''' PrimaSelezioneElemento and SelezionatoElemento for the first zone; nothing happens before
    ''' New_Load has built a zone.
    ''' </summary>
    Public Sub selezionaPrimaZona()
        On Error Resume Next
        If pPrimoNodo IsNot Nothing Then
            AdvTree1.SelectedNode = pPrimoNodo
            AdvTree1.SelectedNode.EnsureVisible()
        End If

    End Sub

    Public Sub New_Load()

        ' Both global objects are read below; when either is missing the tree is left exactly as
        ' it was.
        If ClGlobal.edificio Is Nothing Then Exit Sub
        If ClGlobal.prog Is Nothing Then Exit Sub

        Try

            ' Paired with EndUpdate in the Finally block, so drawing resumes even if the load
            ' fails part way.
            AdvTree1.BeginUpdate()
            AdvTree1.ClearAndDisposeAllNodes()
            pPrimoNodo = Nothing

            Dim Edificio As Integer
            Dim UI As Integer
            Dim nodo, nodoZone, nodoRami As DevComponents.AdvTree.Node
            Dim zona As clZonaRiscaldata_11300
            Dim ArchivioZone As Dictionary(Of Integer, clZonaRiscaldata_11300)
            Dim progz As clProprietaProgetto.TIPO_ZONE
            '-------------------------------------------------------------------
            ' Edificio
            '-------------------------------------------------------------------
            For Edificio = 0 To ClGlobal.edificio.Edifici.Count - 1

                nodo = New DevComponents.AdvTree.Node
                nodo.CheckBoxVisible = [checked]
                nodo.Text = ClGlobal.edificio.Edifici(Edificio).Nome
                nodo.Name = "E|" & ClGlobal.edificio.Edifici(Edificio).GUID
                nodo.Expanded = True
                ' Non-zone nodes get Tag 0 because the select handlers call Tag.ToString on any
                ' selected node.
                nodo.Tag = 0
                AdvTree1.Nodes.Add(nodo)
            Next
            '-------------------------------------------------------------------
            ' Unita Immobiliari
            '-------------------------------------------------------------------
            For UI = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ' Applies the GUIDUI filter to units; with an empty GUIDUI every unit is built.
                If GUIDUI <> "" AndAlso ClGlobal.edificio.UnitàImmobiliari(UI).GUID <> GUIDUI Then Continue For

                nodoZone = New DevComponents.AdvTree.Node
                nodoZone.Text = ClGlobal.edificio.UnitàImmobiliari(UI).Nome
                nodoZone.Name = "U|" & ClGlobal.edificio.UnitàImmobiliari(UI).GUID
                nodoZone.CheckBoxVisible = [checked]
                nodoZone.Expanded = True
                nodoZone.Tag = 0
                ' The unit goes under the building whose GUID it stores; if no building node has
                ' that name the call throws and the Catch ends the load with the tree partly
                ' built.
                AdvTree1.FindNodeByName("E|" & ClGlobal.edificio.UnitàImmobiliari(UI).Edificio).Nodes.Add(nodoZone)
            Next

            '-------------------------------------------------------------------
            ' Zone UI
            '-------------------------------------------------------------------
            ArchivioZone = New Dictionary(Of Integer, clZonaRiscaldata_11300)
            ' Project zones are read from index 1 up to gb_numZone inclusive.
            For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                progz = ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                '-----------------------------------------------------------------------------
                ' condizione
                '-----------------------------------------------------------------------------
                If GUIDUI <> "" AndAlso progz.GUIDUI_ZR <> GUIDUI Then Continue For
                '-----------------------------------------------------------------------------
                nodoZone = New DevComponents.AdvTree.Node
                nodoZone.Text = progz.Nome
                nodoZone.Name = "Z|" & progz.GUIDZona
                ' The zone id kept in Tag is what Attive, Registra (through a system node's
                ' Parent.Tag) and the select events report.
                nodoZone.Tag = progz.id
                nodoZone.CheckBoxVisible = [checked]
                ' The same GUIDUI filter applied to units guarantees that the parent unit node
                ' exists whenever a filter is set.
                AdvTree1.FindNodeByName("U|" & progz.GUIDUI_ZR).Nodes.Add(nodoZone)
                '-----------------------------------------------------
                ' gestisco i sistemi
                '-----------------------------------------------------
                zona = New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)

                zona.Id = progz.id
                zona.GUID = progz.GUIDZona
                zona.Recupera_Ramificazioni_2013()
                ArchivioZone.Add(progz.id, zona)

                ' The first zone added in index order becomes the node selezionaPrimaZona selects.
                If pPrimoNodo Is Nothing Then
                    pPrimoNodo = nodoZone
                End If
                progz = Nothing
            Next

            '-------------------------------------------------------------------
            ' Sistemi Impiantistici
            '-------------------------------------------------------------------
            If Not noSI Then
                ' Only the branch list of the chosen service is scanned; noSI skips systems
                ' entirely, leaving zones as leaves.
                Select Case Servizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        ' Heating systems are kept only when their type equals tipoSI and their
                        ' analytic-distribution flag equals Analitico.
                        Dim SIList = (From p As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H Where (p.Tipologia = tipoSI _
                                                                                                                            And p.Distribuzione_E_Analitica = Analitico)).ToList
                        For Each kvp As KeyValuePair(Of Integer, clZonaRiscaldata_11300) In ArchivioZone
                            '-- valuto se un SI servira l'attiva zona e lo aggiungo...
                            Dim codeAttiva As String
                            zona = kvp.Value
                            Dim nodoZona = AdvTree1.FindNodeByName("Z|" & kvp.Value.GUID)
                            '--controllo per ogni SI se servira...
                            For j As Integer = 0 To SIList.Count - 1
                                codeAttiva = SIList(j).GUID
                                '--si verifica che il SI al j-esimo caso serva la i-esima zona
                                For r As Integer = 0 To zona.Ramificazioni_H.Count - 1
                                    If zona.Ramificazioni_H(r).boolAttiva_2013 AndAlso zona.Ramificazioni_H(r).GUID_SI = codeAttiva Then
                                        nodoRami = New DevComponents.AdvTree.Node
                                        nodoRami.Text = String.Concat(SIList(j).ToString(), String.Format(" [{0}]", zona.Ramificazioni_H(r).Stampa_Emissione_TerminaleErogazione))
                                        ' The same "C|" name can occur under several zones, which
                                        ' is why Registra and the restore step always go through
                                        ' the parent zone node.
                                        nodoRami.Name = "C|" & SIList(j).GUID
                                        nodoRami.CheckBoxVisible = [checked]
                                        nodoZona.Nodes.Add(nodoRami)
                                        nodoRami.Tag = 0
                                        Exit For
                                    End If
                                Next
                            Next
                        Next
                        '----------------------------------------------------------
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        ' Unlike H and C, water systems are not filtered by tipoSI; only the
                        ' analytic-distribution check below limits them, and their label has no
                        ' bracketed suffix.
                        Dim si

                        si = ClGlobal.edificio.SistemiImpiantistici_W
                        For Each kvp As KeyValuePair(Of Integer, clZonaRiscaldata_11300) In ArchivioZone
                            '-- valuto se un SI servira l'attiva zona e lo aggiungo...
                            Dim codeAttiva As String
                            zona = kvp.Value
                            Dim nodoZona = AdvTree1.FindNodeByName("Z|" & kvp.Value.GUID)
                            '--controllo per ogni SI se servira...
                            For j As Integer = 0 To si.Count - 1

                                ' controllo qui Analitico e Distribuzione...

                                If (si(j).Distribuzione_E_Analitica = False And Analitico) Then Continue For
                                ' Together with the line above, keeps only systems whose flag
                                ' equals Analitico: with Analitico True a False flag is skipped
                                ' above, with Analitico False a True flag is skipped here.
                                If (si(j).Distribuzione_E_Analitica And (Not Analitico)) Then Continue For

                                codeAttiva = si(j).GUID
                                '--si verifica che il SI al j-esimo caso serva la i-esima zona
                                For r As Integer = 0 To zona.Ramificazioni_W.Count - 1
                                    If zona.Ramificazioni_W(r).boolAttiva_2013 AndAlso zona.Ramificazioni_W(r).GUID_SI = codeAttiva Then
                                        nodoRami = New DevComponents.AdvTree.Node
                                        nodoRami.Text = si(j).ToString()
                                        nodoRami.Name = "C|" & si(j).GUID
                                        nodoRami.CheckBoxVisible = [checked]
                                        nodoZona.Nodes.Add(nodoRami)
                                        nodoRami.Tag = 0
                                        Exit For
                                    End If
                                Next
                            Next
                        Next
                        '----------------------------------------------------------
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        ' Same matching as the heating case, but the label shows the branch's
                        ' terminal categories.
                        Dim SIList = (From p As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C Where (p.Tipologia = tipoSI _
                                                                                                                            And p.Distribuzione_E_Analitica = Analitico)).ToList
                        For Each kvp As KeyValuePair(Of Integer, clZonaRiscaldata_11300) In ArchivioZone
                            '-- valuto se un SI servira l'attiva zona e lo aggiungo...
                            Dim codeAttiva As String
                            zona = kvp.Value
                            Dim nodoZona = AdvTree1.FindNodeByName("Z|" & kvp.Value.GUID)
                            '--controllo per ogni SI se servira...
                            For j As Integer = 0 To SIList.Count - 1
                                codeAttiva = SIList(j).GUID
                                '--si verifica che il SI al j-esimo caso serva la i-esima zona
                                For r As Integer = 0 To zona.Ramificazioni_C.Count - 1
                                    If zona.Ramificazioni_C(r).boolAttiva_2013 AndAlso zona.Ramificazioni_C(r).GUID_SI = codeAttiva Then
                                        nodoRami = New DevComponents.AdvTree.Node
                                        nodoRami.Text = String.Concat(SIList(j).ToString(), String.Format(" [{0}]", zona.Ramificazioni_C(r).Stampa_Emissione_CategorieTerminali))
                                        nodoRami.Name = "C|" & SIList(j).GUID
                                        nodoRami.CheckBoxVisible = [checked]
                                        nodoZona.Nodes.Add(nodoRami)
                                        nodoRami.Tag = 0
                                        Exit For
                                    End If
                                Next
                            Next
                        Next
                        '----------------------------------------------------------
                End Select

            End If
            '-------------------------------------------------------------------
            ' master-detail
            '-------------------------------------------------------------------
            Dim percorso = IO.Path.Combine(ClGlobal.folderTemp, "zoneselezionate_" & Me.Name & ".txt")
            Dim su As String
            ' The file name includes the control's Name, so each instance on a form keeps its own
            ' saved selection.
            If IO.File.Exists(percorso) Then
                su = IO.File.ReadAllText(percorso)
                If su <> "" Then
                    Dim zone = New Dictionary(Of Integer, List(Of String))
                    ' Reads back the dictionary shape Registra writes, with zone ids as keys and
                    ' system GUIDs as values; the ids are turned into zone GUIDs to find the
                    ' nodes.
                    zone = Newtonsoft.Json.JsonConvert.DeserializeObject(su, zone.GetType)
                    If zone IsNot Nothing Then
                        ' The guard stops each zone check from cascading to all its systems.
                        AdvTree1.Tag = "A"
                        For Each kvp_il As KeyValuePair(Of Integer, List(Of String)) In zone
                            Dim nodo_il As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName("Z|" & ClGlobal.prog.IstanzaProprieta.GetGUIDZona(kvp_il.Key))
                            ' Saved zones with no node in this tree, for example those dropped by
                            ' the GUIDUI filter, are skipped.
                            If nodo_il Is Nothing Then Continue For
                            nodo_il.Checked = True
                            For Each s As String In kvp_il.Value
                                ' The same system GUID appears under every zone it serves, so
                                ' only the children of this zone are searched.
                                For Each nodo_si As DevComponents.AdvTree.Node In nodo_il.Nodes
                                    If nodo_si.Name = "C|" & s Then nodo_si.Checked = True
                                Next
                            Next
                        Next
                    End If
                End If
            End If

        Catch ex As Exception

        Finally
            ' Runs after both success and failure, clearing the guard and ending the update;
            ' exceptions caught above are discarded.
            AdvTree1.Tag = ""
            AdvTree1.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds listaZone from scratch on each call. Example: zone 5 checked with systems A and B
    ''' checked below it gives {5: ["A","B"]}; a checked system whose zone is unchecked still
    ''' creates its zone key through the parent's Tag.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        listaZone = New Dictionary(Of Integer, List(Of String))
        Dim idzona As Integer
        For i = 0 To AdvTree1.CheckedNodes.Count - 1
            If AdvTree1.CheckedNodes(i).Name.StartsWith("Z|") Then
                idzona = CInt(AdvTree1.CheckedNodes(i).Tag)
                listaZone.Add(idzona, New List(Of String))
            ElseIf AdvTree1.CheckedNodes(i).Name.StartsWith("C|") Then
                idzona = CInt(AdvTree1.CheckedNodes(i).Parent.Tag)
                If Not listaZone.ContainsKey(idzona) Then
                    listaZone.Add(idzona, New List(Of String))
                End If
                If listaZone.Item(idzona) Is Nothing Then
                    listaZone.Add(idzona, New List(Of String))
                End If
                ' Substring(2) drops the "C|" prefix, keeping only the system GUID.
                listaZone.Item(idzona).Add(AdvTree1.CheckedNodes(i).Name.Substring(2))
            End If
        Next
        '-----------------------------------------------
        ' master-detail
        '-----------------------------------------------
        Dim stringa = Newtonsoft.Json.JsonConvert.SerializeObject(listaZone)
        Dim percorso = IO.Path.Combine(ClGlobal.folderTemp, "zoneselezionate_" & Me.Name & ".txt")
        ' JSON for an empty dictionary is "{}", so an empty selection is also saved and later
        ' restores nothing.
        If stringa <> "" Then
            IO.File.WriteAllText(percorso, stringa)
        End If
    End Sub

    ''' <summary>
    ''' Depth-first walk that sets the node and all its descendants to valore, skipping the Checked
    ''' change on nodes whose checkbox is hidden while still visiting their children.
    ''' </summary>
    Private Sub ArchiviRelazione_CheckNodi(ByVal nodo As DevComponents.AdvTree.Node, ByVal valore As Boolean)
        On Error Resume Next

        If nodo.CheckBoxVisible = True Then nodo.Checked = valore

        If nodo.Nodes.Count > 0 Then  'si verifica che non sia una foglia quindi che abbia un sotto nodo
            For i As Integer = 0 To nodo.Nodes.Count - 1
                Call ArchiviRelazione_CheckNodi(nodo.Nodes(i), valore)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Setting Tag to "A" before the recursive walk keeps the Checked changes it makes from
    ''' re-entering this handler, and callers that set "A" themselves turn the cascade off.
    ''' </summary>
    Private Sub AdvTree1_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTree1.AfterCheck
        Dim valore As Boolean
        On Error Resume Next
        'si legge il valore dell'oggetto check box e si setta il valore a tutti gli oggetti figli
        If AdvTree1.Tag = "A" Then Exit Sub
        AdvTree1.Tag = "A"
        AdvTree1.BeginUpdate()
        If e.Cell.Checked Then

            valore = True
            ' e.Cell.Parent is the node whose box changed; checking a unit checks its zones and
            ' their systems, and unchecking a zone clears its systems. Ancestors are never
            ' updated.
            ArchiviRelazione_CheckNodi(e.Cell.Parent, valore)
        Else
            valore = False
            ArchiviRelazione_CheckNodi(e.Cell.Parent, valore)
        End If

        AdvTree1.EndUpdate()
        AdvTree1.Tag = ""
    End Sub


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        On Error Resume Next
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Err.Number Then
        Else
        End If
        ' Runs after InitializeComponent because it styles AdvTree1, which must already exist.
        initForm()
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        ' The host gets the node name and Tag joined with "|", such as "C|<guid>|0" for a system,
        ' and must split that string to know what was selected.
        RaiseEvent SelezionatoElemento(String.Concat(e.Node.Name, "|", e.Node.Tag.ToString), Nothing)

    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next
        ' Raised before the selection changes, with the same "name|tag" string as
        ' SelezionatoElemento.
        RaiseEvent PrimaSelezioneElemento(String.Concat(e.Node.Name, "|", e.Node.Tag.ToString), Nothing)

    End Sub

    Private Sub AdvTree1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree1.Click

    End Sub

End Class
