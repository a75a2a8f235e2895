' Rebuilds the zone tree from the current building and project data, in layers: buildings,
' real-estate units, climatized zones with their rooms, and the three groups of bordering zones.
' Each layer is drawn only when its filter menu item is checked. Parents are found by the
' pipe-separated names given to the nodes built earlier, so node names act as keys. Ventilation
' data for each room is read through one database connection, opened on first need and closed
' after the zone loop. The old selection is restored by node name, then sorting, the filter panel
' and the selection-dependent refresh run after the tree update ends.
Imports Termolog.Archivi.Edificio
Imports DevComponents.AdvTree
Imports System.Data.SqlServerCe
Imports Termolog.Archivi

Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' MantieniSelezione re-selects the node that was selected before the rebuild, matched by name.
    ''' nonSelezionare stops every automatic selection except that restore.
    ''' </summary>
    Public Sub Carica_Griglia_2014(Optional ByVal MantieniSelezione As Boolean = False, Optional ByVal nonSelezionare As Boolean = False)

        ' Any runtime error skips only the failing statement and execution goes on, so a partly
        ' built tree is still finished, shown and refreshed.
        On Error Resume Next

        ' Without a building object there is nothing to draw, and the existing tree is left
        ' untouched.
        If ClGlobal.edificio Is Nothing Then Exit Sub

        pModificataAperturaChiusuraZone = False

        Sorta()

        ' Stays True for the whole rebuild and is set back to False only just before the selection
        ' is restored.
        pEsci = True



        Dim nomeSelezione As String = ""
        ' Node names are captured before the nodes are disposed, because names are rebuilt
        ' identically and so can find the equivalent new node later.
        If MantieniSelezione AndAlso AdvTree1.SelectedNode IsNot Nothing Then nomeSelezione = AdvTree1.SelectedNode.Name

        ' BeginUpdate pairs with EndUpdate near the end, so all additions are drawn once.
        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()

        If EdificiToolStripMenuItem.Checked = True Then

            For i As Integer = 0 To ClGlobal.edificio.Edifici.Count - 1

                Dim quanteUI As Integer = 0
                ' Counts the units whose Edificio field equals this building's GUID. For example,
                ' three units pointing at one building give quanteUI = 3, which adds the extra
                ' cell below.
                For k As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If ClGlobal.edificio.UnitàImmobiliari(k).Edificio = ClGlobal.edificio.Edifici(i).GUID Then
                        quanteUI = quanteUI + 1
                    End If
                Next


                Dim nodoEdificio As New Node
                nodoEdificio.Text = ClGlobal.edificio.Edifici(i).Nome & String.Format("<br/><font color=""Gray"">{0}</font>", ClGlobal.edificio.Edifici(i).Città.ToString)

                If quanteUI > 1 Then
                    ' Added only when the building holds more than one unit. With a single unit
                    ' the building row has no second cell.
                    Dim cellaTS As Cell = New Cell("Tabelle SV<br/><font color=""Gray"" size=""-1"">Clicca per visualizzare</font>")
                    nodoEdificio.Cells.Add(cellaTS)
                End If


                nodoEdificio.Tag = 0
                ' Format "EE|guid|guid|". Unit and zone lookups rebuild exactly this string to
                ' find the building, so the format must not change on one side only.
                nodoEdificio.Name = String.Format("EE|{0}|{1}|", ClGlobal.edificio.Edifici(i).GUID, ClGlobal.edificio.Edifici(i).GUID)
                nodoEdificio.Image = Archivi.My.Resources.edificio_16

                nodoEdificio.Style = pStileBoldConBordo
                nodoEdificio.DragDropEnabled = False

                nodoEdificio.FullRowBackground = True

                ' Expansion follows the stored closed flag of the building.
                nodoEdificio.Expanded = Not ClGlobal.edificio.Edifici(i).Chiusa

                AdvTree1.Nodes.Add(nodoEdificio)
            Next
        End If

        If UnitàImmobiliariToolStripMenuItem.Checked = True Then
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                Dim nodoUI As New Node
                nodoUI.Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
                nodoUI.Cells.Add(New Cell(ClGlobal.edificio.UnitàImmobiliari(i).Dati_Aggiuntivi.Visura))
                nodoUI.Tag = 0
                ' Format "UI|unitGuid|unitGuid|buildingGuid|". Zones search for their unit with
                ' this same string, including the building GUID.
                nodoUI.Name = String.Format("UI|{0}|{1}|{2}|", ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.edificio.UnitàImmobiliari(i).Edificio)
                nodoUI.Image = Archivi.My.Resources.edificio_16
                nodoUI.DragDropEnabled = False
                nodoUI.FullRowBackground = True

                nodoUI.Expanded = Not ClGlobal.edificio.UnitàImmobiliari(i).Chiusa


                ' A unit nests under its building only when it has a building GUID and buildings
                ' are shown. Otherwise it becomes a bordered root node.
                If ClGlobal.edificio.UnitàImmobiliari(i).Edificio <> "" AndAlso EdificiToolStripMenuItem.Checked = True Then
                    Dim nomeNodoEdificio As String = String.Format("EE|{0}|{1}|", ClGlobal.edificio.UnitàImmobiliari(i).Edificio, ClGlobal.edificio.UnitàImmobiliari(i).Edificio)
                    Dim nodoEdificio As Node = AdvTree1.FindNodeByName(nomeNodoEdificio)


                    ' A building GUID with no matching building node still leaves the unit visible
                    ' at root level, though with the unbordered style.
                    If nodoEdificio Is Nothing Then
                        AdvTree1.Nodes.Add(nodoUI)
                    Else
                        nodoEdificio.Nodes.Add(nodoUI)
                    End If
                    nodoUI.Style = pStileBoldSenzaBordo
                Else
                    AdvTree1.Nodes.Add(nodoUI)
                    nodoUI.Style = pStileBoldConBordo
                End If

            Next
        End If


        ' Reset here and filled with the name of the first zone, room and bordering zone created
        ' below. An empty value means none was built.
        pName_PrimoLocale = ""
        pName_PrimaZona = ""
        pName_PrimaZonaNON = ""

        Dim zrCorrente As clZonaRiscaldata_11300 = Nothing

        Dim percorsoZonaRiscaldata As String = ""
        Dim cn As SqlCeConnection = Nothing

        If ZoneClimatizzateToolStripMenuItem.Checked = True Then

            ' Zones are read 1-based, from 1 to gb_numZone. Zero zones skip the whole block.
            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone


                Dim ZoneClimatizzate As TERMOLOG.Archivi.clProprietaProgetto.TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(i)

                ' An empty unit GUID is replaced by the first unit's GUID, so such zones are
                ' placed under the first unit.
                If ZoneClimatizzate.GUIDUI_ZR = "" Then
                    ZoneClimatizzate.GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(0).GUID
                End If


                Dim nodoZonaCl As New Node
                nodoZonaCl.Text = ZoneClimatizzate.Nome
                ' Tag holds the 1-based zone index as text, unlike the 0 used for building and
                ' unit nodes.
                nodoZonaCl.Tag = i.ToString
                nodoZonaCl.Style = pStileBoldSenzaBordo

                ' Format "ZO|unitGuid|unitGuid|zoneGuid|".
                nodoZonaCl.Name = String.Format("ZO|{0}|{1}|{2}|", ZoneClimatizzate.GUIDUI_ZR, ZoneClimatizzate.GUIDUI_ZR, ZoneClimatizzate.GUIDZona)
                nodoZonaCl.Image = Archivi.My.Resources.generica_TV

                percorsoZonaRiscaldata = " [H"

                If ZoneClimatizzate.ACSassente = False AndAlso prog.EdificioNonDotatoDiImpianto_ACS_2013 = False Then percorsoZonaRiscaldata &= "{0}W"
                If ZoneClimatizzate.RAFFassente = False AndAlso prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then percorsoZonaRiscaldata &= "{0}C"
                ' A trailing asterisk marks ventilation controlled by the zone.
                If prog.EdificioNonDotatoDiImpianto_VENT_2013 = False Then percorsoZonaRiscaldata &= IIf(ZoneClimatizzate.VentilazioneZona = True, "{0}V*", "{0}V")

                Dim bEdifRes As Boolean = ZoneClimatizzate.E_Residenziale(prog)
                If bEdifRes = False Then
                    If prog.EdificioNonDotatoDiImpianto_ILL_2013 = False Then percorsoZonaRiscaldata &= IIf(ZoneClimatizzate.illuminazioneZona = True, "{0}L*", "{0}L")

                    If prog.EdificioNonDotatoDiImpianto_TRA_2013 = False Then percorsoZonaRiscaldata &= "{0}T"
                End If
                percorsoZonaRiscaldata &= "]"
                ' Worked example: a residential zone with hot water, no cooling and
                ' zone-controlled ventilation gives " [H{0}W{0}V*]", which becomes " [H·W·V*]".
                percorsoZonaRiscaldata = String.Format(percorsoZonaRiscaldata, "·")

                ' Cell 1 joins the classification code with the service summary, for example a
                ' code followed by " [H·W·V*]".
                nodoZonaCl.Cells.Add(New Cell(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(ZoneClimatizzate.Classificazione) & percorsoZonaRiscaldata))
                ' The tooltip explaining the asterisk is added only when the summary contains one.
                If percorsoZonaRiscaldata.Contains("*") = True Then
                    nodoZonaCl.Cells(1).ShowToolTips = True
                    nodoZonaCl.Cells(1).Tooltip = " * = ventilazione o illuminazione controllate dalla zona"
                End If
                ' Cell 1 keeps the useful area as a raw number beside its formatted text.
                nodoZonaCl.Cells(1).Tag = ZoneClimatizzate.SUtile
                nodoZonaCl.Expanded = Not ZoneClimatizzate.Chiusa
                nodoZonaCl.Tooltip = My.Resources.CLIC_per_visualizzare_e_modifi
                If pName_PrimaZona = "" Then pName_PrimaZona = nodoZonaCl.Name


                ' Looks for the unit node anywhere in the tree, rebuilding the UI name with the
                ' building GUID taken from the unit list. If there is not exactly one match, it
                ' tries the building node, and after that the root.
                Dim nodoUI_zc() As Node = AdvTree1.Nodes.Find(String.Format("UI|{0}|{1}|{2}|", ZoneClimatizzate.GUIDUI_ZR, ZoneClimatizzate.GUIDUI_ZR, ClGlobal.edificio.UnitàImmobiliari.Find(ZoneClimatizzate.GUIDUI_ZR).Edificio), True)
                If nodoUI_zc.Length = 1 Then
                    nodoUI_zc(0).Nodes.Add(nodoZonaCl)
                Else
                    Dim nodoEdZc() As Node = AdvTree1.Nodes.Find(String.Format("EE|{0}|{1}|", ClGlobal.edificio.UnitàImmobiliari.Find(ZoneClimatizzate.GUIDUI_ZR).Edificio, ClGlobal.edificio.UnitàImmobiliari.Find(ZoneClimatizzate.GUIDUI_ZR).Edificio), True)
                    If nodoEdZc.Length = 1 Then
                        nodoEdZc(0).Nodes.Add(nodoZonaCl)
                    Else
                        AdvTree1.Nodes.Add(nodoZonaCl)
                    End If

                End If

                ' Room ventilation is read only when the building has ventilation. The connection
                ' is opened once and reused by every later zone.
                If prog.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
                    If cn Is Nothing Then cn = Archivi.ClGlobal.ApriConnessioneDB(False)
                    ' Gets the shared connection and zrCorrente. The ventilation cells below read
                    ' zrCorrente's room and branch collections.
                    RecuperaZonaDaDB(ZoneClimatizzate.id, zrCorrente, cn)
                End If
                If LocaliToolStripMenuItem.Checked = True Then
                    ' Rooms are 1-based in the zone arrays but 0-based in zrCorrente.collLocali,
                    ' hence the index - 1 used further down.
                    For index As Integer = 1 To ZoneClimatizzate.numLoc
                        Dim nodoLoc As New Node

                        nodoLoc.Text = ZoneClimatizzate.Locali_Nomi(index) : nodoLoc.Tag = 0
                        ' Format "LO|unitGuid|unitGuid|zoneGuid|zoneId|roomId|roomIndex|". It
                        ' carries both the database ids and the 1-based position.
                        nodoLoc.Name = String.Format("LO|{0}|{1}|{2}|{3}|{4}|{5}|", ZoneClimatizzate.GUIDUI_ZR, ZoneClimatizzate.GUIDUI_ZR, ZoneClimatizzate.GUIDZona, ZoneClimatizzate.id.ToString, ZoneClimatizzate.idLocale(index), index.ToString)
                        nodoLoc.DragDropEnabled = False

                        nodoLoc.Image = Archivi.My.Resources.generica_TV

                        ' Cell 1 shows the area, formatted as "Su=12.5 m²" for 12.5, while the Tag
                        ' on the next line keeps the number itself.
                        nodoLoc.Cells.Add(New Cell(String.Format("Su={0}", ZoneClimatizzate.Locali_Sutile(index).ToString("#,##0.0 m²"))))
                        nodoLoc.Cells(1).Tag = ZoneClimatizzate.Locali_Sutile(index)
                        nodoLoc.Cells(0).Images.Image = Archivi.My.Resources.generica_TV
                        nodoLoc.Cells(0).ImageAlignment = eCellPartAlignment.NearCenter
                        nodoLoc.Cells(0).Images.AutoDispose = True

                        ' Cells 2, 3 and 4 are the heating, cooling and ventilation period
                        ' columns. Each starts with the natural-ventilation icon and a default
                        ' tooltip, and mechanical ventilation replaces them below.
                        nodoLoc.Cells.Add(New Cell(" "))
                        nodoLoc.Cells.Add(New Cell(" "))
                        nodoLoc.Cells.Add(New Cell(" "))


                        nodoLoc.Cells(2).Tooltip = My.Resources.Periodo_riscaldamento_ventilaz
                        nodoLoc.Cells(2).Images.Image = Archivi.My.Resources.ventilazione_naturale_16
                        nodoLoc.Cells(3).Tooltip = My.Resources.Periodo_raffrescamento_ventila
                        nodoLoc.Cells(3).Images.Image = Archivi.My.Resources.ventilazione_naturale_16
                        nodoLoc.Cells(4).Tooltip = My.Resources.Periodo_ventilazione_ventilazi
                        nodoLoc.Cells(4).Images.Image = Archivi.My.Resources.ventilazione_naturale_16

                        If prog.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
                            nodoLoc.Cells(2).ShowToolTips = True
                            ' Looks up the heating service for this room. If there is no such
                            ' service, or it is not mechanical, the natural defaults stay in
                            ' place.
                            Dim ventServ As Archivi.Edificio.clLocale_Ventilazione_Servizio = (zrCorrente.collLocali(index - 1).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento))
                            If ventServ IsNot Nothing Then
                                If ventServ.boolVentilazioneMeccanica = True Then
                                    ' A non-negative type appends its enum description to the
                                    ' tooltip. Types 0 and 1 get the mechanical icon, and type 2
                                    ' gets the air-duct icon.
                                    If ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione >= 0 Then
                                        nodoLoc.Cells(2).Tooltip = My.Resources.Periodo_riscaldamento & TERMOLOG.Archivi.Globale.GetEnumDescription(ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione)
                                    End If
                                    Select Case ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione

                                        Case 0, 1
                                            nodoLoc.Cells(2).Images.Image = Archivi.My.Resources.ventilazione_meccanica_risc_16

                                        Case 2
                                            nodoLoc.Cells(2).Images.Image = Archivi.My.Resources.aeraulico_caldo_16
                                            Dim almenoUno As Boolean = False
                                            ' For type 2, every active heating branch of
                                            ' "STATODIFATTO" is scanned for this flow's GUID. Exit
                                            ' For leaves only the inner loop, but once almenoUno
                                            ' is True it stays True.
                                            For Each ram As cl_Ramificazione_H In zrCorrente.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                                For Each guidPortS As String In ram.listaGUID_PortateAriaMeccaniche
                                                    If guidPortS = ventServ.PortataDiretta.GUID Then
                                                        almenoUno = True : Exit For
                                                    End If
                                                Next
                                            Next
                                            ' A flow linked to no branch gets the half icon, and
                                            ' the tooltip notes that it is not connected.
                                            If almenoUno = False Then
                                                nodoLoc.Cells(2).Images.Image = Archivi.My.Resources.aeraulico_caldo_16_meta
                                                nodoLoc.Cells(2).Tooltip &= My.Resources._portata_non_collegata_a_nessu
                                            End If
                                    End Select

                                End If

                            End If
                            ' The same checks for the cooling service, drawn in cell 3 against the
                            ' active cooling branches.
                            ventServ = (zrCorrente.collLocali(index - 1).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento))
                            If ventServ IsNot Nothing Then
                                If ventServ.boolVentilazioneMeccanica = True Then
                                    If ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione >= 0 Then
                                        nodoLoc.Cells(3).Tooltip = My.Resources.Periodo_raffrescamento & TERMOLOG.Archivi.Globale.GetEnumDescription(ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione)
                                    End If
                                    Select Case ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione

                                        Case 0, 1
                                            nodoLoc.Cells(3).Images.Image = Archivi.My.Resources.ventilazione_meccanica_raffr_16

                                        Case 2
                                            nodoLoc.Cells(3).Images.Image = Archivi.My.Resources.aeraulico_freddo_16
                                            Dim almenoUno As Boolean = False
                                            For Each ram As cl_Ramificazione_C In zrCorrente.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                                For Each guidPortS As String In ram.listaGUID_PortateAriaMeccaniche
                                                    If guidPortS = ventServ.PortataDiretta.GUID Then
                                                        almenoUno = True : Exit For
                                                    End If
                                                Next
                                            Next
                                            If almenoUno = False Then
                                                nodoLoc.Cells(3).Images.Image = Archivi.My.Resources.aeraulico_freddo_16_meta
                                                nodoLoc.Cells(3).Tooltip &= My.Resources._portata_non_collegata_a_nessu
                                            End If

                                    End Select
                                End If
                            End If
                            ' The ventilation service for cell 4 picks only an icon for type 2,
                            ' with no check against any branch.
                            ventServ = (zrCorrente.collLocali(index - 1).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione))
                            If ventServ IsNot Nothing Then
                                If ventServ.boolVentilazioneMeccanica = True Then
                                    If ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione >= 0 Then
                                        nodoLoc.Cells(4).Tooltip = My.Resources.Periodo_ventilazione & TERMOLOG.Archivi.Globale.GetEnumDescription(ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione)
                                    End If
                                    Select Case ventServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione

                                        Case 0, 1
                                            nodoLoc.Cells(4).Images.Image = Archivi.My.Resources.ventilazione_meccanica_vent_16

                                        Case 2
                                            nodoLoc.Cells(4).Images.Image = Archivi.My.Resources.aeraulico_ventilazione


                                    End Select
                                End If
                            End If

                        End If

                        ' The alignment and AutoDispose settings apply to cells 2 to 4 whether or
                        ' not ventilation data was read.
                        nodoLoc.Cells(2).ImageAlignment = eCellPartAlignment.Center
                        nodoLoc.Cells(2).Images.AutoDispose = True
                        nodoLoc.Cells(3).ImageAlignment = eCellPartAlignment.Center
                        nodoLoc.Cells(3).Images.AutoDispose = True
                        nodoLoc.Cells(4).ImageAlignment = eCellPartAlignment.Center
                        nodoLoc.Cells(4).Images.AutoDispose = True


                        nodoZonaCl.Nodes.Add(nodoLoc)
                        If pName_PrimoLocale = "" Then pName_PrimoLocale = nodoLoc.Name

                    Next
                End If
            Next

            ' Closes the connection only if some zone opened it.
            If cn IsNot Nothing Then clHelperDBSqlCE.ChiudiDB(cn)
        End If

        ' The three group nodes are always created and cannot be selected. Bordering zones are
        ' then sorted into them by type.
        Dim nodoZNR, nodoSS, nodoZAC, nodoZC As Node

        nodoZNR = New Node
        nodoZNR.Text = My.Resources.Ambienti_confinanti_non_riscal
        nodoZNR.Style = pStileBoldSenzaBordo
        nodoZNR.Tag = 0
        ' Group names "Z1", "Z2" and "Z3" carry empty GUID fields.
        nodoZNR.Name = String.Format("Z1|{0}|{1}|{2}|", "", "", "")
        nodoZNR.ImageIndex = 1
        nodoZNR.DragDropEnabled = False
        nodoZNR.Selectable = False
        AdvTree1.Nodes.Add(nodoZNR)

        nodoSS = New Node
        nodoSS.Style = pStileBoldSenzaBordo
        nodoSS.Text = My.Resources.Serre_solari
        nodoSS.Tag = 0
        nodoSS.Name = String.Format("Z2|{0}|{1}|{2}|", "", "", "")
        nodoSS.ImageIndex = 1
        nodoSS.DragDropEnabled = False
        nodoSS.Selectable = False

        AdvTree1.Nodes.Add(nodoSS)


        nodoZAC = New Node
        nodoZAC.Style = pStileBoldSenzaBordo
        nodoZAC.Text = My.Resources.Ambienti_confinanti_riscaldati
        nodoZAC.Tag = 0
        nodoZAC.Name = String.Format("Z3|{0}|{1}|{2}|", "", "", "")
        nodoZAC.ImageIndex = 1
        nodoZAC.DragDropEnabled = False
        nodoZAC.Selectable = False
        AdvTree1.Nodes.Add(nodoZAC)

        ' Bordering zones are read 1-based. Their Tag is the negated index, so the third zone gets
        ' "-3", which keeps it distinct from climatized zones with positive tags.
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numZoneNon
            Dim zn As TERMOLOG.Archivi.clProprietaProgetto.TIPO_ZONE = prog.IstanzaProprieta.gb_ZoneNon(i)
            nodoZC = New Node
            nodoZC.Text = zn.Nome : nodoZC.Tag = (0 - i).ToString
            ' Format "ZN|||zoneGuid|". Only the zone GUID is filled.
            nodoZC.Name = String.Format("ZN|{0}|{1}|{2}|", "", "", zn.GUIDZona)
            nodoZC.Image = Archivi.My.Resources.generica_TV
            nodoZC.Tooltip = My.Resources.CLIC_per_visualizzare_e_modifi
            nodoZC.DragDropEnabled = False

            If pName_PrimaZonaNON = "" Then pName_PrimaZonaNON = nodoZC.Name

            ' An unheated zone shows its ltr,x factor, a sunspace its net volume, and a heated
            ' neighbour its classification code. Any other type is never added to any group.
            Select Case zn.TipoZNR
                Case Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                    nodoZC.Cells.Add(New Cell(String.Format("ltr,x={0}", zn.btrxZNR.ToString("N1"))))
                    nodoZC.Cells(1).Tag = zn.btrxZNR

                    nodoZNR.Nodes.Add(nodoZC)
                Case Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE
                    nodoZC.Cells.Add(New Cell(String.Format("Vn={0} m³", zn.VNetto.ToString("N1"))))
                    nodoZC.Cells(1).Tag = zn.VNetto

                    nodoSS.Nodes.Add(nodoZC)
                Case Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE
                    nodoZC.Cells.Add(New Cell(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(CType(zn.Classificazione, clProgetto.E_CLASSIFICAZIONE))))
                    nodoZAC.Nodes.Add(nodoZC)
            End Select


        Next

        ' A group stays hidden when it has no children. Its expansion comes from the project's
        ' closed flags.
        nodoZNR.Visible = nodoZNR.Nodes.Count > 0 : nodoZNR.Expanded = Not prog.IstanzaProprieta.ZNCChiuse
        nodoSS.Visible = nodoSS.Nodes.Count > 0 : nodoSS.Expanded = Not prog.IstanzaProprieta.SSChiuse
        nodoZAC.Visible = nodoZAC.Nodes.Count > 0 : nodoZAC.Expanded = Not prog.IstanzaProprieta.ZACChiuse


        pEsci = False

        ' First restores the pre-rebuild selection by name. Failing that, it uses the last
        ' selected node name, but only when an element id is set and selection is allowed.
        If MantieniSelezione And nomeSelezione <> "" Then
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(nomeSelezione)
        Else
            If ultimoNodoSelezionato IsNot Nothing And ultimoNodoSelezionato <> "" Then

                If Id_ElementoSelezionato <> 0 AndAlso Not nonSelezionare = True Then

                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(ultimoNodoSelezionato)

                End If
            End If
        End If
        ' If nothing is selected yet, it selects the first child of the first building, or else
        ' the first root node. On an empty tree the failing statement is skipped.
        If AdvTree1.SelectedNode Is Nothing AndAlso Not (nonSelezionare = True) Then
            If AdvTree1.Nodes(0).Name.StartsWith("EE") Then AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0) Else AdvTree1.SelectedNode = AdvTree1.Nodes(0)
        End If

        ' EndUpdate closes the BeginUpdate above. Sorting runs only after the tree is complete and
        ' drawn.
        AdvTree1.Columns(1).Visible = True
        AdvTree1.EndUpdate()
        AdvTree1.Refresh()
        SortaZoneLocali()

        ' The filter panel appears whenever at least one of the four level filters is unchecked.
        PanelFiltro.Visible = (EdificiToolStripMenuItem.Checked = False OrElse UnitàImmobiliariToolStripMenuItem.Checked = False OrElse
                               ZoneClimatizzateToolStripMenuItem.Checked = False) OrElse LocaliToolStripMenuItem.Checked = False

        ' Sets the panel order in the left split panel: the filter panel at index 1 and the tool
        ' strip at index 2.
        SplitContainerPrincipale.Panel1.Controls.SetChildIndex(PanelFiltro, 1)
        SplitContainerPrincipale.Panel1.Controls.SetChildIndex(PanelFiltro, 1)
        SplitContainerPrincipale.Panel1.Controls.SetChildIndex(ToolStrip1, 2)

        ' Runs the selection-dependent refresh once the new tree and selection are in place.
        Refresh_cosa_ho_selezionato(Nothing)

    End Sub


End Class
