''' <summary>
''' A user control that lists the program's zones in a checkable ListView, grouped by building unit,
''' and reports which zones are checked. The constructor creates one group per unit before any item
''' exists, so New_Load must be called afterwards to fill the items into those groups. Checked state
''' can be read as zone ids through Attive, or read and written as a string of flags through Valori.
''' It can also be reset to a default chosen by the Servizio field. The menu and toolbar handlers
''' only change check marks on items that already exist.
''' </summary>
Public Class ctrElencoZone

	''' <summary>
	''' Chooses which default btnRipristina restores; a value other than H, W or C makes restoring
	''' change nothing.
	''' </summary>
	Public Servizio As Archivi.clDati.E_SINGOLO_SERVIZIO = 0

	''' <summary>
	''' Riempie la Listview con i nomi delle zone
	''' </summary>
	''' <remarks></remarks>
	Private Sub Mostra()
		On Error Resume Next
		With Me.ListView1
			.BeginUpdate()
			.Items.Clear()
			' Zones are read from index 1 to gb_numZone, so item i-1 always holds zone i, which
			' btnRipristina depends on; with zero zones the list stays empty.
			For i = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
				Dim li As New ListViewItem(Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Nome)
				li.Tag = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id
				li.Name = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDZona
				' The key GUIDUI_ZR must match a unit GUID that initForm used as a group key.
				li.Group = ListView1.Groups(Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR)
				li.Checked = True
				Me.ListView1.Items.Add(li)
			Next
			.EndUpdate()
			.HeaderStyle = ColumnHeaderStyle.None
			' The header is hidden, so the single column is widened to fill the control minus the
			' scrollbar.
			.Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 5
		End With
		' The toolbar is only worth showing when there is more than one zone to choose among.
		Me.ToolStrip1.Visible = (Me.ListView1.Items.Count > 1)
	End Sub

	Private Sub initForm()
		On Error Resume Next
		Dim grp As ListViewGroup
		For Each ui As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
			grp = New ListViewGroup(ui.GUID, ui.Nome)
			Me.ListView1.Groups.Add(grp)
		Next

		SelezionaTutteToolStripMenuItem.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
		DeselezionaTutteToolStripMenuItem.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
		SelezionaTutteToolStripMenuItem.Image = Archivi.My.Resources.Resources.check3
		DeselezionaTutteToolStripMenuItem.Image = Archivi.My.Resources.Resources.check4
		Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
	End Sub

	Public Sub New_Load()
		Me.Mostra()
	End Sub

	''' <summary>
	''' Collects the Tag ids of checked items in list order, giving an empty list when nothing is
	''' listed or checked.
	''' </summary>
	Public Function Attive() As List(Of Integer)
		On Error Resume Next
		Dim Lista As New List(Of Integer)
		If Me.ListView1.Items.Count > 0 Then
			For i = 0 To Me.ListView1.Items.Count - 1
				If Me.ListView1.Items(i).Checked Then
					Lista.Add(CInt(Me.ListView1.Items(i).Tag))
				End If
			Next
		End If
		Return Lista
	End Function

	Public Sub New()

		' Chiamata richiesta da Progettazione Windows Form.
		InitializeComponent()

		' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
		initForm()
	End Sub

	Private Sub RipristinaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RipristinaToolStripMenuItem.Click
		' Reuses the button's handler so both entries apply the same default.
		Me.btnRipristina.PerformClick()
	End Sub

	Private Sub SoloQuellaSelezionataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoloQuellaSelezionataToolStripMenuItem.Click
		On Error Resume Next
		For i = 0 To ListView1.Items.Count - 1
			ListView1.Items(i).Checked = False
		Next

		' Selected means highlighted here, not checked, so this keeps only the highlighted zones.
		For i = 0 To ListView1.SelectedItems.Count - 1
			ListView1.SelectedItems(i).Checked = True
		Next
	End Sub

	Private Sub SelezionaTutteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelezionaTutteToolStripMenuItem.Click, SelezionaTutteToolStripItem.Click
		On Error Resume Next
		For i = 0 To ListView1.Items.Count - 1
			ListView1.Items(i).Checked = True
		Next
	End Sub

	Private Sub DeselezionaTutteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeselezionaTutteToolStripMenuItem.Click, DeselezionaTutteToolStripItem.Click
		On Error Resume Next
		For i = 0 To ListView1.Items.Count - 1
			ListView1.Items(i).Checked = False
		Next
	End Sub

	Private Sub TutteTranneQuellaSelezionataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TutteTranneQuellaSelezionataToolStripMenuItem.Click
		On Error Resume Next
		For i = 0 To ListView1.Items.Count - 1
			ListView1.Items(i).Checked = True
		Next
		' The reverse of the single-zone choice: every zone stays checked except the highlighted
		' ones.
		For i = 0 To ListView1.SelectedItems.Count - 1
			ListView1.SelectedItems(i).Checked = False
		Next
	End Sub

	''' <summary>
	''' One character per item, "1" if checked and "0" if not; for three zones with the second
	''' unchecked the value is "101".
	''' </summary>
	Public Property Valori As String
		Get
			On Error Resume Next
			Dim s As New System.Text.StringBuilder
			For i = 0 To Me.ListView1.Items.Count - 1
				If Me.ListView1.Items(i).Checked Then
					s.Append("1")
				Else
					s.Append("0")
				End If
			Next
			Return s.ToString
		End Get
		Set(Valore As String)
			On Error Resume Next

			'setto selezionati
			For i = 0 To Me.ListView1.Items.Count - 1
				' If Valore is shorter than the item list, the out-of-range index raises an error
				' that Resume Next skips, so the later items keep their current check.
				Me.ListView1.Items(i).Checked = CBool(Valore(i) = "1")
			Next

		End Set
	End Property

	Private Sub btnRipristina_Click(sender As Object, e As EventArgs) Handles btnRipristina.Click
		' H checks every zone, W checks zones whose ACSassente is false, and C checks zones whose
		' RAFFassente is false.
		Select Case Servizio
			Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
				For i = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
					Me.ListView1.Items(i - 1).Checked = True
				Next
			Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
				For i = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
					Me.ListView1.Items(i - 1).Checked = Not Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).ACSassente
				Next
			Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
				For i = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
					Me.ListView1.Items(i - 1).Checked = Not Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).RAFFassente
				Next

		End Select
	End Sub
End Class
