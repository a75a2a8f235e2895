' Rebuilds the building tree control from the current project for the current level, in one of two
' layouts chosen by OttimizzaPerImpianti. The plant layout lists plant objects under category
' folders and lists rooms grouped by unit and zone, with area and power totals. The structures
' layout files each structure of the level under a folder for its type, nests room structures
' under heated zones, and adds group, direction and typology folders. Before clearing the tree the
' method records which roots and plant category folders are expanded and which node is selected,
' then restores both after rebuilding. Node names are a one-character prefix plus a GUID or value,
' and the method uses them itself with Find and FindNodeByName to locate parents while nesting
' children.
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ElementiGrafici
Imports E_TIPO_OGGETTO_DISPERSIONI = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Rebuilds the whole tree on each call rather than patching it. Expansion and selection are
    ''' saved from the old nodes first and reapplied afterwards. The plant branch reads pImpianto,
    ''' while the structures branch reads progettoCorrente zones and the structures of pEdificio's
    ''' current level.
    ''' </summary>
    Public Sub Edificio_AggiornaAlbero()
        ' With Resume Next, any statement that throws is skipped and execution carries on, so a
        ' failed lookup or index does not abort the rebuild, and EndUpdate at the end is still
        ' reached.
        On Error Resume Next

        ' Without an open project nothing is touched, not even the level label.
        If Not pProgettoAperto Then Exit Sub
        Dim pIDZona As String = ""
        Dim pMessaggio As String = ""

        ' The level label and the path shown in it are refreshed before the tab check below, so
        ' they stay current even when the tree itself is not rebuilt.
        lblLivello.Dock = DockStyle.Fill
        Edificio_AggiornaFilo()
        lblLivello.Cursor = Cursors.Hand


        ' Typologies are recomputed on every call, whichever right-hand group is selected, before
        ' the early exit below.
        pEdificio.RicavaTipologie()

        ' The tree is rebuilt only while item 0 of the right group bar is selected. Otherwise the
        ' method returns here with the old nodes left in place.
        If GroupBarDestra.SelectedItem <> 0 Then Exit Sub


        ' The selected node's Name is kept so the same logical element can be reselected by name
        ' after all nodes are disposed and recreated.
        If AdvTree1.SelectedNode IsNot Nothing Then pIDZona = AdvTree1.SelectedNode.Name
        ' Names of the unheated zones, read from the 1-based gb_ZoneNon array, are collected once
        ' and passed to every structure's Analizza call in the structures layout.
        Dim ZoneNonVerticali As New List(Of String)
        If progettoCorrente IsNot Nothing Then
            For NN As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon

                ZoneNonVerticali.Add(progettoCorrente.IstanzaProprieta.gb_ZoneNon(NN).Nome)
            Next
        End If


        ' The flag array is sized to the current root count. An empty tree gives a zero-length
        ' array, so the restore at the end expands no root.
        Dim pExpended(AdvTree1.Nodes.Count - 1) As Boolean


        ' Expansion is saved by root index, and the restore loop near the end reads it back by the
        ' same index.
        For NN As Integer = 0 To AdvTree1.Nodes.Count - 1
            pExpended(NN) = AdvTree1.Nodes(NN).Expanded
        Next

        ' Holds the expansion state of the children of the "X0" root, by position, in plant mode.
        ' Only the first eight slots are read back, one per category folder, in the order those
        ' folders are added under "X0".
        Dim pExpended2(20) As Boolean
        Dim pNodoRoot As Node

        If OttimizzaPerImpianti Then
            ' Find with False searches only the top-level nodes, so this matches the "X0" root
            ' created by the previous plant-mode rebuild.
            If AdvTree1.Nodes.Find("X0", False).Length > 0 Then
                pNodoRoot = AdvTree1.Nodes.Find("X0", False)(0)

                If pNodoRoot IsNot Nothing Then

                    For NN As Integer = 0 To pNodoRoot.Nodes.Count - 1
                        pExpended2(NN) = pNodoRoot.Nodes.Item(NN).Expanded

                    Next
                End If
            End If
        End If


        ' BeginUpdate suspends repainting while the nodes are rebuilt. It is paired with the
        ' EndUpdate as the last statement of the method.
        AdvTree1.BeginUpdate()

        ' All old nodes are removed and disposed, so any state wanted from them must already have
        ' been copied out above.
        AdvTree1.ClearAndDisposeAllNodes()


        Dim nodeUnita As Node
        Dim nodeEdificio As Node
        Dim nodeGeneratore As Node
        Dim nodeCollettore As Node
        Dim nodeTubo As Node
        Dim nodeRadiatori As Node
        Dim nodeVentilconvettore As Node
        Dim nodePannelli As Node
        Dim nodeAdduzioni As Node
        Dim nodeAltro As Node
        Dim pNodoNew As Node

        ' Plant layout: two roots, "U0" for units and rooms and "X0" for plant objects by
        ' category.
        If OttimizzaPerImpianti Then

            ' A third column is added only when exactly two exist, so repeated rebuilds do not
            ' keep adding columns. The third cell of each row and the width set on Columns.Item(2)
            ' depend on it.
            If AdvTree1.Columns.Count = 2 Then
                AdvTree1.Columns.Add(New ColumnHeader)
            End If

            nodeUnita = New Node("Unità")
            nodeUnita.Image = Archivi.My.Resources.Folder_16x16
            nodeUnita.Name = "U0"
            nodeUnita.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Unità
            AdvTree1.Nodes.Add(nodeUnita)

            ' Named "X0" so the next rebuild can find this root and save the expansion of its
            ' category folders.
            nodeEdificio = New Node("Impianto")
            nodeEdificio.Image = Archivi.My.Resources.Folder_16x16
            nodeEdificio.Name = "X0"
            nodeEdificio.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Impianto
            AdvTree1.Nodes.Add(nodeEdificio)

            ' The eight category folders are added in a fixed order: generators, collectors,
            ' pipes, radiators, fan coils, panels, supply lines, others. pExpended2 is saved and
            ' restored by this order.
            nodeGeneratore = New Node("Generatori")
            nodeGeneratore.Image = Archivi.My.Resources.Folder_16x16
            nodeGeneratore.Name = "G0"
            nodeGeneratore.Tag = 1
            nodeEdificio.Nodes.Add(nodeGeneratore)

            nodeCollettore = New Node("Collettori")
            nodeCollettore.Image = Archivi.My.Resources.Folder_16x16
            nodeCollettore.Name = "C0"
            nodeCollettore.Tag = 1
            nodeEdificio.Nodes.Add(nodeCollettore)

            nodeTubo = New Node("Tubi")
            nodeTubo.Image = Archivi.My.Resources.Folder_16x16
            nodeTubo.Name = "T0"
            nodeTubo.Tag = 1
            nodeEdificio.Nodes.Add(nodeTubo)

            nodeRadiatori = New Node("Radiatori")
            nodeRadiatori.Image = Archivi.My.Resources.Folder_16x16
            nodeRadiatori.Name = "R0"
            nodeRadiatori.Tag = 1
            nodeEdificio.Nodes.Add(nodeRadiatori)

            nodeVentilconvettore = New Node("Ventilconvettori")
            nodeVentilconvettore.Image = Archivi.My.Resources.Folder_16x16
            nodeVentilconvettore.Name = "V0"
            nodeVentilconvettore.Tag = 1
            nodeEdificio.Nodes.Add(nodeVentilconvettore)

            nodePannelli = New Node("Pannelli")
            nodePannelli.Image = Archivi.My.Resources.Folder_16x16
            nodePannelli.Name = "P0"
            nodePannelli.Tag = 1
            nodeEdificio.Nodes.Add(nodePannelli)

            nodeAdduzioni = New Node("Adduzioni")
            nodeAdduzioni.Image = Archivi.My.Resources.Folder_16x16
            nodeAdduzioni.Name = "A0"
            nodeAdduzioni.Tag = 1
            nodeEdificio.Nodes.Add(nodeAdduzioni)

            nodeAltro = New Node("Altri componenti")
            nodeAltro.Image = Archivi.My.Resources.Folder_16x16
            nodeAltro.Name = "Z0"
            nodeAltro.Tag = 1
            nodeEdificio.Nodes.Add(nodeAltro)

            ' One counter per category, indexed differently from the folder order: 0 collectors, 1
            ' pipes, 2 radiators, 3 fan coils, 4 panels, 5 supply lines, 6 others, 7 generators.
            Dim pNumOggetti(7) As Integer
            ' nLiv first holds the current level's Nome, because plant objects record their level
            ' by name. Further down it is reassigned to the level GUID for filtering rooms.
            Dim nLiv As String = Me.pEdificio.Livelli.Item(Livelli_LivelloCorrente).Nome
            For NN As Integer = 0 To Me.pImpianto.collOggetti.Count - 1

                Dim pOggetto As clClasseBase = Me.pImpianto.collOggetti.Item(NN)

                ' The comparison ignores case, so an object whose Livello is "piano 1" is listed
                ' on a level named "Piano 1". Objects on other levels get no node at all.
                If Not (String.Equals(pOggetto.istanzaDisegno.Livello, nLiv, StringComparison.InvariantCultureIgnoreCase)) Then
                    Continue For
                End If

                Dim nodeUTemp As New Node(pOggetto.codice)
                ' IIf evaluates both branches and returns Object, and the image is picked from
                ' ImageList2 by the object's lock flag.
                nodeUTemp.Image = ImageList2.Images.Item(IIf(pOggetto.istanzaDisegno.Bloccato, 1, 12))


                ' Non-generator objects whose drawing Link is -1 get a different image and a
                ' tooltip from resources. This overrides the lock-based image set just above.
                If pOggetto.istanzaDisegno.Link = -1 AndAlso pOggetto.TipoOggetto <> clClasseBase.E_TIPO_OGGETTO.Generatore Then
                    nodeUTemp.Image = ImageList2.Images(15)
                    nodeUTemp.Tooltip = My.Resources.L_elemento_ha_portata_nulla_no
                End If
                ' The object's GUID is the node name, which is what selection restore matches, and
                ' Tag keeps the object's index in collOggetti.
                nodeUTemp.Name = pOggetto.GUID
                nodeUTemp.Tag = NN

                ' Each recognised type adds up to two extra cells after the text cell.
                ' Cells.Item(2) is therefore the third cell, and it is right-aligned through
                ' pStileDestra.
                Select Case pOggetto.TipoOggetto
                    Case clClasseBase.E_TIPO_OGGETTO.Collettore
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clCollettore).Materiale))
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clCollettore).DiametroCommerciale))
                        nodeUTemp.Cells.Item(2).StyleNormal = pStileDestra

                        nodeCollettore.Nodes.Add(nodeUTemp)
                        pNumOggetti(0) += 1
                    Case clClasseBase.E_TIPO_OGGETTO.Generatore
                        ' Both temperatures are formatted with "0 °C", so a Tf of 70.4 shows "70
                        ' °C" and a DeltaTemp of 10 shows "∆T 10 °C". Generators do not get the
                        ' right-aligned style.
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clGeneratore).istanzaDisegno.Tf.ToString("0 °C")))
                        nodeUTemp.Cells.Add(New Cell("∆T " & CType(pOggetto, clGeneratore).istanzaDisegno.DeltaTemp.ToString("0 °C")))

                        nodeGeneratore.Nodes.Add(nodeUTemp)
                        pNumOggetti(7) += 1
                    Case clClasseBase.E_TIPO_OGGETTO.Tubo
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clTubo).Materiale))
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clTubo).Diametro))
                        nodeUTemp.Cells.Item(2).StyleNormal = pStileDestra

                        nodeTubo.Nodes.Add(nodeUTemp)
                        pNumOggetti(1) += 1

                    Case clClasseBase.E_TIPO_OGGETTO.Radiatore


                        ' The room is looked up by the radiator's GUID_Locale. When no room
                        ' matches, the second cell reads "non assegnato" instead of a room name.
                        Dim pLocale As clLocaleImpianti = Me.pImpianto.collLocali.Find(CType(pOggetto, clRadiatore).GUID_Locale)
                        If pLocale IsNot Nothing Then
                            nodeUTemp.Cells.Add(New Cell(pLocale.NomeLocale))
                        Else
                            nodeUTemp.Cells.Add(New Cell("non assegnato"))
                        End If
                        ' Percentuale is rounded to a whole number by the "0" format, for example
                        ' 37.6 gives "38 %".
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clRadiatore).Percentuale.ToString("0") & " %"))
                        nodeUTemp.Cells.Item(2).StyleNormal = pStileDestra

                        nodeRadiatori.Nodes.Add(nodeUTemp)
                        pNumOggetti(2) += 1
                    Case clClasseBase.E_TIPO_OGGETTO.Ventilconvettore
                        Dim pLocale As clLocaleImpianti = Me.pImpianto.collLocali.Find(CType(pOggetto, clVentilconvettore).GUID_Locale)
                        If pLocale IsNot Nothing Then
                            nodeUTemp.Cells.Add(New Cell(pLocale.NomeLocale))
                        Else
                            nodeUTemp.Cells.Add(New Cell("non assegnato"))
                        End If
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clVentilconvettore).Percentuale.ToString("0") & " %"))
                        nodeUTemp.Cells.Item(2).StyleNormal = pStileDestra

                        nodeVentilconvettore.Nodes.Add(nodeUTemp)
                        pNumOggetti(3) += 1
                    Case clClasseBase.E_TIPO_OGGETTO.Pannello
                        Dim pLocale As clLocaleImpianti = Me.pImpianto.collLocali.Find(CType(pOggetto, clPannello).GUID_Locale)
                        If pLocale IsNot Nothing Then
                            nodeUTemp.Cells.Add(New Cell(pLocale.NomeLocale))
                        Else
                            nodeUTemp.Cells.Add(New Cell("non assegnato"))
                        End If
                        nodeUTemp.Cells.Add(New Cell(CType(pOggetto, clPannello).Percentuale.ToString("0") & " %"))
                        nodeUTemp.Cells.Item(2).StyleNormal = pStileDestra

                        nodePannelli.Nodes.Add(nodeUTemp)
                        pNumOggetti(4) += 1
                    ' Supply lines and uncategorised objects get no extra cells, so their rows
                    ' show only the code.
                    Case clClasseBase.E_TIPO_OGGETTO.Adduzione

                        nodeAdduzioni.Nodes.Add(nodeUTemp)
                        pNumOggetti(5) += 1
                    Case Else
                        nodeAltro.Nodes.Add(nodeUTemp)
                        pNumOggetti(6) += 1

                End Select

            Next

            ' A category with objects gets an extra cell with its count, for example three
            ' collectors give " [3]". An empty category folder is hidden rather than removed.
            If pNumOggetti(0) > 0 Then
                nodeCollettore.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(0).ToString)))
            Else
                nodeCollettore.Visible = False
            End If

            If pNumOggetti(1) > 0 Then
                nodeTubo.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(1).ToString)))
            Else
                nodeTubo.Visible = False
            End If

            If pNumOggetti(2) > 0 Then
                nodeRadiatori.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(2).ToString)))
            Else
                nodeRadiatori.Visible = False

            End If
            If pNumOggetti(3) > 0 Then
                nodeVentilconvettore.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(3).ToString)))
            Else
                nodeVentilconvettore.Visible = False

            End If

            If pNumOggetti(4) > 0 Then
                nodePannelli.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(4).ToString)))
            Else
                nodePannelli.Visible = False

            End If

            If pNumOggetti(5) > 0 Then
                nodeAdduzioni.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(5).ToString)))
            Else
                nodeAdduzioni.Visible = False

            End If

            If pNumOggetti(6) > 0 Then
                nodeAltro.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(6).ToString)))
            Else
                nodeAltro.Visible = False

            End If

            If pNumOggetti(7) > 0 Then
                nodeGeneratore.Cells.Add(New Cell(String.Format(" [{0}]", pNumOggetti(7).ToString)))
            Else
                nodeGeneratore.Visible = False
            End If

            ' Restores category expansion by child position under "X0": slot 0 is generators, then
            ' collectors, pipes, radiators, fan coils, panels, supply lines and others.
            If pExpended2(0) Then
                nodeGeneratore.Expand()
            End If

            If pExpended2(1) Then
                nodeCollettore.Expand()
            End If
            If pExpended2(2) Then
                nodeTubo.Expand()
            End If

            If pExpended2(3) Then
                nodeRadiatori.Expand()
            End If
            If pExpended2(4) Then
                nodeVentilconvettore.Expand()
            End If
            If pExpended2(5) Then
                nodePannelli.Expand()
            End If
            If pExpended2(6) Then
                nodeAdduzioni.Expand()
            End If
            If pExpended2(7) Then
                nodeAltro.Expand()
            End If

            ' Armonizza is called after the plant objects are listed and before the rooms are read
            ' from collLocali.
            Me.pImpianto.Armonizza()

            nLiv = Me.pEdificio.Livelli.Item(Livelli_LivelloCorrente).GUID
            ' pDizUnita maps a unit GUID to the distinct zone names of its rooms on this level.
            ' pUnita maps the unit GUID to the first room seen for it, which supplies the unit's
            ' name, node GUID and expansion flags. For example, rooms A (unit u1, zone Z1), B (u1,
            ' Z1) and C (u1, Z2) give u1 → [Z1, Z2] and u1 → A.
            Dim pDizUnita As New Dictionary(Of String, List(Of String))
            Dim pUnita As New Dictionary(Of String, clLocaleImpianti)
            For NN As Integer = 0 To Me.pImpianto.collLocali.Count - 1

                ' Rooms are filtered by level GUID, while plant objects above are filtered by
                ' level name. The same filter is applied again in the next loop, which is what
                ' guarantees that each room's zone node exists there.
                If Not (String.Equals(Me.pImpianto.collLocali.Item(NN).GUIDLivello, nLiv, StringComparison.InvariantCultureIgnoreCase)) Then
                    Continue For
                End If
                If Not pDizUnita.ContainsKey(Me.pImpianto.collLocali.Item(NN).GUIDUnita) Then
                    pDizUnita.Add(Me.pImpianto.collLocali.Item(NN).GUIDUnita, New List(Of String))
                End If

                If Not pDizUnita.Item(Me.pImpianto.collLocali.Item(NN).GUIDUnita).Contains(Me.pImpianto.collLocali.Item(NN).NomeZona) Then
                    pDizUnita.Item(Me.pImpianto.collLocali.Item(NN).GUIDUnita).Add(Me.pImpianto.collLocali.Item(NN).NomeZona)
                End If


                If Not pUnita.ContainsKey(Me.pImpianto.collLocali.Item(NN).GUIDUnita) Then
                    pUnita.Add(Me.pImpianto.collLocali.Item(NN).GUIDUnita, Me.pImpianto.collLocali.Item(NN))
                End If


            Next


            For Each itUni In pUnita

                Dim nodeUI As New Node(itUni.Value.Unita)
                nodeUI.Image = Archivi.My.Resources.edificio_16
                ' The unit node is named after the representative room's GUID, not the unit GUID.
                ' The totals loop below looks it up with the same value.
                nodeUI.Name = "UI|" & itUni.Value.GUID
                nodeUI.Tag = -2

                nodeUnita.Nodes.Add(nodeUI)
                ' Expansion is taken from the representative room's flags, and the same Zonaperta
                ' flag is applied to every zone of that unit.
                nodeUI.Expanded = itUni.Value.UnitaAperta

                For Each itUniz In pDizUnita.Item(itUni.Key)

                    Dim nodeZona As New Node(itUniz)
                    nodeZona.Image = Archivi.My.Resources.generica_TV_2
                    ' The name "ZONA|" & unit GUID & "|" & zone name is the key the room loop uses
                    ' to find the parent. Zone names are deduplicated per unit above, so each key
                    ' appears once.
                    nodeZona.Name = "ZONA|" & itUni.Value.GUIDUnita & "|" & itUniz
                    nodeZona.Tag = -1
                    nodeZona.Expanded = itUni.Value.Zonaperta
                    nodeUI.Nodes.Add(nodeZona)

                Next

            Next

            Dim pSommeW As New Dictionary(Of String, Double)
            Dim pSommeArea As New Dictionary(Of String, Double)

            For NN As Integer = 0 To Me.pImpianto.collLocali.Count - 1

                If Not (String.Equals(Me.pImpianto.collLocali.Item(NN).GUIDLivello, nLiv, StringComparison.InvariantCultureIgnoreCase)) Then
                    Continue For
                End If

                ' The lookup searches by full name. Every room passing the level filter had its
                ' unit and zone added in the previous loop, so its parent zone node is there.
                Dim nodeTemp2 As Node = AdvTree1.FindNodeByName(("ZONA|" & Me.pImpianto.collLocali.Item(NN).GUIDUnita & "|" & Me.pImpianto.collLocali.Item(NN).NomeZona))

                Dim nodeUTemp As New Node(Me.pImpianto.collLocali.Item(NN).NomeLocale)

                nodeUTemp.Cells.Add(New Cell(Me.pImpianto.collLocali.Item(NN).Area.ToString("0 m²")))
                nodeUTemp.Cells.Add(New Cell(Me.pImpianto.collLocali.Item(NN).Watt.ToString("0 W")))
                nodeUTemp.Cells.Item(1).StyleNormal = pStileDestra
                nodeUTemp.Cells.Item(2).StyleNormal = pStileDestra


                nodeUTemp.Image = Archivi.My.Resources.locale_16
                ' Room nodes use the "LOCA|" prefix, and Tag keeps the room's index in collLocali.
                nodeUTemp.Name = "LOCA|" & Me.pImpianto.collLocali.Item(NN).GUID
                nodeUTemp.Tag = NN
                nodeUTemp.Tooltip = nodeUTemp.Text

                nodeTemp2.Nodes.Add(nodeUTemp)


                ' Power and area are totalled per unit GUID for the unit rows. For example, rooms
                ' of 12.4 m² / 800 W and 20 m² / 1150 W give "32 m²" and "1950 W".
                If pSommeW.ContainsKey(Me.pImpianto.collLocali.Item(NN).GUIDUnita) = False Then
                    pSommeW.Add(Me.pImpianto.collLocali.Item(NN).GUIDUnita, 0.0)
                End If

                pSommeW.Item(Me.pImpianto.collLocali.Item(NN).GUIDUnita) += Me.pImpianto.collLocali.Item(NN).Watt


                If pSommeArea.ContainsKey(Me.pImpianto.collLocali.Item(NN).GUIDUnita) = False Then
                    pSommeArea.Add(Me.pImpianto.collLocali.Item(NN).GUIDUnita, 0.0)
                End If

                pSommeArea.Item(Me.pImpianto.collLocali.Item(NN).GUIDUnita) += Me.pImpianto.collLocali.Item(NN).Area


            Next

            For Each itUni In pUnita
                ' Every unit in pUnita has at least one room on this level, so both sums have an
                ' entry for its GUID.
                pNodoNew = AdvTree1.FindNodeByName("UI|" & itUni.Value.GUID)

                pNodoNew.Cells.Add(New Cell(pSommeArea.Item(itUni.Value.GUIDUnita).ToString("0 m²")))
                pNodoNew.Cells.Add(New Cell(pSommeW.Item(itUni.Value.GUIDUnita).ToString("0 W")))
                pNodoNew.Cells.Item(1).StyleNormal = pStileDestra
                pNodoNew.Cells.Item(2).StyleNormal = pStileDestra

            Next
            ' Columns 1 and 2 get 80 and 60 pixels. Column 0 is then resized to fill the rest: for
            ' a tree 400 wide with a 17-pixel scrollbar, 400 - 17 - 140 - 5 = 238.
            AdvTree1.Columns.Item(0).Width.Absolute = 160
            AdvTree1.Columns.Item(1).Width.Absolute = 80
            AdvTree1.Columns.Item(2).Width.Absolute = 60

            AdvTree1.Columns.Item(0).Width.Absolute = Me.AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - 140 - 5
        Else

            ' Structures layout: a fixed list of roots, one per structure type or listing, added
            ' in this order on every rebuild. Each root's Tag holds the structure type it lists,
            ' or -1.
            Dim nodeRoot As New Node
            nodeRoot.Text = My.Resources.String17
            nodeRoot.Image = Archivi.My.Resources.Folder_16x16
            nodeRoot.Name = "R0"
            nodeRoot.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Unità
            AdvTree1.Nodes.Add(nodeRoot)

            ' Unheated zones are listed under this root, keyed by "^" plus the zone GUID, so
            ' structures belonging to them can be nested there later.
            Dim nodeLocali As New Node
            nodeLocali.Text = My.Resources.String18
            nodeLocali.Image = Archivi.My.Resources.Folder_16x16
            nodeLocali.Name = "L0"
            nodeLocali.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Locale
            AdvTree1.Nodes.Add(nodeLocali)

            ' Room structures are listed here by type, in addition to appearing under their heated
            ' zone in the first root.
            Dim nodeBlocchi As New Node
            nodeBlocchi.Text = My.Resources.String19
            nodeBlocchi.Image = Archivi.My.Resources.Folder_16x16
            nodeBlocchi.Name = "B0"
            nodeBlocchi.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Locale
            AdvTree1.Nodes.Add(nodeBlocchi)

            Dim nodeParete As New Node
            nodeParete.Text = My.Resources.String20
            nodeParete.Image = Archivi.My.Resources.Folder_16x16
            nodeParete.Name = "L0"
            nodeParete.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete
            AdvTree1.Nodes.Add(nodeParete)

            Dim nodeCopertura As New Node
            nodeCopertura.Text = My.Resources.String21
            nodeCopertura.Image = Archivi.My.Resources.Folder_16x16
            nodeCopertura.Name = "L0"
            nodeCopertura.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura
            AdvTree1.Nodes.Add(nodeCopertura)

            Dim nodePilotis As New Node
            nodePilotis.Text = My.Resources.String22
            nodePilotis.Image = Archivi.My.Resources.Folder_16x16
            nodePilotis.Name = "L0"
            nodePilotis.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilotis
            AdvTree1.Nodes.Add(nodePilotis)


            Dim nodeFinestre As New Node
            nodeFinestre.Text = My.Resources.String23
            nodeFinestre.Image = Archivi.My.Resources.Folder_16x16
            nodeFinestre.Name = "L0"
            nodeFinestre.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pareti_Trasparenti
            AdvTree1.Nodes.Add(nodeFinestre)

            Dim nodePareteDivisoria As New Node
            nodePareteDivisoria.Text = My.Resources.String24
            nodePareteDivisoria.Image = Archivi.My.Resources.Folder_16x16
            nodePareteDivisoria.Name = "L0"
            nodePareteDivisoria.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete_divisoria
            AdvTree1.Nodes.Add(nodePareteDivisoria)


            Dim nodeSolaio As New Node
            nodeSolaio.Text = My.Resources.String25
            nodeSolaio.Image = Archivi.My.Resources.Folder_16x16
            nodeSolaio.Name = "L0"
            nodeSolaio.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Solaio
            AdvTree1.Nodes.Add(nodeSolaio)

            Dim nodeAperture As New Node
            nodeAperture.Text = My.Resources.String26
            nodeAperture.Image = Archivi.My.Resources.Folder_16x16
            nodeAperture.Name = "L0"
            nodeAperture.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario
            AdvTree1.Nodes.Add(nodeAperture)

            Dim nodePonteTermico As New Node
            nodePonteTermico.Text = My.Resources.String27
            nodePonteTermico.Image = Archivi.My.Resources.Folder_16x16
            nodePonteTermico.Name = "L0"
            nodePonteTermico.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteEsterno
            AdvTree1.Nodes.Add(nodePonteTermico)


            Dim nodePonteTermicoInterno As New Node
            nodePonteTermicoInterno.Text = My.Resources.String28
            nodePonteTermicoInterno.Image = Archivi.My.Resources.Folder_16x16
            nodePonteTermicoInterno.Name = "L0"
            nodePonteTermicoInterno.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteInterno
            AdvTree1.Nodes.Add(nodePonteTermicoInterno)


            Dim nodeSerramento As New Node
            nodeSerramento.Text = My.Resources.String29
            nodeSerramento.Image = Archivi.My.Resources.Folder_16x16
            nodeSerramento.Name = "L0"
            nodeSerramento.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Serramento
            AdvTree1.Nodes.Add(nodeSerramento)


            Dim nodeLa As New Node
            nodeLa.Text = My.Resources.String30
            nodeLa.Image = Archivi.My.Resources.Folder_16x16
            nodeLa.Name = "L0"
            nodeLa.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Location_Annex
            AdvTree1.Nodes.Add(nodeLa)


            Dim nodemurocontroterra As New Node
            nodemurocontroterra.Text = My.Resources.String31
            nodemurocontroterra.Image = Archivi.My.Resources.Folder_16x16
            nodemurocontroterra.Name = "L0"
            nodemurocontroterra.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete_contro_terra
            AdvTree1.Nodes.Add(nodemurocontroterra)

            Dim nodeControssoffitto As New Node
            nodeControssoffitto.Text = My.Resources.String32
            nodeControssoffitto.Image = Archivi.My.Resources.Folder_16x16
            nodeControssoffitto.Name = "L0"
            nodeControssoffitto.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Controsoffito
            AdvTree1.Nodes.Add(nodeControssoffitto)

            Dim nodeAggettiInclinati As New Node
            nodeAggettiInclinati.Text = "Aggetti inclinati"
            nodeAggettiInclinati.Image = Archivi.My.Resources.Folder_16x16
            nodeAggettiInclinati.Name = "L0"
            nodeAggettiInclinati.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_inclinato
            AdvTree1.Nodes.Add(nodeAggettiInclinati)


            Dim nodeAlberi As New Node
            nodeAlberi.Text = "Alberi"
            nodeAlberi.Image = Archivi.My.Resources.Folder_16x16
            nodeAlberi.Name = "L0"
            nodeAlberi.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tree
            AdvTree1.Nodes.Add(nodeAlberi)

            Dim nodePilastri As New Node
            nodePilastri.Text = "Pilastri"
            nodePilastri.Image = Archivi.My.Resources.Folder_16x16
            nodePilastri.Name = "L0"
            nodePilastri.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro
            AdvTree1.Nodes.Add(nodePilastri)

            Dim nodeParapetto As New Node
            nodeParapetto.Text = "Parapetti"
            nodeParapetto.Image = Archivi.My.Resources.Folder_16x16
            nodeParapetto.Name = "L0"
            nodeParapetto.Tag = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parapetto
            AdvTree1.Nodes.Add(nodeParapetto)


            ' These roots and the probe root use the "#", "^" and "£" prefixes with Tag -1, unlike
            ' the type roots before them.
            Dim nodePannelliFV As New Node
            nodePannelliFV.Text = "Pannelli fotovoltaici"
            nodePannelliFV.Image = Archivi.My.Resources.Folder_16x16
            nodePannelliFV.Name = "#0"
            nodePannelliFV.Tag = -1
            AdvTree1.Nodes.Add(nodePannelliFV)

            Dim nodePannelliTermici As New Node
            nodePannelliTermici.Text = "Pannelli termici"
            nodePannelliTermici.Image = Archivi.My.Resources.Folder_16x16
            nodePannelliTermici.Name = "^0"
            nodePannelliTermici.Tag = -1
            AdvTree1.Nodes.Add(nodePannelliTermici)


            Dim nodeSonde As New Node
            nodeSonde.Text = My.Resources.String33
            nodeSonde.Image = Archivi.My.Resources.Folder_16x16
            nodeSonde.Name = "£0"
            nodeSonde.Tag = -1
            AdvTree1.Nodes.Add(nodeSonde)


            ' Holds the zone GUID most recently resolved. It is shared by the probe step in the
            ' first structures loop and by the room attachment in the second.
            Dim pIDZonaInNodo As String = ""

            If progettoCorrente IsNot Nothing Then

                Dim node As New Node
                Dim nodeTemp As Node

                ' Heated zones are 1-based from 1 to gb_numZone. Each gets a node named "Z" plus
                ' its zone GUID, with Tag set to its index, under the first root.
                For NN As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    node = New Node
                    node.Text = progettoCorrente.IstanzaProprieta.gb_Zone(NN).Nome
                    node.Image = Archivi.My.Resources.Folder_16x16
                    node.Name = "Z" & progettoCorrente.IstanzaProprieta.gb_Zone(NN).GUIDZona
                    node.Tag = NN
                    nodeRoot.Nodes.Add(node)
                Next

                Dim pIDZonaNVInt As Integer = 0

                ' First pass over the level's structures: room structures go under their heated
                ' zone, unheated-zone structures go under the unheated-zones root, and probes are
                ' listed.
                For NN As Integer = 0 To Me.pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Count - 1


                    Dim pStrut As Struttura = Me.pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(NN)
                    Select Case pStrut.Tipo
                        Case E_TIPO_OGGETTO_DISPERSIONI.Locale

                            pIDZonaInNodo = progettoCorrente.IstanzaProprieta.GetGUIDZona(pStrut.idZona)

                            ' The search is recursive. If no zone node carries the resolved GUID,
                            ' Continue For skips the structure entirely, including the probe step
                            ' below.
                            Dim nodes() As Node = AdvTree1.Nodes.Find("Z" & pIDZonaInNodo, True)
                            If nodes Is Nothing OrElse nodes.Length = 0 Then Continue For

                            nodeTemp = nodes(0)

                            node = New Node

                            node.Text = pStrut.Codice
                            node.Image = ImageList2.Images.Item(IIf(pStrut.Grafica.Bloccato, 1, 12))
                            ' The "S" plus GUID name lets the second pass find this room node and
                            ' nest the structures that belong to the room under it.
                            node.Name = "S" & pStrut.GUID
                            node.Tag = pStrut.Tipo
                            nodeTemp.Nodes.Add(node)


                        Case E_TIPO_OGGETTO_DISPERSIONI.Zona_non_riscaldata
                            Dim idZona As String = ""
                            pIDZonaNVInt = 0

                            ' Linear search of the 1-based unheated zones by id. The first match
                            ' supplies the display name and GUID, and its index becomes the node's
                            ' Tag.
                            For NV As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                                If progettoCorrente.IstanzaProprieta.gb_ZoneNon(NV).id = pStrut.idZona Then

                                    idZona = progettoCorrente.IstanzaProprieta.gb_ZoneNon(NV).Nome
                                    pIDZonaInNodo = progettoCorrente.IstanzaProprieta.gb_ZoneNon(NV).GUIDZona
                                    pIDZonaNVInt = NV


                                    Exit For
                                End If
                            Next

                            ' If no unheated zone matches, the node shows the structure's code and
                            ' takes a newly generated GUID. Its "^" name then matches none of the
                            ' zone GUIDs used for nesting later, and its Tag stays 0.
                            If pIDZonaNVInt = 0 Then
                                idZona = pStrut.Codice
                                pIDZonaInNodo = System.Guid.NewGuid.ToString

                            End If

                            node = New Node

                            node.Text = idZona
                            node.Image = ImageList2.Images.Item(IIf(pStrut.Grafica.Bloccato, 1, 12))
                            node.Name = "^" & pIDZonaInNodo
                            node.Tag = pIDZonaNVInt
                            nodeLocali.Nodes.Add(node)

                    End Select


                    ' A probe node takes its name from the value last assigned to pIDZonaInNodo,
                    ' which for room and unheated-zone structures is the zone resolved just above.
                    ' Tag keeps the structure's index in Strutture.
                    If pStrut.Sonda Then
                        node = New Node

                        node.Text = pStrut.Codice
                        node.Image = ImageList2.Images(12)
                        node.Name = "£" & pIDZonaInNodo
                        node.Tag = NN
                        nodeSonde.Nodes.Add(node)

                    End If

                Next


            End If


            ' The three dictionaries act as sets of distinct non-empty Gruppo, Verso and Tipologia
            ' values, with key and value equal.
            Dim pCollLayerVerso As New Dictionary(Of String, String)
            Dim pCollLayerGruppi As New Dictionary(Of String, String)
            Dim pCollLayerTipologia As New Dictionary(Of String, String)
            ' Second pass over the same structures: each structure gets a node under its type root
            ' and copies under the rooms listed in its GUIDLocale.
            For NN As Integer = 0 To Me.pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Count - 1
                Dim pStruttura As Struttura = Me.pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(NN)

                If pStruttura.Grafica.Gruppo <> "" AndAlso pCollLayerGruppi.ContainsKey(pStruttura.Grafica.Gruppo) = False Then
                    pCollLayerGruppi.Add(pStruttura.Grafica.Gruppo, pStruttura.Grafica.Gruppo)
                End If
                If pStruttura.Tipologia <> "" AndAlso pCollLayerTipologia.ContainsKey(pStruttura.Tipologia) = False Then
                    pCollLayerTipologia.Add(pStruttura.Tipologia, pStruttura.Tipologia)
                End If

                If pStruttura.Verso <> "" AndAlso pCollLayerVerso.ContainsKey(pStruttura.Verso) = False Then
                    pCollLayerVerso.Add(pStruttura.Verso, pStruttura.Verso)
                End If

                Dim node As New Node

                ' The text is "code - name", with " [bloccato]" appended when locked. The tooltip
                ' embeds U formatted with Formattazione.FormatU.
                node.Text = String.Format("{0} - {1}", pStruttura.Codice, pStruttura.Nome)
                If pStruttura.Grafica.Bloccato Then
                    node.Text &= " [bloccato]"
                End If
                node.Image = ImageList2.Images.Item(IIf(pStruttura.Grafica.Bloccato, 1, 12))
                node.Name = "S" & pStruttura.GUID
                node.Tag = pStruttura.Tipo
                node.Tooltip = String.Format(My.Resources.U_0_DOPPIO_CLIC_per_modificare, pStruttura.U.ToString(Formattazione.FormatU))

                ' Doors share the window-and-door root with Serramento. Any type without a case,
                ' including unheated-zone structures, reaches Case Else and gets no node here.
                Select Case pStruttura.Tipo
                    Case E_TIPO_OGGETTO_DISPERSIONI.Serramento
                        nodeSerramento.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Parete
                        nodeParete.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Copertura
                        nodeCopertura.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Pilotis
                        nodePilotis.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Pareti_Trasparenti
                        nodeFinestre.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Parete_divisoria
                        nodePareteDivisoria.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Solaio
                        nodeSolaio.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Lucernario
                        nodeAperture.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Porta
                        nodeSerramento.Nodes.Add(node)

                    Case E_TIPO_OGGETTO_DISPERSIONI.PonteEsterno
                        nodePonteTermico.Nodes.Add(node)
                        ' For both kinds of thermal bridge, a non-empty GUIDStrutturaAssociata
                        ' selects between two images from ImageList2 and the matching associated
                        ' or not-associated tooltip.
                        If pStruttura.GUIDStrutturaAssociata <> "" Then

                            node.Image = ImageList2.Images(22)
                            node.Tooltip = My.Resources.Ponte_termico_associato
                        Else

                            node.Image = ImageList2.Images(23)
                            node.Tooltip = My.Resources.Ponte_termico_non_associato
                        End If
                    Case E_TIPO_OGGETTO_DISPERSIONI.PonteInterno
                        nodePonteTermicoInterno.Nodes.Add(node)
                        If pStruttura.GUIDStrutturaAssociata <> "" Then

                            node.Image = ImageList2.Images(22)
                            node.Tooltip = My.Resources.Ponte_termico_associato
                        Else

                            node.Image = ImageList2.Images(23)
                            node.Tooltip = My.Resources.Ponte_termico_non_associato
                        End If

                    Case E_TIPO_OGGETTO_DISPERSIONI.Location_Annex
                        nodeLa.Nodes.Add(node)
                    Case E_TIPO_OGGETTO_DISPERSIONI.Parete_contro_terra
                        nodemurocontroterra.Nodes.Add(node)

                    Case E_TIPO_OGGETTO_DISPERSIONI.Controsoffito
                        nodeControssoffitto.Nodes.Add(node)

                    Case E_TIPO_OGGETTO_DISPERSIONI.Aggetto_inclinato
                        nodeAggettiInclinati.Nodes.Add(node)


                    Case E_TIPO_OGGETTO_DISPERSIONI.PannelliFotovoltaici
                        nodePannelliFV.Nodes.Add(node)

                    Case E_TIPO_OGGETTO_DISPERSIONI.PannelliTermici
                        nodePannelliTermici.Nodes.Add(node)

                    Case E_TIPO_OGGETTO_DISPERSIONI.Locale
                        nodeBlocchi.Nodes.Add(node)


                    Case E_TIPO_OGGETTO_DISPERSIONI.Tree
                        nodeAlberi.Nodes.Add(node)

                    Case E_TIPO_OGGETTO_DISPERSIONI.Pilastro
                        nodePilastri.Nodes.Add(node)

                    Case E_TIPO_OGGETTO_DISPERSIONI.Parapetto
                        nodeParapetto.Nodes.Add(node)
                    Case Else
                        ' Continue For also skips the lock note, analysis and room attachment
                        ' below, so structures of unlisted types appear nowhere in this pass.
                        Continue For

                End Select

                If pStruttura.Grafica.Bloccato Then
                    node.Tooltip &= My.Resources._struttura_protetta_da_modific
                End If

                If Not pSostenibilita Then

                    pMessaggio = pStruttura.Analizza(False, ZoneNonVerticali)
                End If
                ' A non-empty message from Analizza replaces the image and the entire tooltip,
                ' including the U text and the lock note set above.
                If pMessaggio <> "" Then
                    node.Image = ImageList2.Images(15)
                    node.Tooltip = pMessaggio
                End If
                If pStruttura.GUIDLocale <> "" Then

                    ' GUIDLocale is a ";"-separated list, so "a;;b;" yields the entries a and b,
                    ' with the empty pieces skipped.
                    Dim pGUIDLocali() As String = pStruttura.GUIDLocale.Split(";")

                    For NL As Integer = 0 To pGUIDLocali.Length - 1
                        If pGUIDLocali(NL) = "" Then Continue For
                        ' A negative IDZNR marks a structure of an unheated zone, whose 1-based
                        ' index is its absolute value, so -2 looks up unheated zone 2. A list
                        ' entry is used only when it equals that zone's GUID.
                        If pStruttura.IDZNR < 0 Then

                            pIDZonaInNodo = progettoCorrente.IstanzaProprieta.GetGUIDZonaNon(Math.Abs(pStruttura.IDZNR))
                            If pGUIDLocali(NL) <> pIDZonaInNodo Then Continue For

                            If pIDZonaInNodo = "" Then Continue For

                            Dim PZNA As String = "^" & pIDZonaInNodo
                            Dim nodeTemp2 As Node = AdvTree1.FindNodeByName(PZNA)
                            If nodeTemp2 Is Nothing Then Continue For

                            ' A copy is added so the original stays under its type root. The copy
                            ' keeps the same Name, which is why name searches can return more than
                            ' one node. The parent's image then becomes a folder.
                            nodeTemp2.Nodes.Add(node.Copy)
                            nodeTemp2.Image = Archivi.My.Resources.Folder_16x16

                        Else
                            ' Heated case: the structure's zone must resolve to a GUID and have a
                            ' "Z" node. The copy then goes under the room structure node "S" plus
                            ' the list entry, built in the first pass.
                            pIDZonaInNodo = progettoCorrente.IstanzaProprieta.GetGUIDZona(pStruttura.idZona)
                            If pIDZonaInNodo = "" Then Continue For

                            Dim PZNA As String = "Z" & pIDZonaInNodo
                            Dim PLNCA As String = "S" & pGUIDLocali(NL)

                            Dim nodeTemp2 As Node = AdvTree1.FindNodeByName(PZNA)
                            If nodeTemp2 Is Nothing Then Continue For
                            nodeTemp2 = AdvTree1.FindNodeByName(PLNCA)
                            If nodeTemp2 Is Nothing Then Continue For
                            nodeTemp2.Nodes.Add(node.Copy)
                            nodeTemp2.Image = Archivi.My.Resources.Folder_16x16
                        End If
                    Next

                End If

            Next

            ' A group value may hold several names separated by ";". They are split, empty pieces
            ' dropped, and duplicates merged. The sorted dictionary orders them by key, so "A;B"
            ' and "B;C" give A, B, C.
            Dim pCollNomeGruppi As New SortedDictionary(Of String, String)
            For Each it As KeyValuePair(Of String, String) In pCollLayerGruppi
                Dim pNomi() As String = it.Value.Split(";")

                For NV As Integer = 0 To pNomi.Length - 1
                    If pNomi(NV) = "" Then Continue For
                    If pCollNomeGruppi.ContainsKey(pNomi(NV)) = False Then
                        pCollNomeGruppi.Add(pNomi(NV), pNomi(NV))
                    End If
                Next
            Next

            ' The group, direction and typology roots come after all the fixed roots. Their child
            ' nodes use the "=", "ç" and "ì" prefixes with Tag -12.
            Dim nodeGruppi As New Node
            nodeGruppi.Text = My.Resources.Gruppi
            nodeGruppi.Image = Archivi.My.Resources.Folder_16x16
            nodeGruppi.Name = "W0"
            nodeGruppi.Tag = E_TIPO_OGGETTO_DISPERSIONI.Gruppi
            AdvTree1.Nodes.Add(nodeGruppi)

            For Each it As KeyValuePair(Of String, String) In pCollNomeGruppi
                Dim nodeG As New Node
                nodeG.Text = it.Value
                nodeG.Image = ImageList2.Images(12)
                nodeG.Name = "=" & it.Value
                nodeG.Tag = -12
                nodeG.Tooltip = My.Resources.CLIC_per_selezionare_gli_eleme

                nodeGruppi.Nodes.Add(nodeG)
            Next

            Dim nodeLayerVerso As New Node
            nodeLayerVerso.Text = My.Resources.Verso_dispersione
            nodeLayerVerso.Image = Archivi.My.Resources.Folder_16x16
            nodeLayerVerso.Name = "Q0"
            nodeLayerVerso.Tag = E_TIPO_OGGETTO_DISPERSIONI.Verso
            AdvTree1.Nodes.Add(nodeLayerVerso)
            ' Direction and typology values are listed as collected, unsorted. The empty check
            ' repeats the filter already applied while collecting.
            For Each it As KeyValuePair(Of String, String) In pCollLayerVerso
                If it.Value = "" Then Continue For
                Dim nodeG As New Node
                nodeG.Text = it.Value
                nodeG.Image = ImageList2.Images(12)
                nodeG.Name = "ç" & it.Value
                nodeG.Tag = -12
                nodeG.Tooltip = My.Resources.CLIC_per_selezionare_gli_eleme0

                nodeLayerVerso.Nodes.Add(nodeG)

            Next
            Dim nodeLayerTipologia As New Node
            nodeLayerTipologia.Text = My.Resources.Tipologia
            nodeLayerTipologia.Image = Archivi.My.Resources.Folder_16x16
            nodeLayerTipologia.Name = "ù0"
            nodeLayerTipologia.Tag = E_TIPO_OGGETTO_DISPERSIONI.tipologia
            AdvTree1.Nodes.Add(nodeLayerTipologia)
            For Each it As KeyValuePair(Of String, String) In pCollLayerTipologia
                If it.Value = "" Then Continue For
                Dim nodeG As New Node
                nodeG.Text = it.Value
                nodeG.Image = ImageList2.Images(12)
                nodeG.Name = "ì" & it.Value
                nodeG.Tag = -12
                nodeG.Tooltip = My.Resources.CLIC_per_selezionare_gli_eleme1

                nodeLayerTipologia.Nodes.Add(nodeG)

            Next

        End If

        ' Root expansion is restored by position, so the roots must be added in the same order on
        ' every rebuild. Roots beyond the saved count keep their default state, while the count
        ' suffix and the hiding of empty roots apply to every root.
        If AdvTree1.Nodes.Count > 0 Then
            For NN As Integer = 0 To AdvTree1.Nodes.Count - 1
                If NN < pExpended.Length AndAlso pExpended(NN) Then
                    AdvTree1.Nodes(NN).Expand()
                End If

                ' In the plant layout each category folder already has its count cell and empty
                ' folders were hidden, so this suffix step applies only to the structures layout.
                ' For example, a root with 4 direct children gets " [4]" appended to its text.
                If Not OttimizzaPerImpianti Then
                    If AdvTree1.Nodes(NN).Nodes.Count > 0 Then

                        AdvTree1.Nodes(NN).Text &= " [" & AdvTree1.Nodes(NN).Nodes.Count.ToString & "]"
                    Else
                        AdvTree1.Nodes(NN).Visible = False
                    End If
                End If
            Next
        End If

        If pIDZona <> "" Then
            ' The search is recursive. Because copied structure nodes share their original's name,
            ' several nodes can match, and the last one returned is selected.
            Dim np() As Node = AdvTree1.Nodes.Find(pIDZona, True)
            If np.Length > 0 Then
                ' The tree's Tag holds "A" only while the selection is assigned programmatically,
                ' and is cleared straight after.
                AdvTree1.Tag = "A"
                AdvTree1.SelectedNode = np(np.Length - 1)
                AdvTree1.SelectedNode.EnsureVisible()
                AdvTree1.Tag = ""
            End If
        End If
        AdvTree1.EndUpdate()

    End Sub


End Class
End Namespace
