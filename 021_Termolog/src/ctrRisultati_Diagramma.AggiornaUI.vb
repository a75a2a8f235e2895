' Rebuilds the TreeGX1 tree for the property unit picked in cmbUI. The tree has one root node for
' that unit, one child node for each entry of Progetto.IstanzaProprieta.gb_Zone whose GUIDUI_ZR
' matches the unit, and under each zone a chain of plant-component nodes taken from the Edificio
' collections. TabControlAdv1.SelectedIndex decides which collections feed the chain: 0 uses
' SistemiImpiantistici_H, 1 uses SistemiImpiantistici_W and 2 uses SistemiImpiantistici_C. In
' every branch, UTA, Accumuli, CentraliTermiche and SolariTermici items are matched by system GUID
' and service, and only items whose Stato is "STATODIFATTO" are included. Each node's Name is a
' pipe-separated key: a type letter or digit, then the zone index and the zone and unit GUIDs,
' then collection indices and GUIDs at deeper levels. While the tree is built it is hidden behind
' PanelProgressBar, whose bar advances once per zone.
Imports Syncfusion.Diagram
Imports Syncfusion.Windows.Forms.Diagram
Imports Syncfusion.Windows.Forms
Imports System.Math
Imports DevComponents
Imports TERMOLOG.UTILITY

Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Runs in a fixed order. It first shows the progress panel, then clears and refills the tree
    ''' between BeginUpdate and EndUpdate, and finally swaps the tree back into view. cmbUI must
    ''' have a UnitàImmobiliare selected, because only that unit's GUID decides what is built.
    ''' </summary>
    Private Sub Aggiorna_UI()
        ' With this statement active, a runtime error anywhere below sends execution to the next
        ' statement. A failure while building one node leaves that node partial or missing, but
        ' the method still reaches the closing lines that end the update, show the tree and hide
        ' the progress panel.
        On Error Resume Next
        ' Declared once and reassigned for each zone that belongs to the unit. Every
        ' Get_Utilizza_Un_SI_H, _W or _C query below therefore runs on the instance built for the
        ' current zone.
        Dim uiZR As Archivi.Edificio.clZonaRiscaldata_11300
        ProgressBar1.Maximum = Progetto.IstanzaProprieta.gb_numZone
        ProgressBar1.Value = 0
        ' The tree is hidden and the progress panel shown until the last lines of the method
        ' reverse both settings.
        TreeGX1.Visible = False
        PanelProgressBar.Visible = True
        ' Lets the form repaint so the panel is actually visible before the long build starts.
        Application.DoEvents()

        TreeGX1.BeginUpdate()
        TreeGX1.Nodes.Clear()
        TreeGX1.BringToFront()


        ' The selected combo item is cast to UnitàImmobiliare, so cmbUI must hold objects of that
        ' type. Only its GUID is kept; the unit itself is looked up again in
        ' Edificio.UnitàImmobiliari.
        Dim sGUIDUI As String = CType(Me.cmbUI.SelectedItem, Archivi.Edificio.UnitàImmobiliare).GUID
        With Edificio.UnitàImmobiliari
            For j = 0 To .Count - 1
                ' Units whose GUID differs from the selection are skipped, so at most one root
                ' node is added to the tree.
                If .Item(j).GUID <> sGUIDUI Then Continue For
                With .Item(j)
                    Dim NodoUI As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                    NodoUI.Text = TagliaStringa(.Nome)
                    NodoUI.Selectable = False
                    NodoUI.Expanded = True
                    NodoUI.Style = stileUI
                    NodoUI.ImageAlignment = DevComponents.Tree.eCellPartAlignment.NearCenter
                    NodoUI.DragDropEnabled = False
                    ' The root key is "U|" followed by the position of the unit in
                    ' Edificio.UnitàImmobiliari; for example the third unit gives "U|2". The UTA
                    ' keys built below also start with "U" but have eight fields, while this key
                    ' has two.
                    NodoUI.Name = "U|" & j.ToString
                    NodoUI.Tag = "unità immobiliare: " & .Nome
                    Me.TreeGX1.Nodes.Add(NodoUI)
                    ' se esistono zone riscaldate le elenco
                    Dim zn As Termolog.Archivi.clProprietaProgetto.TIPO_ZONE

                    ' Zones are read from gb_Zone at indices 1 through gb_numZone, so the zone
                    ' index z stored in every key below is this 1-based position.
                    For z As Integer = 1 To Progetto.IstanzaProprieta.gb_numZone

                        zn = Progetto.IstanzaProprieta.gb_Zone(z)
                        Me.ProgressBar1.Value += 1
                        ProgressBar1.Refresh()
                        ' Processes pending messages once per zone so the progress bar repaints
                        ' during the build.
                        Application.DoEvents()
                        ' A zone belongs to the unit only when its GUIDUI_ZR equals the unit's
                        ' GUID; every other zone gets no node.
                        If zn.GUIDUI_ZR <> .GUID Then Continue For
                        uiZR = New Archivi.Edificio.clZonaRiscaldata_11300(Me.Progetto, Me.FolderTemp)
                        uiZR.Id = zn.id
                        uiZR.Recupera_Ramificazioni_2013()
                        Dim NodoZR As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                        ' The leading vbCrLf puts the zone name on a second line of the node
                        ' label. Trim removes spaces around the text returned by TagliaStringa.
                        NodoZR.Text = String.Concat(vbCrLf, TagliaStringa(zn.Nome).Trim)
                        NodoZR.Selectable = True
                        NodoZR.Expanded = True
                        NodoZR.Style = stileZO
                        NodoZR.DragDropEnabled = False
                        ' Zone key layout: "Z|<z>|<zone GUID>|<unit GUID>|". For zone 3 this is
                        ' "Z|3|<zone GUID>|<unit GUID>|". The trailing pipe means a split on "|"
                        ' yields five fields, the last one empty.
                        NodoZR.Name = "Z|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|"
                        NodoZR.Tag = zn.Nome
                        NodoUI.Nodes.Add(NodoZR)
                        ' Index 0 builds from the _H collections, 1 from the _W collections and 2
                        ' from the _C collections. Any other index matches no case, so the tree
                        ' then holds only the unit node and its zone nodes.
                        Select Case TabControlAdv1.SelectedIndex
                            Case 0
                                ' Each qualifying heating system gets its own branch directly
                                ' under the zone node, so a zone served by two systems shows two
                                ' E-R branches side by side.
                                For ih As Integer = 0 To Edificio.SistemiImpiantistici_H.Count - 1
                                    If Edificio.SistemiImpiantistici_H.Item(ih).Stato <> "STATODIFATTO" Then Continue For
                                    If Not uiZR.Get_Utilizza_Un_SI_H(Edificio.SistemiImpiantistici_H.Item(ih).GUID, "STATODIFATTO") Then Continue For
                                    'Sistema di emissione/regolazione ----------------------------------------------
                                    Dim NodoSI_E As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                    ' The vbCrLf prefix places the E-R label on a second line, in
                                    ' the same way as the zone label.
                                    NodoSI_E.Text = vbCrLf & "E-R"
                                    NodoSI_E.Selectable = True
                                    NodoSI_E.Expanded = True
                                    NodoSI_E.Style = stileSI
                                    NodoSI_E.DragDropEnabled = False
                                    ' Emission key: "E|<z>|<zone GUID>|<unit GUID>|<ih>|<system
                                    ' GUID>", where ih is the position in SistemiImpiantistici_H.
                                    ' The W and C branches put iw and ic in this same field, so
                                    ' reading it correctly depends on which tab was selected when
                                    ' the tree was built.
                                    NodoSI_E.Name = "E|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H.Item(ih).GUID
                                    NodoSI_E.Tag = "Emissione/Regolazione (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                    NodoZR.Nodes.Add(NodoSI_E)
                                    ' rootBase is the attachment point for the chain. Each
                                    ' distribution, UTA and accumulator node is added under
                                    ' rootBase and then becomes rootBase itself, so these
                                    ' components nest into one path instead of sitting side by
                                    ' side under the emission node.
                                    Dim rootBase As DevComponents.Tree.Node = NodoSI_E
                                    ' The D 3 level appears only when the system is both analytic
                                    ' and hydronic, and D 2 only when it is analytic. An analytic
                                    ' hydronic system gives E-R > D 3 > D 2 > D 1, an analytic
                                    ' non-hydronic one gives E-R > D 2 > D 1, and any other system
                                    ' gives E-R > D 1.
                                    If Edificio.SistemiImpiantistici_H.Item(ih).Distribuzione_E_Analitica AndAlso Edificio.SistemiImpiantistici_H.Item(ih).IsIdronico Then
                                        Dim NodoSI_R_3 As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                        NodoSI_R_3.Text = "D 3"
                                        NodoSI_R_3.Selectable = True
                                        NodoSI_R_3.Expanded = True
                                        NodoSI_R_3.Style = stileSI
                                        NodoSI_R_3.DragDropEnabled = False
                                        ' The leading digit of the key (3, 2 or 1) gives the
                                        ' distribution level. The remaining fields are the same as
                                        ' the emission key of this system.
                                        NodoSI_R_3.Name = "3|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H.Item(ih).GUID
                                        NodoSI_R_3.Tag = "Distribuzione terziaria (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                        rootBase.Nodes.Add(NodoSI_R_3)
                                        ' Moving rootBase here makes D 2, or D 1 when D 2 is
                                        ' absent, a child of D 3.
                                        rootBase = NodoSI_R_3
                                    End If
                                    If Edificio.SistemiImpiantistici_H.Item(ih).Distribuzione_E_Analitica Then
                                        Dim NodoSI_R_2 As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                        NodoSI_R_2.Text = "D 2"
                                        NodoSI_R_2.Selectable = True
                                        NodoSI_R_2.Expanded = True
                                        NodoSI_R_2.Style = stileSI
                                        NodoSI_R_2.DragDropEnabled = False
                                        NodoSI_R_2.Name = "2|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H.Item(ih).GUID
                                        NodoSI_R_2.Tag = "Distribuzione secondaria (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                        rootBase.Nodes.Add(NodoSI_R_2)
                                        rootBase = NodoSI_R_2
                                    End If
                                    ' D 1 is always created, so every chain in this branch has at
                                    ' least E-R > D 1.
                                    Dim NodoSI_R_1 As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                    NodoSI_R_1.Text = "D 1"
                                    NodoSI_R_1.Selectable = True
                                    NodoSI_R_1.Expanded = True
                                    NodoSI_R_1.Style = stileSI
                                    NodoSI_R_1.DragDropEnabled = False
                                    NodoSI_R_1.Name = "1|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H.Item(ih).GUID
                                    NodoSI_R_1.Tag = "Distribuzione primaria (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                    rootBase.Nodes.Add(NodoSI_R_1)
                                    rootBase = NodoSI_R_1
                                    'UTA 
                                    With Edificio.UTA
                                        ' Every matching UTA is chained, each under the previous
                                        ' one. Two matching units give D 1 > UTA > UTA, and no
                                        ' match leaves rootBase at D 1.
                                        For u As Integer = 0 To .Count - 1
                                            If .Item(u).Stato <> "STATODIFATTO" Then Continue For
                                            ' A UTA matches when its GUID_SI_H equals this
                                            ' system's GUID and its service is H or HC.
                                            If .Item(u).GUID_SI_H = Edificio.SistemiImpiantistici_H.Item(ih).GUID And _
                                                (.Item(u).Servizio = Archivi.cl_UTA.E_SERVIZIO_UTA.H Or _
                                                 .Item(u).Servizio = Archivi.cl_UTA.E_SERVIZIO_UTA.HC) Then
                                                Dim NodoUTA As New DevComponents.Tree.Node()
                                                NodoUTA.Text = "UTA"
                                                NodoUTA.Expanded = True
                                                NodoUTA.Style = stileAC
                                                NodoUTA.Name = "U|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H(ih).GUID & "|" & u.ToString & "|" & .Item(u).GUID
                                                NodoUTA.Tag = .Item(u).Nome & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                                NodoUTA.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoUTA)
                                                rootBase = NodoUTA
                                            End If
                                        Next
                                    End With
                                    'ACCUMULO 
                                    With Edificio.Accumuli
                                        For a As Integer = 0 To .Count - 1
                                            If .Item(a).Stato <> "STATODIFATTO" Then Continue For
                                            'Se utilizzato da un impianto solare
                                            If .Item(a).boolUtilizzatoDaSistemaSolareTermico_2013 Then Continue For
                                            ' An accumulator matches when its GUID_SI_H equals
                                            ' this system's GUID and its service is H or HW.
                                            If .Item(a).GUID_SI_H = Edificio.SistemiImpiantistici_H.Item(ih).GUID And _
                                                (.Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Or _
                                                 .Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) Then

                                                Dim NodoACC As New DevComponents.Tree.Node()
                                                NodoACC.Text = "ACC"
                                                NodoACC.Expanded = True
                                                NodoACC.Style = stileAC
                                                ' Accumulator key: the zone fields, ih and the
                                                ' system GUID, followed by the accumulator's
                                                ' position a in Edificio.Accumuli and its GUID.
                                                NodoACC.Name = "A|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H(ih).GUID & "|" & a.ToString & "|" & .Item(a).GUID
                                                NodoACC.Tag = .Item(a).Nome & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                                NodoACC.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoACC)
                                                rootBase = NodoACC
                                            End If
                                        Next
                                    End With
                                    'Sistema Solare Termico Acc di Generazione
                                    With Edificio.Accumuli
                                        ' This second pass over Accumuli keeps only accumulators
                                        ' flagged as used by a solar thermal system, with the same
                                        ' GUID and service tests as the first pass.
                                        For a As Integer = 0 To .Count - 1
                                            If .Item(a).Stato <> "STATODIFATTO" Then Continue For
                                            'Se utilizzato da un impianto solare
                                            If Not .Item(a).boolUtilizzatoDaSistemaSolareTermico_2013 Then Continue For
                                            If .Item(a).GUID_SI_H = Edificio.SistemiImpiantistici_H.Item(ih).GUID And _
                                                (.Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Or _
                                                 .Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) Then

                                                Dim NodoACC As New DevComponents.Tree.Node()
                                                NodoACC.Text = "ACC"
                                                NodoACC.Expanded = True
                                                NodoACC.Style = stileAC
                                                NodoACC.Name = "A|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H.Item(ih).GUID & "|" & a.ToString & "|" & .Item(a).GUID
                                                NodoACC.Tag = .Item(a).Nome & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                                NodoACC.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoACC)
                                                rootBase = NodoACC
                                            End If
                                        Next
                                    End With
                                    'GENERAZIONE
                                    With Edificio.CentraliTermiche
                                        For g As Integer = 0 To .Count - 1
                                            If .Item(g).Stato <> "STATODIFATTO" Then Continue For
                                            ' A generation unit matches when its GUID_SI_H equals
                                            ' this system's GUID and its service is H or HW.
                                            If .Item(g).GUID_SI_H = Edificio.SistemiImpiantistici_H.Item(ih).GUID And _
                                                (.Item(g).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Or _
                                                 .Item(g).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) Then
                                                Dim NodoGen As New DevComponents.Tree.Node()
                                                Dim s As String = .Item(g).Text.Replace("Sistema di generazione", "")
                                                NodoGen.Text = "CT"
                                                NodoGen.Expanded = True
                                                NodoGen.Style = stileCE
                                                NodoGen.Name = "G|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H.Item(ih).GUID & "|" & g.ToString & "|" & .Item(g).GUID
                                                NodoGen.Tag = s & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"

                                                NodoGen.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoGen)
                                                Exit For
                                            End If
                                        Next
                                    End With
                                    'SOLARE TERMICO
                                    For s As Integer = 0 To Edificio.SolariTermici.Count - 1
                                        With Edificio.SolariTermici.Item(s)
                                            ' Continue For inside the With block moves on to the
                                            ' next s, since With is not a loop.
                                            If .Stato <> "STATODIFATTO" Then Continue For
                                            ' A solar system matches when its GUID_SI_H equals
                                            ' this system's GUID and at least one of boolServoH
                                            ' and boolServoW is set.
                                            If .GUID_SI_H = Edificio.SistemiImpiantistici_H.Item(ih).GUID And (.boolServoH Or .boolServoW) Then
                                                Dim NodoImpianto As New DevComponents.Tree.Node()
                                                NodoImpianto.Text = TagliaStringa(.Nome)
                                                NodoImpianto.Expanded = True
                                                NodoImpianto.Style = stileCE
                                                NodoImpianto.Name = "S|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ih.ToString & "|" & Edificio.SistemiImpiantistici_H.Item(ih).GUID & "|" & s.ToString & "|" & .GUID
                                                NodoImpianto.Tag = .Nome & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H.Item(ih).Nome & ")"
                                                NodoImpianto.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoImpianto)
                                                Exit For
                                            End If
                                        End With
                                    Next
                                Next
                            Case 1
                                With zn
                                    If .ACSassente = True Then Continue For
                                End With
                                ' The W branch has only E and D 1 before the components: no D 2 or
                                ' D 3 and no UTA. Its system nodes also get no Tag.
                                For iw As Integer = 0 To Edificio.SistemiImpiantistici_W.Count - 1
                                    If Edificio.SistemiImpiantistici_W.Item(iw).Stato <> "STATODIFATTO" Then Continue For
                                    ' A system is used only if its Stato is "STATODIFATTO" and the
                                    ' zone object reports that it uses the system for that state.
                                    If Not uiZR.Get_Utilizza_Un_SI_W(Edificio.SistemiImpiantistici_W.Item(iw).GUID, "STATODIFATTO") Then Continue For
                                    'Sistema di emissione/regolazione ----------------------------------------------
                                    Dim NodoSI_E As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                    ' Unlike the E-R label of index 0, this label has no leading
                                    ' line break.
                                    NodoSI_E.Text = "E"
                                    NodoSI_E.Selectable = True
                                    NodoSI_E.Expanded = True
                                    NodoSI_E.Style = stileSI
                                    NodoSI_E.DragDropEnabled = False
                                    ' Same key layout as the heating emission node, but the fifth
                                    ' field is iw, the position in SistemiImpiantistici_W.
                                    NodoSI_E.Name = "E|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & iw.ToString & "|" & Edificio.SistemiImpiantistici_W.Item(iw).GUID
                                    NodoZR.Nodes.Add(NodoSI_E)
                                    Dim rootBase As DevComponents.Tree.Node = NodoSI_E
                                    Dim NodoSI_R_1 As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                    NodoSI_R_1.Text = "D 1"
                                    NodoSI_R_1.Selectable = True
                                    NodoSI_R_1.Expanded = True
                                    NodoSI_R_1.Style = stileSI
                                    NodoSI_R_1.DragDropEnabled = False
                                    NodoSI_R_1.Name = "1|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & iw.ToString & "|" & Edificio.SistemiImpiantistici_W.Item(iw).GUID
                                    rootBase.Nodes.Add(NodoSI_R_1)
                                    rootBase = NodoSI_R_1
                                    With Edificio.Accumuli
                                        For a As Integer = 0 To .Count - 1
                                            If .Item(a).Stato <> "STATODIFATTO" Then Continue For
                                            'Se utilizzato da un impianto solare
                                            If .Item(a).boolUtilizzatoDaSistemaSolareTermico_2013 Then Continue For
                                            ' Accumulators match on GUID_SI_W and a service of W
                                            ' or HW.
                                            If .Item(a).GUID_SI_W = Edificio.SistemiImpiantistici_W.Item(iw).GUID And _
                                                (.Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Or _
                                                 .Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) Then

                                                Dim NodoACC As New DevComponents.Tree.Node()
                                                NodoACC.Text = "ACC"
                                                NodoACC.Expanded = True
                                                NodoACC.Style = stileAC
                                                NodoACC.Name = "A|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & iw.ToString & "|" & Edificio.SistemiImpiantistici_W(iw).GUID & "|" & a.ToString & "|" & .Item(a).GUID
                                                NodoACC.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoACC)
                                                rootBase = NodoACC
                                            End If
                                        Next
                                    End With
                                    'Sistema Solare Termico Acc di Generazione
                                    With Edificio.Accumuli
                                        ' Second pass, solar-flagged accumulators only. They are
                                        ' chained below the accumulators added by the first pass.
                                        For a As Integer = 0 To .Count - 1
                                            If .Item(a).Stato <> "STATODIFATTO" Then Continue For
                                            'Se utilizzato da un impianto solare
                                            If Not .Item(a).boolUtilizzatoDaSistemaSolareTermico_2013 Then Continue For
                                            If .Item(a).GUID_SI_W = Edificio.SistemiImpiantistici_W.Item(iw).GUID And _
                                                (.Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Or _
                                                 .Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) Then

                                                Dim NodoACC As New DevComponents.Tree.Node()
                                                NodoACC.Text = "ACC"
                                                NodoACC.Expanded = True
                                                NodoACC.Style = stileAC
                                                NodoACC.Name = "A|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & iw.ToString & "|" & Edificio.SistemiImpiantistici_W(iw).GUID & "|" & a.ToString & "|" & .Item(a).GUID
                                                NodoACC.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoACC)
                                                rootBase = NodoACC
                                            End If
                                        Next
                                    End With
                                    'GENERAZIONE
                                    With Edificio.CentraliTermiche
                                        ' Only the first generation unit with matching GUID_SI_W
                                        ' and a service of W or HW is added. It is a leaf under
                                        ' the current rootBase.
                                        For g As Integer = 0 To .Count - 1
                                            If .Item(g).Stato <> "STATODIFATTO" Then Continue For
                                            If .Item(g).GUID_SI_W = Edificio.SistemiImpiantistici_W.Item(iw).GUID And _
                                                (.Item(g).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Or _
                                                .Item(g).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) Then
                                                Dim NodoGen As New DevComponents.Tree.Node()
                                                ' s is computed as in the heating branch but this
                                                ' branch sets no Tag.
                                                Dim s As String = .Item(g).Text.Replace("Sistema di generazione", "")
                                                NodoGen.Text = "CT"
                                                NodoGen.Expanded = True
                                                NodoGen.Style = stileCE
                                                NodoGen.Name = "G|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & iw.ToString & "|" & Edificio.SistemiImpiantistici_W(iw).GUID & "|" & g.ToString & "|" & .Item(g).GUID
                                                NodoGen.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoGen)
                                                Exit For
                                            End If
                                        Next
                                    End With
                                    'SOLARE TERMICO
                                    For s As Integer = 0 To Edificio.SolariTermici.Count - 1
                                        With Edificio.SolariTermici.Item(s)
                                            ' Continue For advances s, since the With block around
                                            ' it is not a loop.
                                            If .Stato <> "STATODIFATTO" Then Continue For
                                            If .GUID_SI_W = Edificio.SistemiImpiantistici_W.Item(iw).GUID And (.boolServoH Or .boolServoW) Then
                                                Dim NodoImpianto As New DevComponents.Tree.Node()
                                                NodoImpianto.Text = "SOL"
                                                NodoImpianto.Expanded = True
                                                NodoImpianto.Style = stileCE
                                                NodoImpianto.Name = "S|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & iw.ToString & "|" & Edificio.SistemiImpiantistici_W.Item(iw).GUID & "|" & s.ToString & "|" & .GUID
                                                NodoImpianto.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoImpianto)
                                                Exit For
                                            End If
                                        End With
                                    Next
                                Next
                            Case 2
                                With zn
                                    If .RAFFassente = True Then Continue For
                                End With
                                ' The C branch follows the heating rules for D 3, D 2 and D 1 and
                                ' chains UTAs with service C or HC. It matches accumulators and
                                ' generation units only when their service is exactly C, and it
                                ' has no solar-collector loop.
                                For ic As Integer = 0 To Edificio.SistemiImpiantistici_C.Count - 1
                                    If Edificio.SistemiImpiantistici_C.Item(ic).Stato <> "STATODIFATTO" Then Continue For
                                    ' The zone object decides whether this zone uses the system,
                                    ' for the "STATODIFATTO" state only.
                                    If Not uiZR.Get_Utilizza_Un_SI_C(Edificio.SistemiImpiantistici_C.Item(ic).GUID, "STATODIFATTO") Then Continue For
                                    'Sistema di emissione/regolazione ----------------------------------------------
                                    Dim NodoSI_E As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                    NodoSI_E.Text = "E/R"
                                    NodoSI_E.Selectable = True
                                    NodoSI_E.Expanded = True
                                    NodoSI_E.Style = stileSI
                                    NodoSI_E.DragDropEnabled = False
                                    NodoSI_E.Name = "E|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C.Item(ic).GUID
                                    NodoZR.Nodes.Add(NodoSI_E)
                                    Dim rootBase As DevComponents.Tree.Node = NodoSI_E
                                    ' D 3 needs both analytic distribution and a hydronic system,
                                    ' as in the heating branch.
                                    If Edificio.SistemiImpiantistici_C.Item(ic).Distribuzione_E_Analitica AndAlso Edificio.SistemiImpiantistici_C.Item(ic).IsIdronico Then
                                        Dim NodoSI_R_3 As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                        NodoSI_R_3.Text = "D 3"
                                        NodoSI_R_3.Selectable = True
                                        NodoSI_R_3.Expanded = True
                                        NodoSI_R_3.Style = stileSI
                                        NodoSI_R_3.DragDropEnabled = False
                                        NodoSI_R_3.Name = "3|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C.Item(ic).GUID
                                        rootBase.Nodes.Add(NodoSI_R_3)
                                        rootBase = NodoSI_R_3
                                    End If
                                    'NodoSI_R_2 ----------------------------------------------
                                    If Edificio.SistemiImpiantistici_C.Item(ic).Distribuzione_E_Analitica Then
                                        Dim NodoSI_R_2 As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                        NodoSI_R_2.Text = "D 2"
                                        NodoSI_R_2.Selectable = True
                                        NodoSI_R_2.Expanded = True
                                        NodoSI_R_2.Style = stileSI
                                        NodoSI_R_2.DragDropEnabled = False
                                        NodoSI_R_2.Name = "2|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C.Item(ic).GUID
                                        rootBase.Nodes.Add(NodoSI_R_2)
                                        rootBase = NodoSI_R_2
                                    End If
                                    Dim NodoSI_R_1 As DevComponents.Tree.Node = New DevComponents.Tree.Node()
                                    NodoSI_R_1.Text = "D 1"
                                    NodoSI_R_1.Selectable = True
                                    NodoSI_R_1.Expanded = True
                                    NodoSI_R_1.Style = stileSI
                                    NodoSI_R_1.DragDropEnabled = False
                                    NodoSI_R_1.Name = "1|" & z.ToString & "|" & zn.GUIDZona & "|" & zn.GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C.Item(ic).GUID
                                    rootBase.Nodes.Add(NodoSI_R_1)
                                    rootBase = NodoSI_R_1
                                    'UTA 
                                    With Edificio.UTA
                                        For u As Integer = 0 To .Count - 1
                                            If .Item(u).Stato <> "STATODIFATTO" Then Continue For
                                            ' A UTA matches when its GUID_SI_C equals this
                                            ' system's GUID and its service is C or HC. Each match
                                            ' is chained under the previous one.
                                            If .Item(u).GUID_SI_C = Edificio.SistemiImpiantistici_C.Item(ic).GUID And
                                                (.Item(u).Servizio = Archivi.cl_UTA.E_SERVIZIO_UTA.C Or
                                                .Item(u).Servizio = Archivi.cl_UTA.E_SERVIZIO_UTA.HC) Then
                                                Dim NodoUTA As New DevComponents.Tree.Node()
                                                NodoUTA.Text = "UTA"
                                                NodoUTA.Expanded = True
                                                NodoUTA.Style = stileAC
                                                NodoUTA.Name = "U|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C(ic).GUID & "|" & u.ToString & "|" & .Item(u).GUID
                                                NodoUTA.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoUTA)
                                                rootBase = NodoUTA
                                            End If
                                        Next
                                    End With
                                    With Edificio.Accumuli
                                        For a As Integer = 0 To .Count - 1
                                            If .Item(a).Stato <> "STATODIFATTO" Then Continue For
                                            'Se utilizzato da un impianto solare
                                            If .Item(a).boolUtilizzatoDaSistemaSolareTermico_2013 Then Continue For
                                            ' Only service C is accepted here; HW is not a valid
                                            ' match in this branch.
                                            If .Item(a).GUID_SI_C = Edificio.SistemiImpiantistici_C.Item(ic).GUID And
                                                .Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then

                                                Dim NodoACC As New DevComponents.Tree.Node()
                                                NodoACC.Text = "SOL"
                                                NodoACC.Expanded = True
                                                NodoACC.Style = stileAC
                                                NodoACC.Name = "A|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C(ic).GUID & "|" & a.ToString & "|" & .Item(a).GUID
                                                NodoACC.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoACC)
                                                rootBase = NodoACC
                                            End If
                                        Next
                                    End With
                                    'Gen Solare Termico
                                    With Edificio.Accumuli
                                        ' Second pass over Accumuli, keeping only solar-flagged
                                        ' accumulators linked through GUID_SI_C with service C.
                                        For a As Integer = 0 To .Count - 1
                                            If .Item(a).Stato <> "STATODIFATTO" Then Continue For
                                            'Se utilizzato da un impianto solare
                                            If Not .Item(a).boolUtilizzatoDaSistemaSolareTermico_2013 Then Continue For
                                            If .Item(a).GUID_SI_C = Edificio.SistemiImpiantistici_C.Item(ic).GUID And .Item(a).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                                                Dim NodoACC As New DevComponents.Tree.Node()
                                                NodoACC.Text = "SOL"
                                                NodoACC.Expanded = True
                                                NodoACC.Style = stileAC
                                                NodoACC.Name = "A|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C.Item(ic).GUID & "|" & a.ToString & "|" & .Item(a).GUID
                                                NodoACC.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoACC)
                                                rootBase = NodoACC
                                            End If
                                        Next
                                    End With
                                    'CENTRALE FRIGORIFERA
                                    With Edificio.CentraliTermiche
                                        For g As Integer = 0 To .Count - 1
                                            If .Item(g).Stato <> "STATODIFATTO" Then Continue For
                                            ' Only the first generation unit with matching
                                            ' GUID_SI_C and service C is added, as a leaf under
                                            ' the current rootBase.
                                            If .Item(g).GUID_SI_C = Edificio.SistemiImpiantistici_C.Item(ic).GUID And .Item(g).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                                                Dim NodoGen As New DevComponents.Tree.Node()
                                                Dim s As String = .Item(g).Text.Replace("Sistema di generazione", "")
                                                NodoGen.Text = "CT"
                                                NodoGen.Expanded = True
                                                NodoGen.Style = stileCE
                                                NodoGen.Name = "G|" & z.ToString & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona & "|" & Progetto.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR & "|" & ic.ToString & "|" & Edificio.SistemiImpiantistici_C.Item(ic).GUID & "|" & g.ToString & "|" & .Item(g).GUID
                                                NodoGen.DragDropEnabled = False
                                                rootBase.Nodes.Add(NodoGen)
                                                Exit For
                                            End If
                                        Next
                                    End With
                                Next
                        End Select
                    Next
                    ' Leaves the unit loop once the selected unit and all its zones are built, so
                    ' no later units are examined.
                    Exit For
                End With
            Next
        End With

        Me.TreeGX1.EndUpdate()
        ' Zoom is reset to 1 so the rebuilt tree is shown at normal scale whatever zoom was set
        ' before.
        Me.TreeGX1.Zoom = 1
        TreeGX1.Visible = True
        ' Hiding the panel and showing the tree reverses the swap made at the start of the method.
        PanelProgressBar.Visible = False
        TreeGX1.Refresh()

    End Sub

End Class
