' Drives the hourly-calculation results view: printing and export go to the child control on the
' selected tab, and the zone tree is built and refreshed from the global building and zone data.
' initForm registers the named node styles "stylered" and "stylenorm", and Carica_Zone and
' AggiornaZone look them up by name, so initForm has to run before the tree is filled. Carica_Zone
' builds the hierarchy: buildings, then units, then zones, then rooms. AggiornaZone only restyles
' and relabels nodes that already exist. The selection helpers find nodes through the naming
' Carica_Zone uses: a zone GUID, or a zone GUID and a room GUID joined by "_".
Imports TERMOLOG.Strumenti

Partial Public Class ctrMotoreOrario_Calcolo
	Inherits System.Windows.Forms.UserControl


	''' <summary>
	''' Routes printing to the child control shown on the selected tab. The diagrams and probe tabs
	''' have empty cases, so printing there does nothing. Under On Error Resume Next, a child call
	''' that throws is skipped without notice.
	''' </summary>
	Sub Stampa()
		On Error Resume Next
		Select Case True
			Case TabControlAdv1.SelectedTab Is TabPageDiagrammi

			Case TabControlAdv1.SelectedTab Is TabPageCalibrazione
				ctrMotoreOrario_Calibra1.Stampa()
			Case TabControlAdv1.SelectedTab Is TabPageStat
				ctrMotoreOrario_StatP1.btnStampa_Stat()
			Case TabControlAdv1.SelectedTab Is TabPageTemperature
				ctrMotoreOrario_StatT1.btnStampa_Temp()
			Case TabControlAdv1.SelectedTab Is TabPageAdvSonda
			Case TabControlAdv1.SelectedTab Is TabPageFirmaEnergetica
				ctrFirma1.Stampa()
			Case TabControlAdv1.SelectedTab Is TabPageEnergie
				ctrMotH_BilancioEnergie1.btnStampa_Energie()
		End Select
	End Sub
	''' <summary>
	''' Works like Stampa but exports, with the same tab-to-control routing and the same two tabs
	''' left without action.
	''' </summary>
	Sub Esporta()
		On Error Resume Next
		Select Case True
			Case TabControlAdv1.SelectedTab Is TabPageDiagrammi

			Case TabControlAdv1.SelectedTab Is TabPageCalibrazione
				ctrMotoreOrario_Calibra1.Esporta()
			Case TabControlAdv1.SelectedTab Is TabPageStat
				ctrMotoreOrario_StatP1.btnEsporta_Stat()
			Case TabControlAdv1.SelectedTab Is TabPageTemperature
				ctrMotoreOrario_StatT1.btnEsporta_Temp()
			Case TabControlAdv1.SelectedTab Is TabPageAdvSonda
			Case TabControlAdv1.SelectedTab Is TabPageFirmaEnergetica
				ctrFirma1.Esporta()
			Case TabControlAdv1.SelectedTab Is TabPageEnergie
				ctrMotH_BilancioEnergie1.btnEsporta_Energie()
		End Select
	End Sub
	''' <summary>
	''' Brings the diagrams tab to the front.
	''' </summary>
	Sub MostraDati()
		TabControlAdv1.SelectedTab = TabPageDiagrammi
	End Sub

	Private Sub initForm()
		' Every statement below runs even if an earlier one fails, so a missing resource or
		' tooltip call does not stop the tab setup.
		On Error Resume Next
		Archivi.helper.advTree_SistemaColori(Me.cmbZone.AdvTree, True, False, 3)
		Me.cmbZone.AdvTree.Indent = 10
		Me.cmbZone.AdvTree.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.FullRowSelect
		Me.cmbZone.AdvTree.GridColumnLines = False
		Me.cmbZone.AdvTree.GridRowLines = False
		Me.cmbZone.AdvTree.NodeSpacing = 6
		' The red style marks zones or rooms without results. Both styles share
		' Programma.fontNuovo, so only the text colour differs between them.
		Dim style As New DevComponents.DotNetBar.ElementStyle()
		style.Name = "stylered"
		style.TextColor = Color.Red
		style.Font = Programma.fontNuovo
		Me.cmbZone.AdvTree.Styles.Add(style)
		style = New DevComponents.DotNetBar.ElementStyle()
		style.Name = "stylenorm"
		style.TextColor = Color.Black
		style.Font = Programma.fontNuovo
		Me.cmbZone.AdvTree.Styles.Add(style)
		Me.CalendarDal.NascondiAnno = True
		Me.CalendarAl.NascondiAnno = True


		Me.TabControlAdv1.ShowSuperToolTips = True
		Programma.SetTooltip(TabPageAdvSonda, "SONDE", "Elenco delle sonde e dei risultati del calcolo")
		Programma.SetTooltip(Me.TabPageCalibrazione, "CALIBRAZIONE", "Calibrazione del modello energetico")
		Programma.SetTooltip(Me.TabPageDiagrammi, "DIAGRAMMI", "Diagrammi delle temperature e dei parametri calcolati")
		Programma.SetTooltip(Me.TabPageEnergie, "ENERGIE", "Energie calcolate")
		Programma.SetTooltip(Me.TabPageFirmaEnergetica, "FIRMA ENERGETICA", "Firma energetica della zona selezionata")
		Programma.SetTooltip(Me.TabPageTemperature, "TEMPERATURE", "Statistiche delle temperature calcolate")
		Programma.SetTooltip(Me.TabPageStat, "POTENZE", "Statistiche delle potenze calcolate")

		Me.TabPageDiagrammi.Image = My.Resources.dinamico_diagramma
		Me.TabPageDiagrammi.ImageSize = My.Resources.dinamico_diagramma.Size
		Me.TabPageFirmaEnergetica.Image = My.Resources.firma
		Me.TabPageFirmaEnergetica.ImageSize = My.Resources.firma.Size

		Me.TabPageCalibrazione.Image = My.Resources.dimensioni1
		Me.TabPageCalibrazione.ImageSize = My.Resources.dimensioni1.Size
		Me.TabPageStat.Image = My.Resources.dinamico_fabbisogno
		Me.TabPageStat.ImageSize = My.Resources.dinamico_fabbisogno.Size
		Me.TabPageAdvSonda.Image = My.Resources.dinamico_sonda
		Me.TabPageAdvSonda.ImageSize = My.Resources.dinamico_sonda.Size
		Me.TabPageEnergie.Image = My.Resources.dinamico_righello
		Me.TabPageEnergie.ImageSize = My.Resources.dinamico_righello.Size
		Me.TabPageTemperature.Image = My.Resources.dinamico_termometro
		Me.TabPageTemperature.ImageSize = My.Resources.dinamico_termometro.Size


		' Clearing and re-adding the pages fixes the tab order to diagrams, probes, calibration,
		' powers, energies, temperatures, energy signature, whatever order the pages had before.
		Me.TabControlAdv1.TabPages.Clear()
		Me.TabControlAdv1.TabPages.Add(Me.TabPageDiagrammi)
		Me.TabControlAdv1.TabPages.Add(Me.TabPageAdvSonda)
		Me.TabControlAdv1.TabPages.Add(Me.TabPageCalibrazione)
		Me.TabControlAdv1.TabPages.Add(Me.TabPageStat)
		Me.TabControlAdv1.TabPages.Add(Me.TabPageEnergie)
		Me.TabControlAdv1.TabPages.Add(Me.TabPageTemperature)
		Me.TabControlAdv1.TabPages.Add(Me.TabPageFirmaEnergetica)
		' The axis selectors are filled last, after the tabs exist.
		InitDiagramma()

	End Sub

	''' <summary>
	''' With both keys empty, selects the first child of the first unit under the first root node
	''' that has children. A zone key containing "_" refers to a room and selects the matching room
	''' node. The selection changes only when exactly one node matches.
	''' </summary>
	Private Sub SelezionaNodo(guidUI As String, guidZN As String)
		On Error Resume Next
		If Me.cmbZone.AdvTree.Nodes.Count = 0 Then Exit Sub
		Dim trovati As DevComponents.AdvTree.Node() = New DevComponents.AdvTree.Node(0) {}
		If guidUI = "" AndAlso guidZN = "" Then
			For Each nodoUI As DevComponents.AdvTree.Node In Me.cmbZone.AdvTree.Nodes(0).Nodes
				If nodoUI.Nodes.Count > 0 Then
					Me.cmbZone.AdvTree.SelectedNode = nodoUI.Nodes(0)
					Me.cmbZone.AdvTree.SelectedNode.ExpandAll()
					Me.cmbZone.AdvTree.SelectedNode.EnsureVisible()
					Exit Sub
				End If
			Next
		ElseIf guidUI <> "" AndAlso guidZN = "" Then
			' Find with True searches every level by node Name, so a unit GUID matches its unit
			' node whether it sits at the root or under a building.
			trovati = Me.cmbZone.AdvTree.Nodes.Find(guidUI, True)
		ElseIf guidZN <> "" Then
			' A plain zone GUID matches a zone node. A key of the form zone_room matches a room
			' node, following the names given in Carica_Zone.
			trovati = Me.cmbZone.AdvTree.Nodes.Find(guidZN, True)
		End If
		' No match or duplicate names leave the current selection unchanged.
		If trovati.Length = 1 Then
			If guidZN.Contains("_") Then
				Me.cmbZone.AdvTree.SelectedNode = trovati(0)
			Else
				Me.cmbZone.AdvTree.SelectedNode = trovati(0)
			End If

			' The chosen node is expanded and scrolled into view.
			Me.cmbZone.AdvTree.SelectedNode.ExpandAll()
			Me.cmbZone.AdvTree.SelectedNode.EnsureVisible()
		End If

	End Sub

	''' <summary>
	''' Selects the tree node for a zone, or for one of its rooms when guidlocale is given, then
	''' shows that zone and redraws the charts. Example: zone "Z1" with room "L4" gives the name
	''' "Z1_L4", the same form Carica_Zone gives room nodes.
	''' </summary>
	Sub settaZonaLocaleAppenaCalcolato(guidzona As String, guidlocale As String)
		On Error Resume Next
		Dim nome As String = guidzona
		If guidlocale <> "" Then
			nome = nome & "_" & guidlocale
		End If


		' If that node is already selected, the method returns, so the zone display and charts are
		' not reloaded.
		If cmbZone.AdvTree.SelectedNode IsNot Nothing AndAlso cmbZone.AdvTree.SelectedNode.Name = nome Then
			Exit Sub
		End If
		' A node missing from the tree, for example before Carica_Zone has run, leaves the
		' selection and display as they were.
		Dim nod As DevComponents.AdvTree.Node = cmbZone.AdvTree.FindNodeByName(nome)
		If nod IsNot Nothing Then

			' Tag holds "A" only while SelectedNode is assigned, so code reacting to that change
			' during the assignment can tell the selection came from here. Tag is cleared right
			' after.
			Me.cmbZone.Tag = "A"
			Me.cmbZone.SelectedNode = nod
			Me.cmbZone.Tag = ""
			' Display and charts are refreshed explicitly after the selection change.
			MostraZona(nome)
			RefreshGrafici()

		End If
	End Sub

	''' <summary>
	''' Forwards the zone or room key unchanged to MotoreOrario.CaricaRisultatiZona.
	''' </summary>
	Private Sub DammiMotore(chiave As String)
		MotoreOrario.CaricaRisultatiZona(chiave)
	End Sub

	''' <summary>
	''' Refreshes labels, styles, tooltips and selectability of nodes already in the tree without
	''' rebuilding it. Zones or rooms without a node are skipped, so Carica_Zone must have built the
	''' tree first.
	''' </summary>
	Public Sub AggiornaZone()
		On Error Resume Next
		Dim nodoZona As DevComponents.AdvTree.Node
		Dim nodoLocale As DevComponents.AdvTree.Node
		Dim Tooltip As String = ""
		Dim Mode As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO
		Dim asheprae140 As Boolean
		' Zones are indexed from 1 to gb_numZone inclusive.
		For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
			With Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
				If .GUIDUI_ZR = "" Then
					' A zone with no unit is assigned to the first unit in the global data. This
					' writes back to the shared zone record, not just to the tree.
					.GUIDUI_ZR = Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID
				End If
				nodoZona = Me.cmbZone.AdvTree.FindNodeByName(.GUIDZona)
				If nodoZona Is Nothing Then Continue For
				' caricaEssenziali returns the calculation mode and the ASHRAE 140 flag for this
				' key through Mode and asheprae140. The same call with zone_room keys serves the
				' rooms below.
				Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.caricaEssenziali(.GUIDZona, Mode, asheprae140)
				Select Case Mode
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
						Tooltip = "P=reale"
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
						Tooltip = "free floating"
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
						Tooltip = "P=∞, schedule 24h"
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
						Tooltip = "P=∞, schedule reale"
				End Select
				' The last cell is the label cell added by Carica_Zone. It shows the mode text,
				' which is overwritten below when no results exist.
				nodoZona.Cells(nodoZona.Cells.Count - 1).Text = Tooltip
				If Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.EsisteCalcoloZona(.GUIDZona, "") = False Then
					nodoZona.Style = Me.cmbZone.AdvTree.Styles("stylered")
					nodoZona.Tooltip = "Zona climatizzata non calcolata"
					nodoZona.Cells(nodoZona.Cells.Count - 1).Text = "NON CALCOLATA (è selezionabile solo se calcolata)"

					' Zones without results stay visible but cannot be selected.
					nodoZona.Selectable = False
				Else
					nodoZona.Style = Me.cmbZone.AdvTree.Styles("stylenorm")
					' Example: "P=∞, schedule 24h" becomes "Potenza=infinita, schedule 24h,
					' calcolo ISO 52016 (utilizza temperatura operante)" when asheprae140 is
					' False.
					nodoZona.Tooltip = Tooltip.Replace("P=", "Potenza=")
					nodoZona.Tooltip = nodoZona.Tooltip.Replace("∞", "infinita")
					nodoZona.Tooltip &= IIf(asheprae140 = False, ", calcolo ISO 52016 (utilizza temperatura operante)", ", calcolo ASHRAE 140 (utilizza temperatura dell'aria interna)")
					nodoZona.Selectable = True

				End If
				For l As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).numLoc
					Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.caricaEssenziali(.GUIDZona & "_" & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(l), Mode, asheprae140)
					Select Case Mode
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
							Tooltip = "P=reale"
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
							Tooltip = "free floating"
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
							Tooltip = "P=∞, schedule 24h"
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
							Tooltip = "P=∞, schedule reale"
					End Select

					nodoLocale = Me.cmbZone.AdvTree.FindNodeByName(.GUIDZona & "_" & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(l))
					If nodoLocale Is Nothing Then Continue For
					nodoLocale.Cells(nodoLocale.Cells.Count - 1).Text = Tooltip

					If Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.EsisteCalcoloZona(.GUIDZona & "_" & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(l), "") = False Then
						nodoLocale.Style = Me.cmbZone.AdvTree.Styles("stylered")
						nodoLocale.Tooltip = "Locale non calcolato"
						nodoLocale.Cells(nodoZona.Cells.Count - 1).Text = "NON CALCOLATO (è selezionabile solo se calcolato)"
						nodoLocale.Selectable = False
						' Rooms without results are also hidden, unlike zones.
						nodoLocale.Visible = False
					Else
						nodoLocale.Selectable = True
						nodoLocale.Visible = True
						nodoLocale.Style = Me.cmbZone.AdvTree.Styles("stylenorm")
						' Room tooltips keep the short "P=" and "∞" form.
						nodoLocale.Tooltip = Tooltip & IIf(asheprae140 = False, ", calcolo ISO 52016 (utilizza temperatura operante)", ", calcolo ASHRAE 140 (utilizza temperatura dell'aria interna)")

					End If
				Next

			End With


		Next
	End Sub

	''' <summary>
	''' Rebuilds the tree from global data in three passes. Buildings go at the root. Units go under
	''' their building, or at the root when the building GUID is blank or not found. Zones go under
	''' their unit, with their rooms as children. The method does nothing when no building data is
	''' loaded.
	''' </summary>
	Public Sub Carica_Zone()
		On Error Resume Next
		If Archivi.ClGlobal.edificio Is Nothing Then Exit Sub
		' Old nodes are disposed so a reload starts from an empty tree.
		Me.cmbZone.AdvTree.ClearAndDisposeAllNodes()


		Dim nodoEdificio As DevComponents.AdvTree.Node
		Dim nodoUI As DevComponents.AdvTree.Node
		Dim nodoZona As DevComponents.AdvTree.Node
		Dim guid_edificio As String
		Dim zon12_UI As DevComponents.AdvTree.Node()
		Dim Tooltip As String = ""

		For i As Integer = 0 To Archivi.ClGlobal.edificio.Edifici.Count - 1
			nodoEdificio = New DevComponents.AdvTree.Node
			nodoEdificio.Text = Archivi.ClGlobal.edificio.Edifici(i).Nome & String.Format("<br/><font color=""Gray"">{0}</font>", Archivi.ClGlobal.edificio.Edifici(i).Città.ToString)
			nodoEdificio.Tag = 0
			nodoEdificio.Name = Archivi.ClGlobal.edificio.Edifici(i).GUID
			nodoEdificio.Image = Archivi.My.Resources.edificio_16
			nodoEdificio.DragDropEnabled = False
			nodoEdificio.FullRowBackground = True
			nodoEdificio.Expanded = Not Archivi.ClGlobal.edificio.Edifici(i).Chiusa
			' Building and unit nodes act only as containers and cannot be selected.
			nodoEdificio.Selectable = False
			Me.cmbZone.AdvTree.Nodes.Add(nodoEdificio)
		Next


		For i As Integer = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1

			nodoUI = New DevComponents.AdvTree.Node
			nodoUI.Text = Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Nome
			nodoUI.Tag = 0
			nodoUI.Name = Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID
			nodoUI.Image = Archivi.My.Resources.edificio_16

			nodoUI.DragDropEnabled = False
			nodoUI.FullRowBackground = True
			nodoUI.Expanded = Not Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Chiusa
			nodoUI.Selectable = False
			If Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Edificio <> "" Then
				guid_edificio = Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Edificio
				nodoEdificio = Me.cmbZone.AdvTree.FindNodeByName(guid_edificio)
				If nodoEdificio Is Nothing Then
					Me.cmbZone.AdvTree.Nodes.Add(nodoUI)
				Else
					nodoEdificio.Nodes.Add(nodoUI)
				End If
			Else
				Me.cmbZone.AdvTree.Nodes.Add(nodoUI)
			End If

		Next
		Dim Mode As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO
		Dim isAsheprae140 As Boolean
		Tooltip = ""
		For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
			With Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
				If .GUIDUI_ZR = "" Then
					.GUIDUI_ZR = Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID
				End If
				nodoZona = New DevComponents.AdvTree.Node
				nodoZona.Text = .Nome
				' A zone's Tag keeps its 1-based zone index as text, while a room's Tag keeps the
				' room GUID.
				nodoZona.Tag = i.ToString
				nodoZona.Name = .GUIDZona

				nodoZona.Image = Archivi.My.Resources.generica_TV
				nodoZona.Expanded = Not .Chiusa

				Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.caricaEssenziali(.GUIDZona, Mode, isAsheprae140)
				Select Case Mode
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
						Tooltip = "P=reale"
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
						Tooltip = "free floating"
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
						Tooltip = "P=∞, Profilo 24h"
					Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
						Tooltip = "P=∞, Profilo reale"
				End Select
				' Adds the second-column label, for example "(P=reale)" for mode REALE.
				' AggiornaZone later rewrites this same last cell.
				nodoZona.Cells.Add(New DevComponents.AdvTree.Cell(String.Format("({0})", Tooltip)))


				If Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.EsisteCalcoloZona(.GUIDZona, "") = False Then
					nodoZona.Style = Me.cmbZone.AdvTree.Styles("stylered")
					nodoZona.Tooltip = "Zona climatizzata non calcolata"
					nodoZona.Cells(nodoZona.Cells.Count - 1).Text = "NON CALCOLATA (è selezionabile solo se calcolata)"

					nodoZona.Selectable = False
				Else
					nodoZona.Style = Me.cmbZone.AdvTree.Styles("stylenorm")
					nodoZona.Tooltip = Tooltip.Replace("P=", "Potenza=")
					nodoZona.Tooltip = nodoZona.Tooltip.Replace("∞", "infinita")
					nodoZona.Tooltip &= IIf(isAsheprae140 = False, ", calcolo ISO 52016 (utilizza temperatura operante)", ", calcolo ASHRAE 140 (utilizza temperatura dell'aria interna)")
				End If
				For l As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).numLoc
					Dim nodoLoc As New DevComponents.AdvTree.Node
					nodoLoc.Text = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi(l)
					nodoLoc.Tag = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(l)
					' Room names join the zone GUID and room GUID with "_", which is what
					' SelezionaNodo and settaZonaLocaleAppenaCalcolato search for.
					nodoLoc.Name = .GUIDZona & "_" & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(l)
					nodoLoc.Image = Archivi.My.Resources.generica_TV


					nodoLoc.Expanded = Not .Chiusa

					Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.caricaEssenziali(.GUIDZona & "_" & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(l), Mode, isAsheprae140)
					Select Case Mode
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
							Tooltip = "P=reale"
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
							Tooltip = "free floating"
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
							Tooltip = "P=∞, schedule 24h"
						Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
							Tooltip = "P=∞, schedule reale"
					End Select
					nodoLoc.Cells.Add(New DevComponents.AdvTree.Cell(String.Format("({0})", Tooltip)))

					If Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.EsisteCalcoloZona(.GUIDZona & "_" & Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(l), "") = False Then
						nodoLoc.Cells(nodoLoc.Cells.Count - 1).Text = "NON CALCOLATO"


						nodoLoc.Selectable = False
						' Rooms without results are kept in the tree but hidden and cannot be
						' selected.
						nodoLoc.Visible = False
					Else
						nodoLoc.Tooltip = Tooltip & IIf(isAsheprae140 = False, ", calcolo ISO 52016 (utilizza temperatura operante)", ", calcolo ASHRAE 140 (utilizza temperatura dell'aria interna)")
						nodoLoc.Selectable = True
						nodoLoc.Visible = True
					End If

					nodoZona.Nodes.Add(nodoLoc)
				Next

				guid_edificio = .GUIDUI_ZR
				' The zone is attached only when exactly one node carries the unit GUID. With none
				' or several, the zone and its rooms are not placed in the tree.
				zon12_UI = Me.cmbZone.AdvTree.Nodes.Find(guid_edificio, True)
				If zon12_UI.Length = 1 Then
					zon12_UI(0).Nodes.Add(nodoZona)
				End If

			End With
		Next

		' Columns are created only on the first load; later loads reuse them.
		If Me.cmbZone.AdvTree.Columns.Count = 0 Then
			Me.cmbZone.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader)
			Me.cmbZone.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader)
		End If
		Me.cmbZone.AdvTree.Columns(0).Width.Absolute = 250
		' The second column takes the remaining width: a 400-pixel tree gives 250 and 150.
		Me.cmbZone.AdvTree.Columns(1).Width.Absolute = Me.cmbZone.AdvTree.Width - Me.cmbZone.AdvTree.Columns(0).Width.Absolute

		Me.cmbZone.AdvTree.Refresh()
	End Sub

	''' <summary>
	''' Counts the fuels used in the building and passes two flags to the calibration control. More
	''' than one fuel sets doppioFluido and more than two sets biFuel, so two fuels give True and
	''' False. inmodifica is always passed as True.
	''' </summary>
	Sub SistemaGriglie()
		On Error Resume Next
		Dim inmodifica As Boolean = True
		Dim doppioFluido As Boolean 'in centrali a doppio fluido deve esserci gas+ Gasolio
		Dim biFuel As Boolean
		Dim coll As New Archivi.clCollezioneCombustibili

		coll.CaricaCombustibiliUsati(Archivi.ClGlobal.edificio, True, True, False)
		doppioFluido = coll.Count > 1
		biFuel = coll.Count > 2

		Me.ctrMotoreOrario_Calibra1.SistemaCalibrazione(False, inmodifica, doppioFluido, biFuel)


	End Sub

	''' <summary>
	''' Fills both chart-axis selectors from one shared list.
	''' </summary>
	Private Sub InitDiagramma()
		On Error Resume Next
		Dim list As New List(Of String)
		list.Add("Temperatura")
		list.Add("Energia")
		list.Add("Umidificazione")
		list.Add("Irradianza")
		list.Add("Umidità specifica")
		list.Add("Nessuno")
		cmbAsse1.Items.Clear()
		cmbAsse1.Items.AddRange(list.ToArray)
		' Removing index 5 drops "Nessuno", so the first axis always shows one of the five real
		' quantities, starting with Temperatura.
		cmbAsse1.Items.RemoveAt(5)
		cmbAsse1.SelectedIndex = 0
		cmbAsse2.Items.Clear()
		cmbAsse2.Items.AddRange(list.ToArray)
		' The second axis keeps all six entries and starts on index 5, "Nessuno", so only one axis
		' is plotted by default.
		cmbAsse2.SelectedIndex = 5


	End Sub
End Class
