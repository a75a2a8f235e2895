' Shows the project's buildings, property units, zones and, optionally, rooms as a tree, and
' reports which zone or room the user picks. New_Load rebuilds the whole tree from
' ClGlobal.edificio and ClGlobal.prog. It stores each node's kind and identifiers in its
' pipe-separated Name, then selects a zone. The select handlers decode that Name to update
' lastSelection and lastID and to raise events whose sender is a string rather than the control.
' The selezione property decodes it again for callers, and mostraLocali must be set before
' New_Load for room nodes to appear.
Imports TERMOLOG.Archivi
Imports System.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.Drawing
Imports DevComponents.AdvTree
Imports TERMOLOG.Strumenti
Namespace Global.TERMOLOG.Archivi
Public Class ctrAlberoUI
    ''' <summary>
    ''' BeforeSelection fires before a node is selected, with the outgoing "kind|lastID" string as
    ''' sender. SelezionataZona and SelezionatoLocale send the zone GUID, or "zoneGUID|zoneId", as
    ''' sender instead of the control.
    ''' </summary>
    Public Event BeforeSelection(sender As Object, e As EventArgs)
    Public Event SelezionataZona(sender As Object, e As EventArgs)
    Public Event SelezionatoLocale(sender As Object, e As EventArgs)
    ''' <summary>
    ''' BeforeSelection sends these values as numbers through CInt, so a zone is reported as "3".
    ''' </summary>
    Public Enum E_SELEZIONE
        nulla = 0
        edificio = 1
        ui = 2
        zona = 3
        locale = 4
    End Enum
    ''' <summary>
    ''' lastID is field 4 of the selected node's Name, which is the zone id for both zone and room
    ''' nodes. New_Load resets it to 0, but it does not reset lastSelection.
    ''' </summary>
    Public lastID As Integer
    Public lastSelection As E_SELEZIONE

    ''' <summary>
    ''' Only New_Load reads this, so changing it has no effect until the tree is rebuilt.
    ''' </summary>
    Public mostraLocali As Boolean
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()
        ' If a styling call raises an error, execution skips it and the remaining settings are
        ' still applied.
        On Error Resume Next

        helper.advTree_SistemaColori14(AdvTree1, False, False, 5)
        AdvTree1.Font = Programma.fontNuovo12
        AdvTree1.HideSelection = False
        AdvTree1.GridRowLines = False
        AdvTree1.NodeSpacing = 6

    End Sub

    ''' <summary>
    ''' If guidsel is given, the zone with that GUID is selected; if it is empty, the first zone
    ''' built is selected. If guidsel is given but matches no zone, SelezionaPrimoNodo picks the
    ''' selection.
    ''' </summary>
    Public Sub New_Load(Optional ByVal guidsel As String = "")
        On Error Resume Next

        lastID = 0
        ' Clearing first makes repeated calls rebuild the tree instead of appending duplicates,
        ' which the exact-count parent lookups below depend on.
        AdvTree1.Nodes.Clear()
        Dim nodosel As Node
        Dim trovato = txtFind.Text <> ""
        Dim cerca = txtFind.Text
        Dim lastZona As String
        Dim lastLocale As String

        For iEd As Integer = 0 To ClGlobal.edificio.Edifici.Count - 1
            Dim ui = 0
            For uich = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If ClGlobal.edificio.UnitàImmobiliari(uich).Edificio = ClGlobal.edificio.Edifici(iEd).GUID Then
                    ui += 1
                End If
            Next
            Dim objEd As Node
            objEd = New Node
            objEd.Text = ClGlobal.edificio.Edifici(iEd).Nome
            objEd.Tag = 0
            ' Children find this node by rebuilding exactly this string from the building GUID, so
            ' the format must stay in step with the lookups in the unit and zone loops.
            objEd.Name = String.Format("EE|{0}|{1}|", ClGlobal.edificio.Edifici(iEd).GUID, ClGlobal.edificio.Edifici(iEd).GUID)
            objEd.Image = My.Resources.edificio_16
            objEd.DragDropEnabled = False
            objEd.FullRowBackground = True
            objEd.Expanded = Not ClGlobal.edificio.Edifici(iEd).Chiusa
            ' Building and unit nodes cannot be selected by the user.
            objEd.Selectable = False
            AdvTree1.Nodes.Add(objEd)

        Next

        Dim first = True

        For ui As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Dim objui As Node
            objui = New Node
            objui.Text = ClGlobal.edificio.UnitàImmobiliari(ui).Nome
            objui.Cells.Add(New Cell(ClGlobal.edificio.UnitàImmobiliari(ui).Dati_Aggiuntivi.Visura))
            objui.Tag = 0
            ' Field 3 holds the parent building GUID, so a zone can rebuild this exact Name from
            ' its unit GUID plus that unit's Edificio.
            objui.Name = String.Format("UI|{0}|{1}|{2}|", ClGlobal.edificio.UnitàImmobiliari(ui).GUID, ClGlobal.edificio.UnitàImmobiliari(ui).GUID, _
                                   ClGlobal.edificio.UnitàImmobiliari(ui).Edificio)
            objui.Image = My.Resources.edificio_16
            objui.DragDropEnabled = False
            objui.FullRowBackground = True
            objui.Expanded = Not ClGlobal.edificio.UnitàImmobiliari(ui).Chiusa
            objui.Selectable = False

            ' A unit with no building, or whose building node was not found, is added at root
            ' level.
            If (ClGlobal.edificio.UnitàImmobiliari(ui).Edificio <> "") Then
                Dim padre As String = String.Format("EE|{0}|{1}|", ClGlobal.edificio.UnitàImmobiliari(ui).Edificio, ClGlobal.edificio.UnitàImmobiliari(ui).Edificio)
                Dim ed As Node = AdvTree1.FindNodeByName(padre)
                If ed Is Nothing Then
                    AdvTree1.Nodes.Add(objui)
                Else
                    ed.Nodes.Add(objui)
                End If

            Else
                AdvTree1.Nodes.Add(objui)
            End If
        Next

        first = True

        ' Zones are 1-based here, from 1 to gb_numZone.
        For ris As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            With ClGlobal.prog.IstanzaProprieta.gb_Zone(ris)


                ' A zone with no unit is assigned to the first unit, and this writes the GUID back
                ' into the project data, not only into the tree.
                If .GUIDUI_ZR = "" Then
                    .GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(0).GUID
                End If

                Dim objz As Node
                objz = New Node
                objz.Text = .Nome
                objz.Tag = ris.ToString
                ' After splitting on "|", the fields are 0 "ZO", 1 and 2 the unit GUID, 3 the zone
                ' GUID and 4 the zone id. The handlers and getGUIDZona read indices 3 and 4.
                objz.Name = String.Format("ZO|{0}|{1}|{2}|{3}|", .GUIDUI_ZR, .GUIDUI_ZR, .GUIDZona, .id.ToString)
                objz.Image = My.Resources.generica_TV

                ' The letters are joined with {0} placeholders and formatted with "·" at the end.
                ' For example, with hot water present, cooling absent, zone-controlled ventilation
                ' and a residential zone, the string goes from " [H{0}W{0}V*]" to " [H·W·V*]".
                Dim impianto As String = " [H"
                If .ACSassente = False AndAlso ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = False Then impianto += "{0}W"
                If .RAFFassente = False AndAlso ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then impianto += "{0}C"
                If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = False Then impianto &= IIf(.VentilazioneZona = True, "{0}V*", "{0}V")

                ' The lighting and transport letters are added only for zones that E_Residenziale
                ' reports as not residential.
                Dim DetTRA As Boolean = .E_Residenziale(ClGlobal.prog)
                If DetTRA = False Then
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 = False Then impianto &= IIf(.illuminazioneZona = True, "{0}L*", "{0}L")
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 = False Then impianto += "{0}T"
                End If

                impianto += "]"
                impianto = String.Format(impianto, "·")

                objz.Cells.Add(New Cell(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(.Classificazione) & impianto))
                ' A "*" can only come from V* or L*, so the tooltip appears only when one of those
                ' is present.
                If impianto.Contains("*") Then
                    objz.Cells(1).ShowToolTips = True
                    objz.Cells(1).Tooltip = " * = ventilazione o illuminazione controllate dalla zona"
                End If

                ' The tag keeps the numeric floor area next to the formatted text in the cell.
                objz.Cells(1).Tag = .SUtile

                objz.Expanded = Not .Chiusa
                objz.Tooltip = ""

                If lastZona = "" Then
                    lastZona = objz.Name
                End If

                Dim padre As String = String.Format("UI|{0}|{1}|{2}|", .GUIDUI_ZR, .GUIDUI_ZR, ClGlobal.edificio.UnitàImmobiliari.Find(.GUIDUI_ZR).Edificio)
                ' Passing True searches the whole tree, and the parent is used only if exactly one
                ' node matches. Otherwise the zone goes under its building node, or at root level
                ' if that also does not match exactly once.
                Dim nodi() As Node = AdvTree1.Nodes.Find(padre, True)
                If nodi.Length = 1 Then
                    nodi(0).Nodes.Add(objz)
                Else
                    padre = String.Format("EE|{0}|{1}|", ClGlobal.edificio.UnitàImmobiliari.Find(.GUIDUI_ZR).Edificio, _
                                  ClGlobal.edificio.UnitàImmobiliari.Find(.GUIDUI_ZR).Edificio)
                    nodi = AdvTree1.Nodes.Find(padre, True)
                    If nodi.Length = 1 Then
                        nodi(0).Nodes.Add(objz)
                    Else
                        AdvTree1.Nodes.Add(objz)
                    End If

                End If

                ' With guidsel set, nodosel ends on the matching zone; without it, it keeps the
                ' first zone built.
                If guidsel <> "" Then
                    If .GUIDZona = guidsel Then
                        nodosel = objz
                    End If
                Else
                    If nodosel Is Nothing Then
                        nodosel = objz
                    End If
                End If

                If mostraLocali Then
                    ' Rooms are 1-based, from 1 to numLoc.
                    For loc As Integer = 1 To .numLoc
                        Dim objl As Node
                        objl = New Node
                        objl.Text = .Locali_Nomi(loc)
                        objl.Tag = 0
                        ' The fields are 3 the zone GUID, 4 the zone id, 5 idLocale and 6 the
                        ' room's position loc. The handlers read only 3 and 4, so a room reports
                        ' its zone's id.
                        objl.Name = String.Format("LO|{0}|{1}|{2}|{3}|{4}|{5}|", .GUIDUI_ZR, .GUIDUI_ZR, .GUIDZona, .id.ToString, .idLocale(loc), loc.ToString)
                        objl.DragDropEnabled = False
                        objl.Image = My.Resources.generica_TV

                        objl.Cells.Add(New Cell("Su=" & .Locali_Sutile(loc).ToString("#,##0.0 m²")))

                        objl.Cells(1).Tag = .Locali_Sutile(loc)
                        objl.Cells(0).Images.Image = My.Resources.generica_TV
                        objl.Cells(0).ImageAlignment = eCellPartAlignment.NearCenter
                        objl.Cells(0).Images.AutoDispose = True
                        objz.Nodes.Add(objl)

                        If lastLocale = "" Then
                            lastLocale = objl.Name
                        End If

                    Next
                End If


            End With
        Next

        ' Any error during the build is skipped, so this still runs on a partial tree.
        If Not nodosel Is Nothing Then
            AdvTree1.SelectedNode = nodosel
        Else
            SelezionaPrimoNodo()
        End If

        If Not AdvTree1.SelectedNode Is Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            ' If nothing could be selected, the first root node is expanded so the tree is not
            ' shown fully collapsed.
            If AdvTree1.Nodes.Count > 0 Then
                AdvTree1.Nodes(0).Expand()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selects the first node at depth three in depth-first order, which is the first zone when
    ''' zones sit under unit nodes under building nodes. Exit Sub stops after the first match.
    ''' </summary>
    Private Sub SelezionaPrimoNodo()
        On Error Resume Next

        If AdvTree1.Nodes.Count > 0 Then
            For Each e As Node In AdvTree1.Nodes
                For Each u As Node In e.Nodes
                    For Each z As Node In u.Nodes
                        AdvTree1.SelectedNode = z
                        Exit Sub
                    Next
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns field 3, the zone GUID, for zone and room nodes, and "" for building and unit nodes.
    ''' Any other prefix falls through and returns Nothing.
    ''' </summary>
    Private Function getGUIDZona() As String

        On Error Resume Next

        Select Case AdvTree1.SelectedNode.Name.Substring(0, 2)
            Case "EE"
                Return ""
            Case "UI"
                Return ""
            Case "ZO"
                Return AdvTree1.SelectedNode.Name.Split("|")(3)
            Case "LO"
                Return AdvTree1.SelectedNode.Name.Split("|")(3)
        End Select

    End Function

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        ' The two-letter prefix of the Name identifies the node kind set in New_Load.
        Select Case e.Node.Name.Substring(0, 2)
            Case "EE"
                lastSelection = E_SELEZIONE.edificio
            Case "UI"
                lastSelection = E_SELEZIONE.ui
            Case "ZO"
                lastSelection = E_SELEZIONE.zona
                lastID = e.Node.Name.Split("|")(4)
                ' The sender is the zone GUID string, not the tree.
                RaiseEvent SelezionataZona(e.Node.Name.Split("|")(3), New EventArgs)
            Case "LO"
                lastSelection = E_SELEZIONE.locale
                lastID = e.Node.Name.Split("|")(4)
                ' The sender combines the zone GUID and zone id, for example "guid|12", instead of
                ' the room's own idLocale.
                RaiseEvent SelezionatoLocale(e.Node.Name.Split("|")(3) & "|" & e.Node.Name.Split("|")(4), New EventArgs)
        End Select
    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next
        ' This runs before AfterNodeSelect updates the state, so it describes the selection being
        ' left, for example "3|12" for zone id 12. The event's cancel flag is never set here.
        RaiseEvent BeforeSelection(CInt(lastSelection).ToString & "|" & lastID.ToString, New EventArgs)


    End Sub

    Public ReadOnly Property selezione As String
        Get
            ' Checking the selected node first keeps getGUIDZona from reading the Name of a
            ' missing node.
            If AdvTree1.SelectedNode Is Nothing = False Then
                Return getGUIDZona()
            Else
                Return ""
            End If
        End Get
    End Property

End Class
End Namespace
