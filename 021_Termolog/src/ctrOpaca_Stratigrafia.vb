''' <summary>
''' Shows and edits the layer sequence of a wall, floor, roof or glazing as rows of the grid foglio,
''' one material per row between an interior surface row (adduttanza, Tipo 0) at the top and an
''' exterior one at the bottom. The grid is the working store: New_Load and initCTI fill rows from
''' Archivi materials, and Registra and leggiInterfaccia rebuild Struttura.Materiali from the rows.
''' Drag-and-drop, toolbar buttons and keys insert, replace, move, duplicate or delete rows. After
''' each change the control refreshes the row's derived cells (R, R_formattato, SpessoreModificato)
''' through Struttura_AggiornaRiga and raises Calcolo_Calcola. Calcolo_Trasmittanza sums the rows
''' into total resistance, U, thickness and mass, and writes U into Struttura. Struttura and nomeDB
''' must be set before loading, dropping or saving, because almost every path reads them.
''' </summary>
Public Class ctrOpaca_Stratigrafia
	''' <summary>
	''' Raised after almost every change to the rows: drops, edits, deletes, moves and material
	''' refreshes. It tells the host that derived results are out of date. The control does nothing
	''' further itself when it raises this event.
	''' </summary>
	Public Delegate Sub Calcolo_CalcolaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event Calcolo_Calcola As Calcolo_CalcolaEventHandler
	''' <summary>
	''' The sender argument carries a string, not the control. It is the trimmed material name from
	''' btnFind, or "name|id" or "name|text" after the material dialogs, so a handler must not cast
	''' sender to this control.
	''' </summary>
	Public Delegate Sub Materiali_CaricaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event Materiali_Carica As Materiali_CaricaEventHandler

	''' <summary>
	''' Column indexes of foglio, one per field of a layer. The values are not in declaration order
	''' and 12 to 18 are unused; the highest, CAM4 = 40, matches the ColCount set in
	''' Struttura_initGrid. R holds the numeric resistance used in sums, while R_formattato holds
	''' the text copy that is displayed.
	''' </summary>
	Enum E_COLONNA
		Lettera = 0
		Materiale = 1
		Spessore = 2
		R_formattato = 3
		Resistenza_specifica = 4
		DeltaA = 5
		SpessoreModificato = 6
		IDMateriale = 7
		Lambda = 8
		Tipo = 9
		EpsilonI = 10
		EpsilonE = 11

		''' <summary>
		''' Environmental flags are stored as 1 or 0 so they can back CheckBox cells whose
		''' CheckedValue and UncheckedValue are set to 1 and 0 in Struttura_SistemaRighe.
		''' </summary>
		I_riciclo = 29
		I_riciclabilità = 30
		Rinnovabile = 31
		Rivestimento = 32
		DistanzaProduzione = 33

		''' <summary>
		''' Drawing properties of the layer. They are only carried through the grid so that
		''' Struttura_FromRigaToMateriale can return them; AggiornaSimbolo lets the host change
		''' them.
		''' </summary>
		TipoFill = 19
		ColoreFill = 20
		ColoreLinea = 34
		Simbolo = 21
		Categoria = 22
		Ro = 23
		R = 24
		Capacita = 25
		MuA = 26
		MuU = 27
		ViscositaDinamica = 28
		RigiditaDinamica = 35

		''' <summary>
		''' CAM columns are always hidden by Struttura_initGrid but are still filled and read back,
		''' so the data makes a round trip through the grid unseen.
		''' </summary>
		CAM = 36
		CAM1 = 37
		CAM2 = 38
		CAM3 = 39
		CAM4 = 40



	End Enum


	''' <summary>
	''' Set to True by the editing handlers and never cleared inside this control; the host reads
	''' and resets it through Modificato.
	''' </summary>
	Private pModificato As Boolean

	Public Property Modificato As Boolean
		Get
			Return pModificato
		End Get
		Set(value As Boolean)
			pModificato = value
		End Set
	End Property

	''' <summary>
	''' Choice list for the DistanzaProduzione combo cells, filled once in Struttura_SistemaRighe.
	''' Its first three entries must match the Choose call in New_Load and the Select Case in
	''' Struttura_FromRigaToMateriale, which map them to 1, 2 and 3. The "(nessuno)" entry is turned
	''' into an empty cell by foglio_CurrentCellCloseDropDown.
	''' </summary>
	Private srangeKm As New Specialized.StringCollection

	''' <summary>
	''' Light border used to separate the Lettera column and the frozen Materiale column;
	''' bordoChiusura is the thicker line drawn under the last layer row.
	''' </summary>
	Private Property bordoscuro As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.FromArgb(208, 208, 208))
	Private Property bordoChiusura As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.FromArgb(64, 64, 64), Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

	''' <summary>
	''' VisualizzaComeCERTIFICATORE and LavoroSuArchivioGenerale only affect which missing-property
	''' warnings Materiale_Aggiungi shows.
	''' </summary>
	Public VisualizzaComeCERTIFICATORE As Boolean
	Public LavoroSuArchivioGenerale As Boolean
	''' <summary>
	''' Element being edited. Its Tipo, Disposizione and DisperdeVerso steer drop placement and
	''' surface resistances, siSfasa enables warnings, Materiali receives the rows, and U receives
	''' the result of Calcolo_Trasmittanza.
	''' </summary>
	Public Struttura As Archivi.Elementi.Opaca
	''' <summary>
	''' Database name passed to every material lookup and write.
	''' </summary>
	Public nomeDB As String
	''' <summary>
	''' Boundary conditions. Only the first entry of DatiMesiVerifica is read, by
	''' btnCalcResSup_Click; when this is Nothing that handler uses 20 and -5 instead.
	''' </summary>
	Public p_Cc As Archivi.Glaser.CondizioniAlContorno

	''' <summary>
	''' initForm must follow InitializeComponent, because it configures the grid and ribbon buttons
	''' that InitializeComponent creates.
	''' </summary>
	Public Sub New()

		' Chiamata richiesta dalla finestra di progettazione.
		InitializeComponent()

		' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
		initForm()

	End Sub

	''' <summary>
	''' Column 1 is Materiale, so an empty name in row 2 means the blank layer already exists and no
	''' second one is added. Otherwise Struttura_AddRiga inserts the new row at index 2, under the
	''' interior surface row.
	''' </summary>
	Public Sub AggiungiStratoVuoto()
		On Error Resume Next
		If foglio(2, 1).Text = "" Then ' Non aggiungo alcuna riga se esiste già una riga vuoto
			Exit Sub
		End If
		Struttura_AddRiga(2)
	End Sub
	''' <summary>
	''' Rebuilds the grid from Struttura.Materiali, one row per list item in the same order, then
	''' adds spare rows and reports materials that could not be found.
	''' </summary>
	Public Sub New_Load()
		Dim iMAT As Integer
		Dim bVisualizzaErrore As Boolean
		Dim m As Archivi.Elementi.Materiale
		foglio.BeginUpdate()
		foglio.RowCount = 0
		For i As Integer = 0 To Struttura.Materiali.Count - 1
			' The row is added before the Id test and iMAT advances in both branches, so row N
			' always matches item N-1. A material with Id 0 leaves an empty row at its position
			' instead of shifting the others up.
			foglio.RowCount += 1
			m = Struttura.Materiali(i)
			If m.Id = 0 Then
				bVisualizzaErrore = True
				iMAT += 1
			Else
				iMAT += 1
				' For Tipo 103 rows with a master, the properties are reloaded from the master
				' record but the layer's own thickness is kept. The grid therefore shows the
				' master's name and lambda.
				If m.IdMaster > 0 And m.Tipo = 103 Then
					Dim sp As Double = m.Spessore
					m.RetrieveFromId(Me.nomeDB, m.IdMaster, True)
					m.Spessore = sp
				End If

				If m.Nome <> "" Then
					foglio.Item(iMAT, E_COLONNA.Materiale).Text = m.Nome
				End If
				foglio.Item(iMAT, E_COLONNA.Spessore).CellValue = m.Spessore

				'---- Non mi fido quando carica in alcuni casi la R è 0
				If m.Tipo <> Archivi.Elementi.Opaca.tipomateriale.Adduttanza Then
					foglio.Item(iMAT, E_COLONNA.R).CellValue = m.Spessore / 1000 / m.Lambda
				Else
					foglio.Item(iMAT, E_COLONNA.R).CellValue = 1 / m.Lambda
				End If
				' A Double division by zero yields Infinity or NaN rather than an error, so a zero
				' lambda is reset here to 0. Controlla later rejects any non-surface row whose R
				' is 0.
				If m.Lambda = 0 Then
					foglio.Item(iMAT, E_COLONNA.R).CellValue = 0
				End If
				foglio.Item(iMAT, E_COLONNA.R_formattato).CellValue = Format(foglio.Item(iMAT, E_COLONNA.R).CellValue, Strumenti.Formattazione.FormatR)

				If m.DeltaA <> 0 Then
					' Resistenza_specifica is thickness in metres over DeltaA; the cell stays
					' empty when DeltaA is 0.
					foglio.Item(iMAT, E_COLONNA.Resistenza_specifica).CellValue = (m.Spessore / 1000) / m.DeltaA
				End If
				foglio.Item(iMAT, E_COLONNA.DeltaA).CellValue = m.DeltaA
				' -99999 marks surface rows. Calcolo_Trasmittanza replaces the marker in the first
				' and last rows with S/40.
				foglio.Item(iMAT, E_COLONNA.SpessoreModificato).CellValue = IIf(m.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza, -99999, m.Spessore)

				foglio.Item(iMAT, E_COLONNA.IDMateriale).CellValue = m.Id
				foglio.Item(iMAT, E_COLONNA.Lambda).CellValue = m.Lambda
				foglio.Item(iMAT, E_COLONNA.Tipo).CellValue = m.Tipo
				foglio.Item(iMAT, E_COLONNA.EpsilonI).CellValue = m.EpsilonInterno
				foglio.Item(iMAT, E_COLONNA.EpsilonE).CellValue = m.EpsilonEsterno

				foglio.Item(iMAT, E_COLONNA.I_riciclo).CellValue = IIf(m.Riciclato, 1, 0)
				foglio.Item(iMAT, E_COLONNA.I_riciclabilità).CellValue = IIf(m.Riciclabile, 1, 0)
				foglio.Item(iMAT, E_COLONNA.Rinnovabile).CellValue = IIf(m.Rinnovabile, 1, 0)
				foglio.Item(iMAT, E_COLONNA.Rivestimento).CellValue = IIf(m.Rivestimento, 1, 0)

				foglio.Item(iMAT, E_COLONNA.TipoFill).CellValue = m.TipoFill
				foglio.Item(iMAT, E_COLONNA.ColoreFill).CellValue = m.ColoreFill
				foglio.Item(iMAT, E_COLONNA.ColoreLinea).CellValue = m.ColoreLinea
				foglio.Item(iMAT, E_COLONNA.Simbolo).CellValue = m.Simbolo

				If m.Categoria <> "" Then
					foglio.Item(iMAT, E_COLONNA.Categoria).Text = m.Categoria
				End If

				foglio.Item(iMAT, E_COLONNA.Ro).CellValue = m.Ro
				foglio.Item(iMAT, E_COLONNA.Capacita).CellValue = m.Capacita
				If m.DeltaA <> 0 Then
					' Example: a DeltaA of 2 gives MuA = 200 / 2 = 100. A zero DeltaA stores the
					' text "0" instead of dividing.
					foglio.Item(iMAT, E_COLONNA.MuA).CellValue = 200 / m.DeltaA
				Else
					foglio.Item(iMAT, E_COLONNA.MuA).CellValue = Format(0, "0")
				End If
				If m.DeltaU <> 0 Then
					foglio.Item(iMAT, E_COLONNA.MuU).CellValue = 200 / m.DeltaU
				Else
					foglio.Item(iMAT, E_COLONNA.MuU).CellValue = Format(0, "0")
				End If
				foglio.Item(iMAT, E_COLONNA.ViscositaDinamica).CellValue = m.ViscositaDinamica
				foglio.Item(iMAT, E_COLONNA.RigiditaDinamica).CellValue = m.RigiditàDinamica
				foglio.Item(iMAT, E_COLONNA.DistanzaProduzione).CellValue = m.DistanzaProduzione
				' The text is cleared first and then set. Choose maps 1, 2 and 3 to the three km
				' ranges, and gives no value for 0 or any other index.
				foglio.Item(iMAT, E_COLONNA.DistanzaProduzione).Text = ""
				foglio.Item(iMAT, E_COLONNA.DistanzaProduzione).Text = Choose(m.DistanzaProduzione, "<150", "150-250", "250-300")

				foglio.Item(iMAT, E_COLONNA.Materiale).CellTipText = foglio.Item(iMAT, E_COLONNA.Materiale).Text


				foglio.Item(iMAT, E_COLONNA.CAM).CellValue = IIf(m.siDisCAM, 1, 0)
				foglio.Item(iMAT, E_COLONNA.CAM1).CellValue = IIf(m.Strutturale, 1, 0)
				foglio.Item(iMAT, E_COLONNA.CAM2).CellValue = m.CategoriaCAM
				foglio.Item(iMAT, E_COLONNA.CAM3).CellValue = m.IndiceRiciclo
				foglio.Item(iMAT, E_COLONNA.CAM4).CellValue = m.IndiceRiciclabilità
			End If


		Next
		'---Aggiungo delle righe per completare la tabella
		foglio.RowCount += 10
		' The viscosity column, which holds gas data, is shown only when the rows form a glazing
		' as judged by Struttura_isVetro.
		foglio.HideCols.SetRange(E_COLONNA.ViscositaDinamica, E_COLONNA.ViscositaDinamica, Struttura_isVetro(False) = False)
		foglio.EndUpdate()
		foglio.ListBoxSelectionMode = SelectionMode.One
		foglio.Refresh()

		If bVisualizzaErrore Then
			MsgBox(My.Resources.Attenzione_non_ho_trovato_nell, vbInformation + vbOKOnly, My.Resources.Attenzione)  '12-03-2015
		End If


	End Sub

	''' <summary>
	''' Rebuilds Struttura.Materiali from every non-empty row in grid order, without the air-gap
	''' database handling that Registra does. The blank-row counter is never reset, so the scan
	''' stops at the eleventh blank row found in total, not the eleventh in a row.
	''' </summary>
	Public Sub leggiInterfaccia()
		Struttura.Materiali.Clear()
		Dim righeVuote As Integer
		For r As Integer = 1 To foglio.RowCount
			If foglio.Item(r, E_COLONNA.Materiale).Text.Trim = "" Then
				righeVuote += 1
			Else
				Struttura.Materiali.Add(Struttura_FromRigaToMateriale(r))
			End If
			If righeVuote > 10 Then
				Exit Sub
			End If
		Next
	End Sub
	''' <summary>
	''' Values are written as text into the four drawing columns of one row and are converted back
	''' by Struttura_FromRigaToMateriale when the layers are saved.
	''' </summary>
	Public Sub AggiornaSimbolo(ByVal riga As Integer, ByVal tipofill As String, ByVal coloreFill As String, ByVal coloreLinea As String, ByVal simbolo As String)
		Me.foglio.Item(riga, E_COLONNA.TipoFill).Text = tipofill
		Me.foglio.Item(riga, E_COLONNA.ColoreFill).Text = coloreFill
		Me.foglio.Item(riga, E_COLONNA.ColoreLinea).Text = coloreLinea
		Me.foglio.Item(riga, E_COLONNA.Simbolo).Text = simbolo
	End Sub

	''' <summary>
	''' Switches the columns to glazing mode. It shows the two emissivity columns, hides
	''' R_formattato, the range Capacita to MuU (capacity and both vapour factors) and the
	''' environmental flags, and makes the emissivities numeric with three decimals, limited to
	''' 0.000001 to 1.
	''' </summary>
	Public Sub initFormPerVetro()
		foglio.HideCols.SetRange(E_COLONNA.EpsilonI, E_COLONNA.EpsilonE, False)
		foglio.HideCols.SetRange(E_COLONNA.R_formattato, E_COLONNA.R_formattato, True)
		foglio.HideCols.SetRange(E_COLONNA.Capacita, E_COLONNA.MuU, True)
		foglio.HideCols.SetRange(E_COLONNA.I_riciclo, E_COLONNA.I_riciclo, True)
		foglio.HideCols.SetRange(E_COLONNA.I_riciclabilità, E_COLONNA.I_riciclabilità, True)
		foglio.HideCols.SetRange(E_COLONNA.Rinnovabile, E_COLONNA.Rinnovabile, True)
		foglio.HideCols.SetRange(E_COLONNA.Rivestimento, E_COLONNA.Rivestimento, True)


		For i As Integer = E_COLONNA.EpsilonI To E_COLONNA.EpsilonE
			foglio.ColWidths.Item(i) = 60
			foglio.ColStyles.Item(i).CellTipText = My.Resources.Emissività_normale_vetro_lato & IIf(i = E_COLONNA.EpsilonI, My.Resources.interno1, My.Resources.esterno1)
			foglio.ColStyles.Item(i).CellType = "TextBox"
			foglio.ColStyles.Item(i).CellValueType = GetType(System.Double)
			foglio.ColStyles.Item(i).Format = "0.000"
			foglio.ColStyles.Item(i).StrictValueType = True
			foglio.ColStyles.Item(i).ValidateValue.Minimum = 0.000001
			foglio.ColStyles.Item(i).ValidateValue.Maximum = 1.0
			foglio.ColStyles.Item(i).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor14
			foglio.ColStyles.Item(i).CurrencyEdit.CurrencyDecimalSeparator = Strumenti.Programma.Sep_Dec()
		Next
	End Sub


	''' <summary>
	''' Returns False at the first row without a name, a thickness or a non-zero R, after a message
	''' box. Rows are checked from 2, so row 1, the interior surface row, is never checked.
	''' </summary>
	Public Function Controlla(ByVal verso As String) As Boolean
		'Questa sub controlla la struttura e indica se esistono degli strati che non hanno spessori o materiali inseriti.
		'Non viene fatto il controllo sulle adduttanze.
		On Error Resume Next
		Dim RigaErrori As Short
		Dim lastrow As Short
		' The last filled row is normally excluded as the exterior surface row. With
		' VERSO_PAV_ORDINARIO the range is widened by one so that the last filled row is checked
		' too.
		lastrow = Struttura_dammiLastRow() - 1
		If Archivi.ClGlobal.VERSO_DaStringaAEnum(verso) = Archivi.ClGlobal.E_VERSO.VERSO_PAV_ORDINARIO Then
			lastrow = lastrow + 1
		End If
		For RigaErrori = 2 To lastrow Step 1

			' Il materiale dello strato deve essere definito!
			If Me.foglio.Item(RigaErrori, E_COLONNA.Materiale).Text = "" Then
				MsgBox(My.Resources.Attenzione_lo_strato_n & CStr(RigaErrori) & My.Resources._non_è_definito_Inserisci_un_m, vbInformation + vbOKOnly, "TERMOLOG")
				Return False
			End If

			' Lo spessore deve essere maggiore di 0
			If Me.foglio.Item(RigaErrori, E_COLONNA.Spessore).Text = "" Or Me.foglio.Item(RigaErrori, E_COLONNA.Spessore).CellValue Is DBNull.Value Then
				MsgBox(My.Resources.Attenzione_lo_spessore_dello_s & Me.foglio.Item(RigaErrori, E_COLONNA.Materiale).Text & My.Resources._è_nullo_E_necessario_inserire, vbInformation + vbOKOnly, "TERMOLOG")
				Me.foglio.Item(RigaErrori, E_COLONNA.Spessore).CellValue = 0
				Me.foglio.CurrentCell.BeginEdit()
				Return False
			ElseIf Me.foglio.Item(RigaErrori, E_COLONNA.Spessore).CellValue = 0 Then
				MsgBox(My.Resources.Attenzione_lo_spessore_dello_s & Me.foglio.Item(RigaErrori, E_COLONNA.Materiale).Text & My.Resources._è_nullo_E_necessario_inserire, vbInformation + vbOKOnly, "TERMOLOG")
				Me.foglio.Item(RigaErrori, E_COLONNA.Spessore).CellValue = 0
				Me.foglio.CurrentCell.BeginEdit()
				Return False
			End If

			' il materiale deve avere lambda diversa da "0"
			If Me.foglio.Item(RigaErrori, E_COLONNA.R).Text = "" Or Me.foglio.Item(RigaErrori, E_COLONNA.R).CellValue = 0 Then
				MsgBox(My.Resources.Attenzione_il_materiale_dello_ & Me.foglio.Item(RigaErrori, E_COLONNA.Materiale).Text & My.Resources._non_è_ben_definito_E_necessar, vbInformation + vbOKOnly, "TERMOLOG")
				Me.foglio.Item(RigaErrori, E_COLONNA.R).CellValue = 0
				Me.foglio.CurrentCell.BeginEdit()
				Return False
			End If

		Next
		Return True
	End Function

	''' <summary>
	''' Writes the rows back into Struttura.Materiali. Along the way each Tipo 103 row is linked to
	''' a thickness-specific copy of its material in the database.
	''' </summary>
	Public Function Registra() As Boolean
		If Not Me.foglio.CurrentCell Is Nothing Then
			' A value still being typed is committed first, so the thickness read below is the one
			' on screen.
			If Me.foglio.CurrentCell.IsEditing Then
				Me.foglio.CurrentCell.EndEdit()
			End If
		End If

		Struttura.Materiali.Clear()
		Dim nouso As Boolean
		Dim lastrow As Short
		lastrow = Struttura_dammiLastRow()
		Dim R As Short
		For R = 1 To lastrow Step 1
			If Me.foglio.Item(R, E_COLONNA.Materiale).Text <> "" Then
				If Me.foglio.Item(R, E_COLONNA.Tipo).CellValue = 103 Then
					' Example: a gas layer named "Air" with thickness text "20" gives the lookup
					' name "Air s=20 mm".
					Dim nomeIntercapedine As String = String.Format("{0} s={1} mm", Me.foglio.Item(R, E_COLONNA.Materiale).Text, Me.foglio.Item(R, E_COLONNA.Spessore).Text)
					Dim id As Integer
					' If that copy already exists, only its lambda and IdMaster are refreshed.
					' IdMaster is read from the row before the row's id cell is switched to the
					' copy's id.
					If Archivi.Elementi.Materiale.MaterialeEsiste(Me.nomeDB, nomeIntercapedine, 103, id) Then
						'---Devo segnare il legame tra il materiale e l'Intercapedine prima di metterlo nel Db (id / imaster)
						Dim m As New Archivi.Elementi.Materiale
						m.RetrieveFromId(Me.nomeDB, id)
						m.Lambda = Me.foglio.Item(R, E_COLONNA.Lambda).CellValue
						m.IdMaster = Me.foglio.Item(R, E_COLONNA.IDMateriale).CellValue
						m.writeOnDB(Me.nomeDB, False)
						Me.foglio.Item(R, E_COLONNA.IDMateriale).CellValue = id
					Else
						Dim m As New Archivi.Elementi.Materiale
						' Otherwise the row's material is cloned. Id is cleared, it becomes an
						' unprotected user material under the new name, and the row takes whatever
						' m.Id holds after writeOnDB.
						m.RetrieveFromId(Me.nomeDB, Me.foglio.Item(R, E_COLONNA.IDMateriale).CellValue, False)
						m.Id = 0
						m.Protetto = False
						m.Norma = "Materiali utente"
						m.IdMaster = Me.foglio.Item(R, E_COLONNA.IDMateriale).CellValue
						m.Nome = nomeIntercapedine
						m.Lambda = Me.foglio.Item(R, E_COLONNA.Lambda).CellValue
						m.writeOnDB(Me.nomeDB, False)
						Me.foglio.Item(R, E_COLONNA.IDMateriale).CellValue = m.Id
					End If
				End If

				' Each non-empty row, including surface rows, is added after any Tipo 103
				' re-linking, so the saved item carries the copy's id.
				Struttura.Materiali.Add(Struttura_FromRigaToMateriale(R))
			End If
		Next
		Return nouso
	End Function

	''' <summary>
	''' Rebuilds the grid from a list, writing item i into row i+1, with the list's own thickness.
	''' On Error Resume Next means a missing material just leaves its row unfilled.
	''' </summary>
	Public Sub initCTI(elencoMateriali As List(Of Archivi.Elementi.Materiale))
		On Error Resume Next
		Struttura_initGrid()
		For i As Integer = 0 To elencoMateriali.Count - 1
			Materiale_Aggiungi(i + 1, elencoMateriali(i).Id, True)
			foglio(i + 1, E_COLONNA.Spessore).Text = elencoMateriali(i).Spessore
			If elencoMateriali(i).Spessore > 0 Then
				' The thickness cell is made a plain TextBox only when a positive thickness is
				' given.
				foglio(i + 1, E_COLONNA.Spessore).CellType = "TextBox"
			End If
			Struttura_AggiornaRiga(i + 1, elencoMateriali(i).Spessore)
		Next

		Struttura_SistemaRighe()
	End Sub

	''' <summary>
	''' The text argument is used only as the super-tooltip title; the button itself gets no caption
	''' and shows its icon on top.
	''' </summary>
	Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, ByVal text As String, ByVal icona As Image, ByVal tooltip As String)
		On Error Resume Next
		TERMOLOG.Strumenti.clStrumenti.InitButton(bottone, Nothing, icona, DevComponents.DotNetBar.eImagePosition.Top)
		Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, bottone, text, tooltip)

	End Sub

	Private Sub initForm()
		On Error Resume Next
		Const fileLegacy As String = "strutture_sost_mat.txt"
		' A legacy settings file, if present, wins over My.Settings and is deleted after reading.
		' Setting Checked can fire btnSost_Sost_CheckedChanged, which saves the value into
		' My.Settings.
		Dim fileImpostazioni As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, fileLegacy)
		If IO.File.Exists(fileImpostazioni) = True Then
			btnSost_Sost.Checked = (IO.File.ReadAllText(fileImpostazioni) = "1")
			IO.File.Delete(fileImpostazioni) 'cancello il vecchio file
		Else
			btnSost_Sost.Checked = My.Settings.strutture_sost_mat
		End If

		RibbonBarGeometria.Enabled = True

		InitButton(butToolAggiungi, "Aggiungi strato", Archivi.My.Resources.aggiungi_16, My.Resources.Aggiungi_uno_strato_di_materia)
		InitButton(butToolElimina, "Elimina strato", Archivi.My.Resources.elimina_16, My.Resources.Elimina_lo_strato_corrente)
		InitButton(butToolDuplica, My.Resources.Duplica, Archivi.My.Resources.duplica_16, My.Resources.Duplica_la_riga_corrente)
		InitButton(butToolDopo, "Sposta verso esterno", Archivi.My.Resources.dopo_16, My.Resources.Sposta_verso_l_esterno_lo_stra)
		InitButton(butToolPrima, "Sposta verso interno", Archivi.My.Resources.prima_16, My.Resources.Sposta_verso_l_interno_lo_stra)
		InitButton(btnInverti, "Inverte ordine", Archivi.My.Resources.ribalta_16, My.Resources.Inverti_lo_strato_con_quello_s)

		InitButton(btnEqv, "Sostituisci materiale", Archivi.My.Resources.sostituisci_materiale_24, My.Resources.Trova_un_materiale_equivalente)
		InitButton(btnModifica, My.Resources.Modifica, Archivi.My.Resources.modifica_16, My.Resources.Modifica_il_materiale_dello_st)
		InitButton(btnNuovoMateriale, My.Resources.Nuovo_materiale, Archivi.My.Resources.nuovo_, Archivi.My.Resources.Crea_un_nuovo_materiale)
		InitButton(btnFind, My.Resources.TROVA, Archivi.My.Resources.find, My.Resources.Trova_il_materiale_selezionato)

		InitButton(btnSostiuisci, "Opzioni", Archivi.My.Resources.opzioni_TV, "Visualizza le opzioni relative alla gestione della stratigrafia")
		btnSostiuisci.AutoExpandOnClick = True


		InitButton(btnCalcResSup, "Calcola resistenze", Archivi.My.Resources.calcola_resistenza_24, My.Resources.Calcola_la_resistenza_superfic)

		Me.foglio.Model.Options.ControllerOptions = CInt(Me.foglio.Model.Options.ControllerOptions Or 8) 'rendo il controllore solo visualizzazione


		' The grid structure must exist before Struttura_SistemaRighe sizes the Materiale column
		' and styles rows.
		Struttura_initGrid()
		Struttura_SistemaRighe()


	End Sub

	''' <summary>
	''' Row -1 means the current row. The header row and any lower index count as empty.
	''' </summary>
	Private Function isStratoVuoto(Optional riga As Integer = -1) As Boolean
		On Error Resume Next
		If riga = -1 Then
			riga = foglio.CurrentCell.RowIndex
		End If
		If riga <= 0 Then
			Return True
		End If

		Return (foglio.Item(riga, E_COLONNA.Materiale).Text = "")
	End Function

	''' <summary>
	''' A row is a surface row only when its Tipo text is numeric and 0 and it has a name, so blank
	''' rows, whose empty Tipo reads as 0, are excluded.
	''' </summary>
	Private Function isAdduttanza(Optional riga As Integer = -1) As Boolean
		On Error Resume Next
		If riga = -1 Then
			riga = foglio.CurrentCell.RowIndex
		End If
		If riga <= 0 Then
			Return False
		End If
		If IsNumeric(foglio.Item(riga, E_COLONNA.Tipo).Text) Then
			Return (foglio.Item(riga, E_COLONNA.Materiale).Text <> "" And foglio.Item(riga, E_COLONNA.Tipo).CellValue = 0)
		Else
			Return False
		End If

	End Function
	''' <summary>
	''' Mirror of isAdduttanza: a named row with a numeric non-zero Tipo is a material layer.
	''' </summary>
	Private Function isMateriale(Optional riga As Integer = -1) As Boolean
		On Error Resume Next
		If riga = -1 Then
			riga = foglio.CurrentCell.RowIndex
		End If
		If riga <= 0 Then
			Return False
		End If
		If IsNumeric(foglio.Item(riga, E_COLONNA.Tipo).Text) Then
			Return (foglio.Item(riga, E_COLONNA.Materiale).Text <> "" And foglio.Item(riga, E_COLONNA.Tipo).CellValue <> 0)
		Else
			Return False
		End If

	End Function

	Private Sub foglio_QueryCellInfo(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridQueryCellInfoEventArgs) Handles foglio.QueryCellInfo
		' FrozenCount is the number of frozen columns, and only Materiale is frozen (by
		' Struttura_SistemaRighe), so this draws the separator on the right of the name column for
		' every data row.
		If e.ColIndex = foglio.Cols.FrozenCount And e.RowIndex > 0 Then
			e.Style.Borders.Right = Me.bordoscuro
		End If
	End Sub

	Private Sub foglio_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
		' permette di mettere in valuelist una voce che in realtà è vuota

		On Error Resume Next
		Dim r As Syncfusion.Windows.Forms.Grid.GridCurrentCell = foglio.CurrentCell
		Dim a As String = r.Renderer.ControlText
		' Picking "(nessuno)" empties the cell, so Struttura_FromRigaToMateriale later stores
		' DistanzaProduzione 0. Any other pick sets the row's Simbolo cell to 1.
		If a.ToLower = "(nessuno)" Then
			r.Renderer.ControlText = ""
		Else
			If r.Renderer.ControlText <> "" Then
				foglio.item(r.RowIndex, CInt(E_COLONNA.Simbolo)).CellValue = 1
			End If
		End If
	End Sub

	Private Sub foglio_DoubleClick(sender As Object, e As EventArgs) Handles foglio.DoubleClick
		' AbilitaTasti runs first so btnModifica.Enabled reflects the clicked row. Columns 1, 3, 8
		' and 23 are Materiale, R_formattato, Lambda and Ro.
		AbilitaTasti()
		If btnModifica.Enabled Then
			If foglio.CurrentCell.ColIndex = 1 Or foglio.CurrentCell.ColIndex = 3 Or foglio.CurrentCell.ColIndex = 8 Or foglio.CurrentCell.ColIndex = 23 Then
				btnModifica.RaiseClick()
			End If
		End If
	End Sub

	Private Sub foglio_Resize(sender As Object, e As EventArgs) Handles foglio.Resize
		On Error Resume Next
		' The Materiale column takes the width left over, so it is recomputed whenever the grid is
		' resized.
		Struttura_SistemaRighe()
		Me.Refresh()
		Me.foglio.Refresh()
	End Sub

	Private Sub foglio_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles foglio.CellClick
		AbilitaTasti()
	End Sub

	Private Sub foglio_CurrentCellChanged(sender As Object, e As EventArgs) Handles foglio.CurrentCellChanged
		AbilitaTasti()
	End Sub

	Private Sub foglio_CurrentCellMoved(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs) Handles foglio.CurrentCellMoved
		AbilitaTasti()
	End Sub

	Private Sub foglio_MouseUp(sender As Object, e As MouseEventArgs) Handles foglio.MouseUp
		On Error Resume Next
		' A right click builds the replacement menu for the clicked row's category and attaches it
		' as the grid's ContextMenuStrip. Any other button detaches it, so the menu appears only
		' on right clicks over rows that have a category.
		If e.Button = Windows.Forms.MouseButtons.Right Then
			Dim punto As New Point(e.X, e.Y)
			Dim r, c As Integer
			foglio.PointToRowCol(punto, r, c)
			Dim lambdaCutoff As Single = foglio.Item(r, E_COLONNA.Lambda).CellValue
			Dim categoria As String = foglio.Item(r, E_COLONNA.Categoria).Text
			If categoria <> "" Then
				Struttura_EstraiMaterialiDaCategoria(categoria, lambdaCutoff)
			End If

		Else
			Me.foglio.ContextMenuStrip = Nothing
		End If

	End Sub

	''' <summary>
	''' Enables the buttons for the current row. The rules keep the interior surface row first and
	''' the exterior one last, and keep layers from being moved past either.
	''' </summary>
	Private Sub AbilitaTasti()
		' gestione pulsanti: attivazione disattivazione scelta leciti
		On Error Resume Next
		Dim lastRow As Integer = Struttura_dammiLastRow()
		' Base rules: the last layer cannot go further out, row 1 cannot go further in, and delete
		' and insert work only inside 1..lastRow. btnFind copies Dopo before the surface-row
		' adjustments below.
		Me.butToolDopo.Enabled = (foglio.CurrentCell.RowIndex <> lastRow)
		Me.butToolElimina.Enabled = foglio.CurrentCell.RowIndex > 0 And foglio.CurrentCell.RowIndex <= lastRow
		Me.butToolPrima.Enabled = (foglio.CurrentCell.RowIndex <> 1)

		Me.btnEqv.Enabled = Not isStratoVuoto()
		Me.btnInverti.Enabled = True
		Me.btnModifica.Enabled = Not isStratoVuoto()
		Me.butToolAggiungi.Enabled = foglio.CurrentCell.RowIndex > 0 And foglio.CurrentCell.RowIndex <= lastRow

		Me.butToolDuplica.Enabled = isMateriale()

		Me.btnFind.Enabled = Me.butToolDopo.Enabled


		' Example with rows 1 = interior surface, 2 = brick, 3 = plaster, 4 = exterior surface. On
		' row 2 Prima is disabled because row 1 is a surface row; on row 3 Dopo is disabled
		' because row 4 is. On row 1 itself Dopo is disabled.
		If isAdduttanza() Then
			Me.butToolDopo.Enabled = Me.butToolDopo.Enabled And (foglio.CurrentCell.RowIndex <> 1)
			Me.butToolPrima.Enabled = Me.butToolPrima.Enabled And (foglio.CurrentCell.RowIndex <> lastRow)
		ElseIf isMateriale() Then
			Me.butToolDopo.Enabled = Me.butToolDopo.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex + 1)
			Me.butToolPrima.Enabled = Me.butToolPrima.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex - 1)
		ElseIf isStratoVuoto() Then
			Me.butToolDopo.Enabled = Me.butToolDopo.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex + 1)
			Me.butToolPrima.Enabled = Me.butToolPrima.Enabled And Not isAdduttanza(foglio.CurrentCell.RowIndex - 1)
		End If

	End Sub

	Private Sub foglio_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles foglio.CurrentCellEditingComplete
		On Error Resume Next
		' A typed thickness is made positive: "-120" becomes 120. R and the derived cells are then
		' recomputed, which also raises Calcolo_Calcola.
		If Me.foglio.CurrentCell.ColIndex = E_COLONNA.Spessore Then
			Dim v As String = Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, Me.foglio.CurrentCell.ColIndex).Text
			If v = "" Then Exit Sub
			Dim riga As Integer = Me.foglio.CurrentCell.RowIndex
			Dim vv As Single = Math.Abs(CSng(v))
			Struttura_AggiornaRiga(riga, vv)
			'"Sistema il segno non negativio
			Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, Me.foglio.CurrentCell.ColIndex).Text = vv
		ElseIf Struttura_isVetro(True) AndAlso (Me.foglio.CurrentCell.ColIndex = E_COLONNA.EpsilonI Or Me.foglio.CurrentCell.ColIndex = E_COLONNA.EpsilonE) Then
			' Emissivities on a glazing are also made positive, followed by a recalculation
			' request.
			Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, Me.foglio.CurrentCell.ColIndex).Text = Math.Abs(CSng(Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, Me.foglio.CurrentCell.ColIndex).Text))
			RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)


		End If
	End Sub


	Private Sub foglio_CurrentCellErrorMessage(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellErrorMessageEventArgs) Handles foglio.CurrentCellErrorMessage
		' For Spessore the grid's own validation message is suppressed and a message box is shown
		' instead.
		If Me.foglio.CurrentCell.ColIndex = E_COLONNA.Spessore Then
			e.Cancel = True
			MsgBox(My.Resources.E_necessario_inserire_un_valor9, vbInformation, "TERMOLOG")
		End If
	End Sub

	Private Sub foglio_CurrentCellStartEditing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles foglio.CurrentCellStartEditing
		On Error Resume Next
		' Any cell of a surface row (named, Tipo 0) is read-only; blank rows are not blocked
		' because their name is empty.
		If Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, E_COLONNA.Materiale).Text <> "" Then
			If Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, E_COLONNA.Tipo).CellValue = 0 Then

				e.Cancel = True

			End If
		End If
	End Sub
	Private Sub foglio_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress
		On Error Resume Next

		' Keys on a surface row are swallowed, but the code goes on below, so the column rules
		' still run.
		If Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, E_COLONNA.Materiale).Text <> "" Then
			If Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, E_COLONNA.Tipo).CellValue = 0 Then
				e.Handled = True
			End If
		End If

		' Both recycling columns return before any other rule, leaving key handling to the grid.
		If (Me.foglio.CurrentCell.ColIndex = E_COLONNA.I_riciclo OrElse Me.foglio.CurrentCell.ColIndex = E_COLONNA.I_riciclabilità) Then
			Exit Sub
		ElseIf Struttura_isVetro(True) AndAlso (Me.foglio.CurrentCell.ColIndex = E_COLONNA.EpsilonI Or Me.foglio.CurrentCell.ColIndex = E_COLONNA.EpsilonE) Then
			' On a glazing, a '.' or ',' that is not the local decimal separator is replaced by
			' the separator. The separator is appended at the end of the text, whatever the caret
			' position.
			If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
				If Asc(e.KeyChar.ToString) <> Asc(Trim(Strumenti.Programma.Sep_Dec)) Then

					Me.pModificato = True
					e.Handled = True

					Dim value As String
					Dim renderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = Me.foglio.CurrentCell.Renderer
					value = renderer.ControlText
					value &= Strumenti.Programma.Sep_Dec

					' Then we can set the value to the ControlText property.
					renderer.ControlText = value

					' We leave the text cursor at the end.
					renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
					renderer.TextBox.SelectionLength = 1
				End If
			End If
		Else

			If Me.foglio.CurrentCell.ColIndex = E_COLONNA.Spessore Then
				'Se lo spessore non è stato inserito e spingo ad inserirlo non accetto valori negativi
				If Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, E_COLONNA.Materiale).Text = "" Then
					e.Handled = True
				ElseIf Me.foglio.Item(Me.foglio.CurrentCell.RowIndex, E_COLONNA.Tipo).CellValue = 0 Then
					e.Handled = True
				ElseIf e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
					If Asc(e.KeyChar.ToString) <> Asc(Trim(Strumenti.Programma.Sep_Dec)) Then

						Me.pModificato = True
						e.Handled = True

						Dim value As String
						Dim renderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = Me.foglio.CurrentCell.Renderer
						value = renderer.ControlText
						value &= Strumenti.Programma.Sep_Dec

						' Then we can set the value to the ControlText property.
						renderer.ControlText = value

						' We leave the text cursor at the end.
						renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
						renderer.TextBox.SelectionLength = 1
					End If
				End If

			Else
				' Every other column swallows all keys, so only thickness, and for glazing the
				' emissivities, can be typed.
				e.Handled = True
				Exit Sub
			End If
			AbilitaTasti()
		End If
	End Sub


	''' <summary>
	''' Adds the dropped tree node's material, with the id taken from the node's Tag. It then
	''' decides whether to overwrite or insert at the target row, following the same rules as
	''' Sostituisco, which drives the drag cursor.
	''' </summary>
	Private Sub foglio_DragDrop(sender As Object, e As DragEventArgs) Handles foglio.DragDrop
		On Error Resume Next
		e.Effect = DragDropEffects.None

		Dim idMateriale As Long
		Dim riga As Integer
		Dim col As Integer
		Dim point As Point = foglio.PointToClient(New Point(e.X, e.Y))
		foglio.PointToRowCol(point, riga, col)

		If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
			idMateriale = CInt(e.Data.GetData(GetType(DevComponents.AdvTree.Node)).tag)
		End If
		If idMateriale > 0 Then
			Dim m As New Archivi.Elementi.Materiale
			m.RetrieveFromId(Me.nomeDB, idMateriale)
			If m.Id > 0 Then


				If Struttura_isVetro(True) AndAlso (m.Tipo <> Archivi.Elementi.Opaca.tipomateriale.Adduttanza And m.Tipo <> Archivi.Elementi.Opaca.tipomateriale.Intercapedine And m.Tipo <> Archivi.Elementi.Opaca.tipomateriale.LastraVetro) Then
					MsgBox(String.Format("Attenzione, usando il materiale [{0}] il calcolo della trasmittanza dell'elemento vetrato sarà effettuato con la ISO 6946", m.Nome), vbOKOnly + vbInformation, My.Resources.Attenzione)
				End If

				' Drops below the last layer are treated as drops on the last layer.
				If riga > Struttura_dammiLastRow() Then
					riga = Struttura_dammiLastRow()
				End If

				' The flag is passed as the sostituiscoRiga argument of Materiale_Aggiungi: True
				' overwrites the target row, False inserts a new row there.
				Dim AggiungiAllaFine As Boolean = False
				' Surface material: it overwrites a surface row, and is refused on a middle row
				' when both surface rows already exist. On the last row with no exterior surface
				' row, the target moves one row down, to the first empty row.
				If m.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza Then
					Dim adduttanzainternaOK As Boolean, adduttanzaesternaOK As Boolean
					If foglio.Item(1, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(1, E_COLONNA.Tipo).CellValue = 0 Then
						adduttanzainternaOK = True
					End If
					If foglio.Item(Me.Struttura_dammiLastRow, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(Me.Struttura_dammiLastRow, E_COLONNA.Tipo).CellValue = 0 Then
						adduttanzaesternaOK = True
					End If

					If foglio.Item(riga, E_COLONNA.Tipo).CellValue = 0 Then
						AggiungiAllaFine = True
					Else
						If Not (riga = 1) And Not (riga = Struttura_dammiLastRow()) Then
							If adduttanzainternaOK And adduttanzaesternaOK Then
								MsgBox(My.Resources.Hai_già_inserito_le_adduttanze, MsgBoxStyle.Information, My.Resources.Attenzione)
								Exit Sub
							End If
						End If
					End If
					If riga = Struttura_dammiLastRow And adduttanzaesternaOK = False Then
						riga = Struttura_dammiLastRow() + 1
					End If
				Else
					AggiungiAllaFine = True
					'Gestico il rilascio dell'intercapedine
					If riga = 1 And foglio.Item(riga, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(riga, E_COLONNA.Tipo).CellValue = 0 Then
						riga = riga + 1
						AggiungiAllaFine = False
					Else
						If foglio.Item(riga, E_COLONNA.Tipo).Text <> "" AndAlso foglio.Item(riga, E_COLONNA.Tipo).CellValue = Archivi.Elementi.Opaca.tipomateriale.Intercapedine Then
							AggiungiAllaFine = False
							riga = riga + 1
						End If
						If Me.Struttura.Tipo = "Pavimento" Then
							If Archivi.ClGlobal.VERSO_DaStringaAEnum(Struttura.DisperdeVerso) = Archivi.ClGlobal.E_VERSO.Esterno Then
								AggiungiAllaFine = False
								riga = riga + 1
							End If
						End If
					End If

					' Dropping onto an exterior surface row in the last position inserts above it
					' rather than overwriting it.
					If riga = Struttura_dammiLastRow() And foglio.Item(riga, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(riga, E_COLONNA.Tipo).CellValue = 0 Then
						AggiungiAllaFine = False
					End If

				End If


				If riga <= 0 Then riga = 1
				' The replace option, or a modifier key, forces insert instead of overwrite.
				If AggiungiAllaFine And Me.btnSost_Sost.Checked = True Then
					AggiungiAllaFine = False
				ElseIf AggiungiAllaFine And e.KeyState >= 4 Then 'Ctrl, Alt o Shift
					AggiungiAllaFine = False
				End If

				Materiale_Aggiungi(riga, m, AggiungiAllaFine)
				If Not m.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza Then
					' R is recomputed from the thickness already in the row. The new layer's
					' thickness cell is then opened for editing so the user can type it at once.
					If IsNumeric(foglio.Item(riga, E_COLONNA.Spessore).Text) Then
						Struttura_AggiornaRiga(riga, foglio.Item(riga, E_COLONNA.Spessore).CellValue)
					End If
				End If
				RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
				If Not m.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza Then
					foglio.CurrentCell.MoveTo(riga, E_COLONNA.Spessore, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
					foglio.CurrentCell.Activate(riga, E_COLONNA.Spessore, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SingleClick)
					foglio.CurrentCell.BeginEdit(True)
				End If
				foglio.Focus()

			End If

		End If

		Me.pModificato = True
		Struttura_SistemaRighe()
	End Sub

	Private Sub foglio_DragEnter(sender As Object, e As DragEventArgs) Handles foglio.DragEnter
		e.Effect = DragDropEffects.All
	End Sub
	''' <summary>
	''' Only feedback: the current cell follows the pointer, and the effect shows Move when the drop
	''' would overwrite and Copy when it would insert.
	''' </summary>
	Private Sub foglio_DragOver(sender As Object, e As DragEventArgs) Handles foglio.DragOver

		On Error Resume Next
		If Not e.Data.GetDataPresent(GetType(DevComponents.AdvTree.Node)) Then Exit Sub

		Dim point As Point = foglio.PointToClient(New Point(e.X, e.Y))
		Dim riga As Integer
		Dim col As Integer
		foglio.PointToRowCol(point, riga, col)
		foglio.PointToClient(point)
		Dim ko As Boolean
		If riga > 0 And col > 0 Then
			foglio.CurrentCell.MoveTo(riga, col, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SingleClick, True)
			Dim nodonome As String = e.Data.GetData(GetType(DevComponents.AdvTree.Node)).name
			' Here the id comes from the node's Name minus its first character: a node named "x57"
			' gives 57. foglio_DragDrop reads the Tag instead.
			Dim idMateriale As Integer = CInt(nodonome.Substring(1))
			Dim mDrag As New Archivi.Elementi.Materiale
			mDrag.RetrieveFromId(Me.nomeDB, idMateriale)
			If Sostituisco(riga, CInt(mDrag.Tipo), ko, e.KeyState) Then
				e.Effect = DragDropEffects.Move
			Else
				e.Effect = DragDropEffects.Copy
			End If

		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub

	Private Sub foglio_KeyDown(sender As Object, e As KeyEventArgs) Handles foglio.KeyDown
		Select Case e.KeyCode
			Case Keys.Insert
				butToolAggiungi.RaiseClick()
			' Delete asks for confirmation inside Struttura_DeleteRiga. e.Handled stops the grid
			' from also clearing the cell.
			Case Keys.Delete
				Struttura_DeleteRiga(foglio.CurrentCell.RowIndex)
				Me.pModificato = True
				e.Handled = True
			' PageUp and PageDown move the current cell five rows; PageUp does nothing when that
			' would reach the header.
			Case Keys.PageUp : If foglio.CurrentCell.RowIndex - 5 > 0 Then foglio.CurrentCell.MoveTo(foglio.CurrentCell.RowIndex - 5, foglio.CurrentCell.ColIndex)
			Case Keys.PageDown : foglio.CurrentCell.MoveTo(foglio.CurrentCell.RowIndex + 5, foglio.CurrentCell.ColIndex)
			Case Keys.F5 ' Nothing
			' Keypad plus and minus move the current layer outward and inward through the toolbar
			' buttons, so their enable rules apply.
			Case Keys.Add : butToolDopo.RaiseClick()
			Case Keys.Subtract : butToolPrima.RaiseClick()
			Case Keys.Enter
			Case Keys.Y
				If e.Control Then
					Struttura_DeleteRiga(foglio.CurrentCell.RowIndex)
				End If

		End Select

	End Sub

	''' <summary>
	''' Scans from the bottom for the last row with a name and returns 0 when the grid is empty.
	''' Empty rows above that row still count as inside the structure.
	''' </summary>
	Private Function Struttura_dammiLastRow() As Integer
		On Error Resume Next
		Dim LastRow As Integer
		For row As Integer = Me.foglio.RowCount To 1 Step -1
			If Me.foglio.Item(row, E_COLONNA.Materiale).Text <> "" Then
				LastRow = row
				Exit For
			End If
		Next
		Return LastRow
	End Function

	Public Sub Struttura_initGrid()
		On Error Resume Next
		foglio.BeginUpdate()

		' 40 columns is the highest E_COLONNA value.
		foglio.ColCount = 40
		Strumenti.Griglia.initGriglia(foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))
		Strumenti.Griglia.PulisciGriglia(foglio)
		Strumenti.Griglia.GrigliaDefaultAlignRight(foglio)
		foglio.Properties.RowHeaders = True

		foglio.DefaultRowHeight = 30
		foglio.NumberedRowHeaders = True
		foglio.RowCount = 18
		foglio.Font = Strumenti.Programma.fontNuovo

		' Hides columns 4 to ColCount-3 and then reveals some of them. The calls below run in
		' order and a later SetRange overrides an earlier one: I_riciclabilità is hidden again
		' after the licence-dependent range, and CAM columns always stay hidden.
		foglio.HideCols.SetRange(E_COLONNA.Resistenza_specifica, foglio.ColCount - 3, True)
		foglio.HideCols.SetRange(E_COLONNA.Lambda, E_COLONNA.Lambda, False)
		foglio.HideCols.SetRange(E_COLONNA.EpsilonI, E_COLONNA.EpsilonE, True)
		foglio.HideCols.SetRange(E_COLONNA.Ro, E_COLONNA.Ro, False)
		foglio.HideCols.SetRange(E_COLONNA.ViscositaDinamica, E_COLONNA.ViscositaDinamica, False)
		foglio.HideCols.SetRange(E_COLONNA.ColoreLinea, E_COLONNA.RigiditaDinamica, True)
		foglio.HideCols.SetRange(E_COLONNA.Capacita, E_COLONNA.Capacita, False)
		foglio.HideCols.SetRange(E_COLONNA.I_riciclo, E_COLONNA.DistanzaProduzione, Not Strumenti.AbilitazioneCache.Cache.AbilitatoCerOPro(True))
		foglio.HideCols.SetRange(E_COLONNA.I_riciclabilità, E_COLONNA.I_riciclabilità, True)
		foglio.HideCols.SetRange(E_COLONNA.CAM, E_COLONNA.CAM4, True)

		foglio.Item(0, E_COLONNA.Materiale).Text = My.Resources.Strati
		foglio.Item(0, E_COLONNA.Spessore).Text = My.Resources.Spessore & vbCrLf & "[mm]"
		foglio.Item(0, E_COLONNA.R_formattato).Text = "R" & vbCrLf & "[m²·K/W]" '08/07/2015
		foglio.Item(0, E_COLONNA.Lambda).Text = "λ" & vbCrLf & "[W/m·K]" '08/07/2015
		foglio.Item(0, E_COLONNA.EpsilonI).Text = "εni" & vbCrLf & "[-]" '08/07/2015
		foglio.Item(0, E_COLONNA.EpsilonE).Text = "εne" & vbCrLf & "[-]" '08/07/2015
		foglio.Item(0, E_COLONNA.Capacita).Text = "C" & vbCrLf & "[kJ/kg·K]" '08/07/2015
		foglio.Item(0, E_COLONNA.MuA).Text = "mua"
		foglio.Item(0, E_COLONNA.MuU).Text = "muu"
		foglio.Item(0, E_COLONNA.Ro).Text = "ρ" & vbCrLf & "[kg/m³]" '08/07/2015
		foglio.Item(0, E_COLONNA.ViscositaDinamica).Text = "μ" & vbCrLf & "×10-5 [kg/m·s]" '08/07/2015

		foglio.Item(0, E_COLONNA.I_riciclo).Text = My.Resources.Riciclato
		foglio.Item(0, E_COLONNA.Rinnovabile).Text = My.Resources.Rinnovabile
		foglio.Item(0, E_COLONNA.Rivestimento).Text = My.Resources.Finitura
		foglio.Item(0, E_COLONNA.DistanzaProduzione).Text = My.Resources.Distanza_km

		foglio.ColStyles.Item(E_COLONNA.ViscositaDinamica).CellTipText = My.Resources.Viscosità_dinamica_del_gas
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).CellTipText = My.Resources.Materiale_proveniente_da_ricic
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).CellTipText = My.Resources.Indice_di_riciclabilità_del_ma
		foglio.ColStyles.Item(E_COLONNA.DistanzaProduzione).CellTipText = My.Resources.Distanza_di_produzione_del_mat

		foglio.ColStyles.Item(E_COLONNA.Spessore).Format = TERMOLOG.Strumenti.Formattazione.FormatSpessori
		foglio.ColStyles.Item(E_COLONNA.R_formattato).Format = TERMOLOG.Strumenti.Formattazione.FormatR
		foglio.ColStyles.Item(E_COLONNA.Resistenza_specifica).Format = TERMOLOG.Strumenti.Formattazione.FormatU
		foglio.ColStyles.Item(E_COLONNA.Lambda).Format = TERMOLOG.Strumenti.Formattazione.FormatU

		foglio.ColStyles.Item(E_COLONNA.EpsilonI).Format = "0.000"
		foglio.ColStyles.Item(E_COLONNA.EpsilonE).Format = "0.000"
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).Format = "0.0"
		foglio.ColStyles.Item(E_COLONNA.Capacita).Format = TERMOLOG.Strumenti.Formattazione.FormatCapacita
		foglio.ColStyles.Item(E_COLONNA.MuA).Format = TERMOLOG.Strumenti.Formattazione.FormatMuUA
		foglio.ColStyles.Item(E_COLONNA.MuU).Format = TERMOLOG.Strumenti.Formattazione.FormatMuUA
		foglio.ColStyles.Item(E_COLONNA.Ro).Format = TERMOLOG.Strumenti.Formattazione.FormatRo
		foglio.ColStyles.Item(E_COLONNA.ViscositaDinamica).Format = TERMOLOG.Strumenti.Formattazione.FormatMu

		foglio.ColStyles.Item(E_COLONNA.Materiale).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
		foglio.ColStyles.Item(E_COLONNA.R_formattato).Format = TERMOLOG.Strumenti.Formattazione.FormatR
		foglio.ColStyles.Item(E_COLONNA.Spessore).CellValueType = GetType(System.Double)
		foglio.ColStyles.Item(E_COLONNA.Spessore).StrictValueType = True
		foglio.ColStyles.Item(E_COLONNA.Spessore).ValidateValue.Minimum = Double.NegativeInfinity
		foglio.ColStyles.Item(E_COLONNA.Spessore).ValidateValue.Maximum = Double.PositiveInfinity
		foglio.ColStyles.Item(E_COLONNA.Spessore).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor0
		foglio.ColStyles.Item(E_COLONNA.Spessore).CurrencyEdit.CurrencyDecimalSeparator = TERMOLOG.Strumenti.Programma.Sep_Dec

		foglio.ColStyles.Item(E_COLONNA.I_riciclo).CellValueType = GetType(System.Double)
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).StrictValueType = True
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).ValidateValue.Minimum = 0
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).ValidateValue.Maximum = 100
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor13
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).CurrencyEdit.CurrencyDecimalSeparator = TERMOLOG.Strumenti.Programma.Sep_Dec

		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).CellValueType = GetType(System.Double)
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).StrictValueType = True
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).ValidateValue.Minimum = 0
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).ValidateValue.Maximum = 100
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor13
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).CurrencyEdit.CurrencyDecimalSeparator = TERMOLOG.Strumenti.Programma.Sep_Dec

		foglio.ColStyles.Item(E_COLONNA.Spessore).CellTipText = My.Resources.Spessore_del_materiale_in_mill
		foglio.ColStyles.Item(E_COLONNA.R_formattato).CellTipText = My.Resources.Resistenza_termica_dello_strat
		foglio.ColStyles.Item(E_COLONNA.Lambda).CellTipText = My.Resources.Conduttività_del_materiale_W_m
		foglio.ColStyles.Item(E_COLONNA.Ro).CellTipText = My.Resources.Densità_del_materiale_kg_m
		foglio.ColStyles.Item(E_COLONNA.Capacita).CellTipText = My.Resources.Calore_specifico_kJ_kgK
		foglio.ColStyles.Item(E_COLONNA.MuA).CellTipText = My.Resources.Fattore_di_resistenza_al_vapor
		foglio.ColStyles.Item(E_COLONNA.MuU).CellTipText = My.Resources.Fattore_di_resistenza_al_vapor0
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).CellTipText = My.Resources.Indica_se_il_materiale_provien
		foglio.ColStyles.Item(E_COLONNA.Rinnovabile).CellTipText = My.Resources.Indica_se_il_materiale_è_da_ri


		' Every column from Resistenza_specifica to ViscositaDinamica (4 to 28) is typed Double
		' with unbounded validation, which includes the Tipo, id and drawing columns in that
		' range.
		For i As Integer = E_COLONNA.Resistenza_specifica To E_COLONNA.ViscositaDinamica
			foglio.ColStyles.Item(i).CellValueType = GetType(System.Double)
			foglio.ColStyles.Item(i).ValidateValue.Minimum = Double.NegativeInfinity
			foglio.ColStyles.Item(i).ValidateValue.Maximum = Double.PositiveInfinity
			foglio.ColStyles.Item(i).CurrencyEdit.CurrencyDecimalSeparator = TERMOLOG.Strumenti.Programma.Sep_Dec
		Next


		foglio.ColStyles.Item(E_COLONNA.Categoria).CellValueType = GetType(System.String)

		foglio.RowHeights.Item(0) = foglio.RowHeights.Item(0) * 1.5

		Me.foglio.Model.Options.NumberedRowHeaders = False
		foglio.ColWidths.Item(E_COLONNA.Lettera) = 20

		foglio.ColWidths.Item(E_COLONNA.Rinnovabile) = 85
		foglio.ColWidths.Item(E_COLONNA.Rivestimento) = 85

		' The Lettera column is cleared here. Calcolo_Trasmittanza later fills it with A, B, C for
		' material layers.
		For i As Integer = 1 To foglio.RowCount
			foglio.Item(i, E_COLONNA.Lettera).Text = ""
			foglio.Item(i, E_COLONNA.Lettera).Borders.Left = Me.bordoscuro
		Next
		foglio.Item(0, E_COLONNA.Lettera).Borders.Left = Me.bordoscuro


		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).CellType = "TextBox"
		foglio.ColStyles.Item(E_COLONNA.I_riciclabilità).Enabled = False

		foglio.ColStyles.Item(E_COLONNA.I_riciclo).CellType = "TextBox"
		foglio.ColStyles.Item(E_COLONNA.I_riciclo).Enabled = False

		foglio.ColStyles.Item(E_COLONNA.Materiale).WrapText = False
		foglio.ColStyles.Item(E_COLONNA.Materiale).Trimming = Drawing.StringTrimming.EllipsisCharacter


		Strumenti.Griglia.IntestazioneColonne(foglio)
		Strumenti.Griglia.IntestazioneRighe(foglio)

		foglio.EndUpdate()
		foglio.Refresh()
	End Sub

	''' <summary>
	''' Scans down to the last layer. Surface and LastraVetro rows are skipped, the first
	''' Intercapedine row returns True, and the first row of any other numeric Tipo returns False,
	''' so one opaque material before any gas layer makes the result False.
	''' </summary>
	Public Function Struttura_isVetro(Optional strongTest As Boolean = False)
		On Error Resume Next
		For i As Integer = 1 To Struttura_dammiLastRow()
			If IsNumeric(foglio(i, E_COLONNA.Tipo).Text) Then
				Select Case foglio(i, E_COLONNA.Tipo).CellValue
					Case Archivi.Elementi.Opaca.tipomateriale.Adduttanza ' = 0
					Case Archivi.Elementi.Opaca.tipomateriale.LastraVetro
					Case Archivi.Elementi.Opaca.tipomateriale.Intercapedine
						Return True
					Case Else
						Return False
				End Select
			End If
		Next
	End Function
	''' <summary>
	''' Refreshes a row's derived cells for a given thickness in mm. Example: 120 mm with lambda 0.8
	''' gives R = 0.12 / 0.8 = 0.15. R is left unchanged when lambda or thickness is 0.
	''' </summary>
	Private Sub Struttura_AggiornaRiga(row As Integer, spessore As Single, Optional SkipCalcolo As Boolean = False)

		On Error Resume Next
		Dim lambda As Single = foglio.Item(row, E_COLONNA.Lambda).CellValue
		If lambda <> 0 And spessore <> 0 Then
			foglio.Item(row, E_COLONNA.R).CellValue = spessore / 1000 / lambda
			foglio.Item(row, E_COLONNA.R_formattato).CellValue = Format(foglio.Item(row, E_COLONNA.R).CellValue, Strumenti.Formattazione.FormatR)
		End If
		foglio.Item(row, E_COLONNA.SpessoreModificato).CellValue = spessore
		If IsNumeric(foglio.Item(row, E_COLONNA.DeltaA).Text) Then
			' Resistenza_specifica follows the same thickness-over-DeltaA rule as New_Load, stored
			' as text formatted with FormatU.
			foglio.Item(row, E_COLONNA.Resistenza_specifica).CellValue = Format((spessore / 1000) / foglio.Item(row, E_COLONNA.DeltaA).CellValue, Strumenti.Formattazione.FormatU)
		End If

		' Batch callers such as Calcolo_Trasmittanza pass SkipCalcolo so no event is raised from
		' inside a calculation.
		If SkipCalcolo Then Exit Sub
		RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)

	End Sub

	''' <summary>
	''' Predicts whether a drop of the given material type on row would overwrite (True) or insert
	''' (False), using the rules of foglio_DragDrop. row is passed ByVal, so its changes stay local.
	''' ko is set when a surface drop would be refused.
	''' </summary>
	Private Function Sostituisco(row As Integer, TipoMateriale As Integer, ByRef ko As Boolean, ByVal keyState As Integer) As Boolean
		On Error Resume Next
		Dim ris As Boolean
		Dim LastRow As Integer = Struttura_dammiLastRow()
		ko = False

		' ---- MOD CTRL - SOSTITUISCO | SHIFT ALT - AGGIUNGO ---

		If TipoMateriale = 0 Then 'Sto rilasciando un'adduttanza
			Dim adduttanzainterna As Boolean, adduttanzaesterna As Boolean
			If foglio.Item(1, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(1, E_COLONNA.Tipo).CellValue = 0 Then
				adduttanzainterna = True
			End If
			If foglio.Item(LastRow, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(LastRow, E_COLONNA.Tipo).CellValue = 0 Then
				adduttanzaesterna = True
			End If

			If foglio.Item(row, E_COLONNA.Tipo).CellValue = 0 Then
				ris = True
			Else
				If Not (row = 1) And Not (row = LastRow) Then
					If adduttanzainterna And adduttanzaesterna Then
						ko = True
						Return False
					End If
				End If
			End If
			If row = LastRow And adduttanzaesterna = False Then
				row = LastRow + 1
			End If
		Else
			'Gestisco il rilascio di un materiale
			ris = True

			'Prima riga - adduttanza interna non c'è..il materiale lo aggiungo senza sostituire
			If row = 1 And foglio.Item(row, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(row, E_COLONNA.Tipo).CellValue = 0 Then
				row = row + 1
				ris = False
			Else
				'Sostituisco anche l'intercapedine...
				If foglio.Item(row, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(row, E_COLONNA.Tipo).CellValue = Archivi.Elementi.Opaca.tipomateriale.Intercapedine Then
					ris = False
					row = row + 1
				End If
				If Me.Struttura.Tipo = "Pavimento" Then
					If Archivi.ClGlobal.VERSO_DaStringaAEnum(Struttura.DisperdeVerso) = Archivi.ClGlobal.E_VERSO.Esterno Then
						ris = False
						row = row + 1
					End If
				End If
			End If

			If row = LastRow And foglio.Item(row, E_COLONNA.Materiale).Text <> "" AndAlso foglio.Item(row, E_COLONNA.Tipo).CellValue = 0 Then
				ris = False
			End If
		End If

		If row <= 0 Then row = 1
		If (ris And Me.btnSost_Sost.Checked) OrElse (ris And keyState >= 4) Then ' Ctrl, Alt o Shift
			ris = False
		End If
		' An extra rule not in foglio_DragDrop: a target below the last layer never overwrites.
		If row > LastRow Then ris = False

		Return ris
	End Function

	''' <summary>
	''' Deletes one row after confirmation. Row 0 means use the top of the first selected row range.
	''' A row below the last layer is refused.
	''' </summary>
	Private Sub Struttura_DeleteRiga(Optional riga As Integer = 0)
		Dim ColonnaCorrente As Integer = foglio.CurrentCell.ColIndex


		If riga > Struttura_dammiLastRow() Then
			MsgBox(My.Resources.Non_posso_eliminare_questa_rig, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
			Exit Sub
		End If

		If riga > 0 Then
			If MsgBox(My.Resources.Sei_sicuro_di_voler_eliminare_0 & foglio.Item(riga, E_COLONNA.Materiale).Text & "'?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "TERMOLOG") = MsgBoxResult.Yes Then
				foglio.Rows.RemoveRange(riga, riga)
			End If
		Else
			Dim sel As Syncfusion.Windows.Forms.Grid.GridRangeInfoList
			sel = Me.foglio.Selections.GetSelectedRows(False, False)
			If sel.Count > 0 Then
				If Not foglio.Item(sel(0).Top, E_COLONNA.Materiale).Text Is Nothing Then
					If MsgBox(My.Resources.Sei_sicuro_di_voler_eliminare_0 & foglio.Item(sel(0).Top, E_COLONNA.Materiale).Text & "'?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "TERMOLOG") = MsgBoxResult.Yes Then
						foglio.Rows.RemoveRange(sel(0).Top, sel(0).Top)
					End If
				End If
			Else
				MsgBox(My.Resources.Selezionare_il_materiale_da_el, MsgBoxStyle.Information, "TERMOLOG")
			End If
			sel = Nothing
		End If

		' Calcolo_Calcola is raised even when the user answers No. The current cell is then
		' reactivated at the same row and column.
		RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)


		Me.foglio.Focus()
		Me.foglio.CurrentCell.Activate(riga, ColonnaCorrente, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SingleClick)
		Me.foglio.CurrentCell.AdjustRowColIfCoveredCell(riga, ColonnaCorrente)


	End Sub

	''' <summary>
	''' Reloads a material by id and overwrites the row with it, keeping the thickness the user had
	''' entered.
	''' </summary>
	Private Sub Struttura_AggiornaMateriale(IdMateriale As Integer, riga As Integer)
		On Error Resume Next
		Dim m As New Archivi.Elementi.Materiale
		m.RetrieveFromId(Me.nomeDB, IdMateriale, True)
		If m.Id > 0 Then
			Dim spessore As Double = foglio.Item(riga, E_COLONNA.Spessore).CellValue
			Materiale_Aggiungi(riga, m, True)
			Struttura_AggiornaRiga(riga, spessore)
		End If
	End Sub

	Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click
		On Error Resume Next
		If foglio.Item(foglio.CurrentCell.RowIndex, E_COLONNA.Materiale).Text <> "" Then

			Dim IdMateriale As Integer = foglio.Item(foglio.CurrentCell.RowIndex, E_COLONNA.IDMateriale).CellValue
			' After the edit dialog closes, every row using the same material id is refreshed, not
			' only the current one.
			Archivio_ModificaMateriale(Me.nomeDB, IdMateriale)

			For i As Integer = 1 To Struttura_dammiLastRow()
				If foglio.Item(i, E_COLONNA.IDMateriale).CellValue = IdMateriale Then
					Struttura_AggiornaMateriale(IdMateriale, i)
				End If
			Next
			RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
			Me.pModificato = True
		End If
	End Sub
	Private Sub btnNuovoMateriale_Click(sender As Object, e As EventArgs) Handles btnNuovoMateriale.Click
		Archivio_NuovoMateriale(Me.nomeDB)
	End Sub

	''' <summary>
	''' Reverses the layers between the surface rows. Example: 1 surface, 2 A, 3 B, 4 C, 5 surface
	''' gives rowInizio 2 and rowFine 4. Three rows are inserted at 5, rows 4, 3 and 2 are copied
	''' into 5, 6 and 7, then rows 2 to 4 are removed, leaving surface, C, B, A, surface. Only cell
	''' values are copied, not styles.
	''' </summary>
	Private Sub btnInverti_Click(sender As Object, e As EventArgs) Handles btnInverti.Click
		On Error Resume Next
		Dim LastRow As Integer = Struttura_dammiLastRow()
		Me.foglio.BeginUpdate()
		Dim rowInizio As Integer, rowFine As Integer
		If isAdduttanza(1) Then
			rowInizio = 2
		Else
			rowInizio = 1
		End If

		If isAdduttanza(LastRow) Then
			rowFine = LastRow - 1
		Else
			rowFine = LastRow
		End If

		'inserisco n right scelte
		Me.foglio.Rows.InsertRange(rowFine + 1, rowFine - rowInizio + 1)
		Dim rowCopia As Integer = rowFine + 1
		For i As Integer = rowFine To rowInizio Step -1
			For col As Integer = 1 To Me.foglio.ColCount
				Me.foglio.Item(rowCopia, col).CellValue = Me.foglio.Item(i, col).CellValue
			Next
			rowCopia += 1
		Next
		Me.foglio.Rows.RemoveRange(rowInizio, rowFine)
		Me.foglio.EndUpdate()
		RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
		Me.pModificato = True
	End Sub

	Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
		On Error Resume Next
		Dim row As Integer = Me.foglio.CurrentCell.RowIndex
		If row > 0 And Me.foglio.Item(row, E_COLONNA.Materiale).Text <> "" Then
			' The name string itself is sent as sender.
			RaiseEvent Materiali_Carica(Me.foglio.Item(row, E_COLONNA.Materiale).Text.Trim, New System.EventArgs)
		End If

	End Sub



	Private Sub btnCalcResSup_Click(sender As Object, e As EventArgs) Handles btnCalcResSup.Click
		On Error Resume Next
		Dim f As New frm_ResistenzaSuperficiale
		f.nomeDB = Me.nomeDB
		' The dialog gets the wind speed of Struttura's comune, the temperatures, and the ids of
		' any existing surface rows first and last.
		f.VelocitàImposta = Archivi.Elementi.Comune.GetVelVento_Relazione(Me.nomeDB, Struttura.ComuneSfasamento)
		'--- Le Ti e Te le preleviamo dalle condizioni al contorno
		If Not Me.p_Cc Is Nothing Then
			f.Tint = Me.p_Cc.DatiMesiVerifica(0).Ti
			f.Test = Me.p_Cc.DatiMesiVerifica(0).Te
		Else
			f.Tint = 20
			f.Test = -5
		End If
		If foglio.Item(1, E_COLONNA.Tipo).CellValue = 0 Then
			f.idMaterialeI = foglio.Item(1, E_COLONNA.IDMateriale).CellValue
		End If
		If foglio.Item(Struttura_dammiLastRow(), E_COLONNA.Tipo).CellValue = 0 Then
			f.idMaterialeE = foglio.Item(Struttura_dammiLastRow(), E_COLONNA.IDMateriale).CellValue
		End If

		If f.ShowDialog = Windows.Forms.DialogResult.OK Then
			' A row is rewritten only when its side was ticked and the chosen id differs from the
			' one already there.
			If f.chkInterna.Checked And Not f.idMaterialeI = foglio.Item(1, E_COLONNA.IDMateriale).CellValue Then
				Materiale_Aggiungi(1, f.idMaterialeI, True)
			End If
			If f.chkEsterna.Checked And Not f.idMaterialeE = foglio.Item(Struttura_dammiLastRow, E_COLONNA.IDMateriale).CellValue Then
				Materiale_Aggiungi(Struttura_dammiLastRow, f.idMaterialeE, True)
			End If

		End If

	End Sub

	Private Sub btnEqv_Click(sender As Object, e As EventArgs) Handles btnEqv.Click
		On Error Resume Next
		Dim row As Integer, col As Integer
		row = foglio.CurrentCell.RowIndex
		col = foglio.CurrentCell.ColIndex
		Dim lambdaCutoff As Single = foglio.Item(row, E_COLONNA.Lambda).CellValue
		' A replacement list needs both a positive lambda, used as the cutoff, and a category;
		' otherwise a hint is shown.
		If lambdaCutoff > 0 Then
			Dim Categoria As String = foglio.Item(row, E_COLONNA.Categoria).Text
			If Categoria <> "" Then
				Struttura_EstraiMaterialiDaCategoria(Categoria, lambdaCutoff)
				ContextMenuStrip2.Show(foglio, 0, 0)
			Else
				MsgBox(My.Resources.Seleziona_uno_strato_di_materi, vbInformation, My.Resources.Attenzione)
			End If

		Else
			MsgBox(My.Resources.Seleziona_uno_strato_di_materi, vbInformation, My.Resources.Attenzione)
		End If

	End Sub

	Private Sub butToolElimina_Click(sender As Object, e As EventArgs) Handles butToolElimina.Click
		'Questa procedura va bene anche se non ci sono Materiali, se clicco sul pulsante in poszione vuota è cmq row4 x ecco x nn elimino quella.
		On Error Resume Next
		' With the header as current row, the selection decides which row is deleted.
		If foglio.CurrentCell.RowIndex = 0 Then
			Struttura_DeleteRiga()
		Else
			Struttura_DeleteRiga(foglio.CurrentCell.RowIndex)
		End If
		RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
		Me.pModificato = True
		AbilitaTasti()
	End Sub

	Private Sub butToolAggiungi_Click(sender As Object, e As EventArgs) Handles butToolAggiungi.Click
		' The new row is inserted at the current index, pushing the current layer down; see
		' Struttura_AddRiga for row 1.
		Struttura_AddRiga(foglio.CurrentCell.RowIndex)
		Me.pModificato = True
	End Sub

	Private Sub butToolDuplica_Click(sender As Object, e As EventArgs) Handles butToolDuplica.Click
		Struttura_DuplicaRiga(foglio.CurrentCell.RowIndex)
		Me.pModificato = True
	End Sub

	Private Sub butToolPrima_Click(sender As Object, e As EventArgs) Handles butToolPrima.Click
		Struttura_UpRiga()
		Me.pModificato = True
		AbilitaTasti()
	End Sub

	Private Sub butToolDopo_Click(sender As Object, e As EventArgs) Handles butToolDopo.Click
		Struttura_DownRiga()
		Me.pModificato = True
		AbilitaTasti()
	End Sub

	''' <summary>
	''' Opens the material dialog for an existing id. If the dialog reports a saved material,
	''' Materiali_Carica gets "name|id". A non-zero idUltimoMaterialeInserito is treated as True.
	''' </summary>
	Public Sub Archivio_ModificaMateriale(nomeDatabase As String, idMateriale As Integer)
		On Error Resume Next
		Dim mat As New Archivi.Elementi.Materiale
		mat.RetrieveFromId(nomeDatabase, idMateriale, True)

		Using f As New Archivi.frm_Materiale(Archivi.ClGlobal.prog, nomeDatabase, idMateriale, Archivi.ClGlobal.folderTemp)
			f.Adduttanza = (mat.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza)
			f.PreparaPerModifica()



			f.ShowDialog()
			If f.idUltimoMaterialeInserito Then
				RaiseEvent Materiali_Carica(f.Nome.Text & "|" & f.idUltimoMaterialeInserito, New System.EventArgs)

				'--- Il reload e e il focus è gestito nella procedura chiamante
			End If
		End Using
	End Sub

	Private Sub Archivio_NuovoMateriale(nomeDatabase As String)
		On Error Resume Next
		Using f As New Archivi.frm_Materiale(Archivi.ClGlobal.prog, nomeDatabase, 0, Archivi.ClGlobal.folderTemp)
			f.PreparaPerNuovo()
			f.ShowDialog()
			If f.idUltimoMaterialeInserito <> 0 Then

				'---- caso di nuova calcoata--> verso prodotto - la copio nel db generale
				If Me.nomeDB.ToLower <> nomeDatabase.ToLower Then
					Dim m As New Archivi.Elementi.Materiale
					m.RetrieveFromId(nomeDatabase, f.idUltimoMaterialeInserito)
					m.Id = 0
					m.writeOnDB(Strumenti.Programma.Nome_db, False)
				End If
				RaiseEvent Materiali_Carica(f.Nome.Text & "|" & f.txtNome.Text, New System.EventArgs)
				'--- Il reload e e il focus è gestito nella procedura chiamante: ritorna l'id del riferimento e cerca il Materiale
			End If

		End Using

	End Sub

	''' <summary>
	''' MoveRange shifts the current row up by one; row 1 only plays the exclamation sound.
	''' </summary>
	Private Sub Struttura_UpRiga()
		On Error Resume Next
		If foglio.CurrentCell Is Nothing Then Exit Sub
		Dim riga As Integer = foglio.CurrentCell.RowIndex
		If riga <= 0 Then Exit Sub

		If riga > 1 Then
			foglio.Rows.MoveRange(riga, riga - 1)
			RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
		Else
			My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
		End If
	End Sub

	Private Sub Struttura_DownRiga()
		On Error Resume Next
		If foglio.CurrentCell Is Nothing Then Exit Sub
		Dim riga As Integer = foglio.CurrentCell.RowIndex
		If riga <= 0 Then Exit Sub
		' A layer cannot be moved below the last named row, because the row beneath it would be
		' empty.
		If foglio.Item(riga + 1, E_COLONNA.Materiale).Text.Trim = "" Then
			Exit Sub
		End If
		foglio.Rows.MoveRange(riga, riga + 1)
		RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
	End Sub


	''' <summary>
	''' Inserts an empty row at riga. On the interior surface row in row 1 it inserts at row 2, so
	''' the surface row stays first. At any other surface row the insert lands above it.
	''' </summary>
	Private Sub Struttura_AddRiga(riga As Integer)
		If riga = 0 Then Exit Sub
		If isAdduttanza(riga) = True Then
			If riga = 1 Then riga = 2
			foglio.Rows.InsertRange(riga, 1)

		Else
			foglio.Rows.InsertRange(riga, 1)
		End If
		foglio.Item(riga, 0).Borders.Left = Me.bordoscuro
		RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
		foglio.RowCount = 18 ' evita vuoti in stampa strutture lunghe

	End Sub

	Private Sub Struttura_DuplicaRiga(riga As Integer)
		If riga = 0 Then Exit Sub
		' Surface rows are never duplicated. The copy is made by inserting above and copying every
		' column from the original, which now sits one row lower.
		If isAdduttanza(riga) = True Then Exit Sub

		foglio.Rows.InsertRange(riga, 1)
		foglio.Item(riga, 0).Borders.Left = Me.bordoscuro
		For col As Integer = 1 To foglio.ColCount
			foglio.Item(riga, col).CellValue = foglio.Item(riga + 1, col).CellValue
		Next
		RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
		foglio.RowCount = 18 ' evita vuoti in stampa strutture lunghe
		foglio.CurrentCell.MoveTo(riga, E_COLONNA.Materiale, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
	End Sub

	''' <summary>
	''' Sizes the Materiale column to the width left over and restyles every layer row by kind. It
	''' must run again after any change that adds, removes or retypes rows.
	''' </summary>
	Public Sub Struttura_SistemaRighe()
		' calcolo larghezza colonna materiale, assegnando un minimo ad ogni colonna

		On Error Resume Next
		If foglio Is Nothing Then Exit Sub
		Dim larghezzaVisibile As Single = foglio.Width - SystemInformation.VerticalScrollBarWidth - 1

		foglio.BeginUpdate()

		foglio.ColWidths.SetSize(E_COLONNA.Spessore, 70)
		foglio.ColWidths.SetSize(E_COLONNA.R_formattato, 70)
		foglio.ColWidths.SetSize(E_COLONNA.Lambda, 70)
		foglio.ColWidths.SetSize(E_COLONNA.Ro, 70)

		Dim larghezzaColonne As Single = 0
		larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Lettera)
		larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Spessore)
		larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.R_formattato)
		larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Lambda)

		If Struttura_isVetro() = True Then
			larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.ViscositaDinamica)
			larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Ro)
			larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Capacita)
		Else
			' Which fixed columns are counted depends on the visible width. Example: at 450 the R
			' and lambda widths are taken off again, so with Lettera 20 and Spessore 70 the fixed
			' part is 90 and Materiale gets 450 - 90 = 360.
			Select Case True
				Case larghezzaVisibile < 500
					larghezzaColonne -= foglio.ColWidths.Item(E_COLONNA.R_formattato)
					larghezzaColonne -= foglio.ColWidths.Item(E_COLONNA.Lambda)
					' lasciarlo
				Case larghezzaVisibile >= 500 And larghezzaVisibile < 700
					' si vede due mu
				Case larghezzaVisibile >= 700 And larghezzaVisibile < 900

					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Ro)
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Capacita)
					'      se finestra blu pulisce le informazioni se larga visualizza anche CAM
				Case Else
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Ro)
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Capacita)
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.I_riciclo)
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.I_riciclabilità)
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Rinnovabile)
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.Rivestimento)
					larghezzaColonne += foglio.ColWidths.Item(E_COLONNA.DistanzaProduzione)
			End Select
		End If
		If larghezzaVisibile > larghezzaColonne Then
			' When the remaining width is more than 4000, Materiale is set to 400 rather than to
			' the remainder.
			If larghezzaVisibile - larghezzaColonne > 4000 Then
				foglio.ColWidths.SetSize(E_COLONNA.Materiale, 400)
			Else
				foglio.ColWidths.SetSize(E_COLONNA.Materiale, CInt(larghezzaVisibile - larghezzaColonne))
			End If
		End If

		foglio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom '10/11/2014
		If srangeKm.Count = 0 Then
			srangeKm.Add("<150")
			srangeKm.Add("150-250")
			srangeKm.Add("250-300")
			srangeKm.Add("(nessuno)")

		End If

		Dim lastRow As Integer = Struttura_dammiLastRow()
		Dim isv As Boolean = Struttura_isVetro(True)
		For riga As Integer = 1 To lastRow
			foglio.Item(riga, E_COLONNA.Materiale).WrapText = False
			foglio.Item(riga, E_COLONNA.Materiale).Trimming = Drawing.StringTrimming.EllipsisCharacter
			foglio.RowStyles.Item(riga).Borders.ResetAll()
			foglio.RowStyles.Item(riga).Font.Bold = False
			' Surface rows are tinted by whether the name contains "interna" or "esterna", and
			' their material-only cells are emptied and made static. Other rows get checkbox and
			' km-range combo cells.
			If foglio.Item(riga, E_COLONNA.Tipo).CellValue = "0" Then ' è una adduttanza

				If foglio.Item(riga, E_COLONNA.Materiale).Text.ToLower.Contains("interna") Then
					foglio.RowStyles.Item(riga).BackColor = Color.FromArgb(30, 255, 0, 0)
				Else
					If foglio.Item(riga, E_COLONNA.Materiale).Text.ToLower.Contains("esterna") Then
						foglio.RowStyles.Item(riga).BackColor = Color.FromArgb(30, 0, 0, 255)
					Else
						foglio.RowStyles.Item(riga).BackColor = Color.WhiteSmoke
					End If
				End If
				foglio.item(riga, CInt(E_COLONNA.I_riciclabilità)).CellType = "Static"
				foglio.item(riga, CInt(E_COLONNA.Rinnovabile)).CellType = "Static"
				foglio.Item(riga, E_COLONNA.I_riciclabilità).Text = ""
				foglio.Item(riga, E_COLONNA.Rinnovabile).Text = ""
				foglio.Item(riga, E_COLONNA.Ro).Text = ""
				foglio.Item(riga, E_COLONNA.DeltaA).Text = ""
				foglio.Item(riga, E_COLONNA.I_riciclo).Text = ""
				foglio.Item(riga, E_COLONNA.ViscositaDinamica).Text = ""
				foglio.Item(riga, E_COLONNA.RigiditaDinamica).Text = ""
				foglio.Item(riga, E_COLONNA.Spessore).Text = ""
				foglio.Item(riga, E_COLONNA.DistanzaProduzione).Text = ""

				foglio.Item(riga, E_COLONNA.CAM).Text = ""
				foglio.Item(riga, E_COLONNA.CAM1).Text = ""
				foglio.Item(riga, E_COLONNA.CAM2).Text = ""
				foglio.Item(riga, E_COLONNA.CAM3).Text = ""
				foglio.Item(riga, E_COLONNA.CAM4).Text = ""


			Else
				foglio.RowStyles.Item(riga).BackColor = Color.White
				foglio.item(riga, CInt(E_COLONNA.I_riciclabilità)).CellType = "CheckBox"
				foglio.item(riga, CInt(E_COLONNA.I_riciclabilità)).CheckBoxOptions.CheckedValue = 1
				foglio.item(riga, CInt(E_COLONNA.I_riciclabilità)).CheckBoxOptions.UncheckedValue = 0
				foglio.item(riga, CInt(E_COLONNA.Rinnovabile)).CellType = "CheckBox"
				foglio.item(riga, CInt(E_COLONNA.Rinnovabile)).CheckBoxOptions.CheckedValue = 1
				foglio.item(riga, CInt(E_COLONNA.Rinnovabile)).CheckBoxOptions.UncheckedValue = 0
				foglio.item(riga, CInt(E_COLONNA.Rivestimento)).CellType = "CheckBox"
				foglio.item(riga, CInt(E_COLONNA.Rivestimento)).CheckBoxOptions.CheckedValue = 1
				foglio.item(riga, CInt(E_COLONNA.Rivestimento)).CheckBoxOptions.UncheckedValue = 0

				foglio.Item(riga, CInt(E_COLONNA.DistanzaProduzione)).CellType = "ComboBox"
				foglio.Item(riga, CInt(E_COLONNA.DistanzaProduzione)).ChoiceList = srangeKm
				foglio.Item(riga, CInt(E_COLONNA.DistanzaProduzione)).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
				foglio.Item(riga, CInt(E_COLONNA.DistanzaProduzione)).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Show
				foglio.item(riga, CInt(E_COLONNA.I_riciclabilità)).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
				foglio.item(riga, CInt(E_COLONNA.Rinnovabile)).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
				foglio.Item(riga, CInt(E_COLONNA.Rivestimento)).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
				foglio.Item(riga, CInt(E_COLONNA.DistanzaProduzione)).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

			End If

			' On glazing, Tipo 101 rows keep editable emissivity cells and Tipo 102 rows have them
			' cleared and made static.
			If isv Then

				If foglio.Item(riga, E_COLONNA.Tipo).CellValue = 101 Then
					foglio.Item(riga, E_COLONNA.EpsilonE).CellType = "TextBox"
					foglio.Item(riga, E_COLONNA.EpsilonI).CellType = "TextBox"
				ElseIf foglio.Item(riga, E_COLONNA.Tipo).CellValue = 102 Then
					foglio.Item(riga, E_COLONNA.EpsilonE).Text = ""
					foglio.Item(riga, E_COLONNA.EpsilonI).Text = ""
					foglio.Item(riga, E_COLONNA.EpsilonE).CellType = "Static"
					foglio.Item(riga, E_COLONNA.EpsilonI).CellType = "Static"

				End If
			End If

			foglio.RowStyles.Item(riga).Trimming = Drawing.StringTrimming.EllipsisCharacter
			' Derived and database-sourced columns are made static on every layer row so they
			' cannot be typed into.
			foglio.Item(riga, E_COLONNA.R).CellType = "Static"
			foglio.Item(riga, E_COLONNA.R_formattato).CellType = "Static"
			foglio.Item(riga, E_COLONNA.Ro).CellType = "Static"
			foglio.Item(riga, E_COLONNA.Lambda).CellType = "Static"
			foglio.Item(riga, E_COLONNA.DeltaA).CellType = "Static"

		Next

		foglio.Cols.FreezeRange(E_COLONNA.Materiale, E_COLONNA.Materiale)
		foglio.RowStyles.Item(lastRow).Borders.Bottom = Me.bordoChiusura
		foglio.EndUpdate()

	End Sub

	''' <summary>
	''' Loads the material by id and passes it to the overload below; an id not found leaves the
	''' grid untouched.
	''' </summary>
	Private Sub Materiale_Aggiungi(riga As Integer, idMateriale As Integer, sostituiscoRiga As Boolean)

		On Error Resume Next
		Dim m As New Archivi.Elementi.Materiale
		m.RetrieveFromId(Me.nomeDB, idMateriale)
		If m.Id > 0 Then Materiale_Aggiungi(riga, m, sostituiscoRiga)

	End Sub


	''' <summary>
	''' Writes every column of a material into a row. It inserts a new row first when
	''' sostituiscoRiga is False and the row is not empty.
	''' </summary>
	Private Sub Materiale_Aggiungi(riga As Integer, materiale As Archivi.Elementi.Materiale, Optional sostituiscoRiga As Boolean = False, Optional SkipCalcolo As Boolean = False)

		On Error Resume Next
		Dim isRigaVuota As Boolean = String.IsNullOrEmpty(Me.foglio.Item(riga, E_COLONNA.Materiale).Text)
		If sostituiscoRiga = False AndAlso Not isRigaVuota Then Struttura_AddRiga(riga)


		foglio.Item(riga, E_COLONNA.Materiale).Text = materiale.Nome
		If materiale.Spessore > 0 Then
			foglio.Item(riga, E_COLONNA.Spessore).CellValue = materiale.Spessore
		End If
		' A non-surface row gets R = 0 here. Callers must then call Struttura_AggiornaRiga with
		' the thickness to get the real R.
		If materiale.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza Then
			foglio.Item(riga, E_COLONNA.R).CellValue = 1 / materiale.Lambda
		Else
			foglio.Item(riga, E_COLONNA.R).CellValue = 0
		End If
		foglio.Item(riga, E_COLONNA.R_formattato).CellValue = foglio.Item(riga, E_COLONNA.R).CellValue
		foglio.Item(riga, E_COLONNA.Resistenza_specifica).CellValue = 0
		foglio.Item(riga, E_COLONNA.DeltaA).CellValue = IIf(materiale.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza, 0, materiale.DeltaA)
		foglio.Item(riga, E_COLONNA.SpessoreModificato).CellValue = IIf(materiale.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza, -99999, foglio.Item(riga, E_COLONNA.Spessore).CellValue)
		foglio.Item(riga, E_COLONNA.IDMateriale).CellValue = materiale.Id
		foglio.Item(riga, E_COLONNA.Lambda).CellValue = materiale.Lambda
		' Surface materials are stored with Tipo 0, whatever their own type value. isAdduttanza,
		' isMateriale and the drop rules depend on that 0.
		foglio.Item(riga, E_COLONNA.Tipo).CellValue = IIf(materiale.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza, 0, materiale.Tipo)
		foglio.Item(riga, E_COLONNA.TipoFill).CellValue = materiale.TipoFill
		foglio.Item(riga, E_COLONNA.ColoreFill).CellValue = materiale.ColoreFill
		foglio.Item(riga, E_COLONNA.ColoreLinea).CellValue = materiale.ColoreLinea
		foglio.Item(riga, E_COLONNA.Simbolo).CellValue = materiale.Simbolo
		foglio.Item(riga, E_COLONNA.Categoria).Text = materiale.Categoria
		foglio.Item(riga, E_COLONNA.Ro).CellValue = materiale.Ro
		foglio.Item(riga, E_COLONNA.EpsilonE).CellValue = materiale.EpsilonEsterno
		foglio.Item(riga, E_COLONNA.EpsilonI).CellValue = materiale.EpsilonInterno
		foglio.Item(riga, E_COLONNA.Capacita).CellValue = materiale.Capacita
		foglio.Item(riga, E_COLONNA.ViscositaDinamica).CellValue = materiale.ViscositaDinamica
		foglio.Item(riga, E_COLONNA.RigiditaDinamica).CellValue = materiale.RigiditàDinamica
		foglio.Item(riga, E_COLONNA.I_riciclabilità).CellValue = IIf(materiale.Riciclabile, 1, 0)
		foglio.Item(riga, E_COLONNA.I_riciclo).CellValue = IIf(materiale.Riciclato, 1, 0)
		foglio.Item(riga, E_COLONNA.Rinnovabile).CellValue = IIf(materiale.Rinnovabile, 1, 0)
		foglio.Item(riga, E_COLONNA.Rivestimento).CellValue = IIf(materiale.Rivestimento, 1, 0)

		foglio.Item(riga, E_COLONNA.CAM).CellValue = IIf(materiale.siDisCAM, 1, 0)
		foglio.Item(riga, E_COLONNA.CAM1).CellValue = IIf(materiale.Strutturale, 1, 0)
		foglio.Item(riga, E_COLONNA.CAM2).CellValue = materiale.CategoriaCAM
		foglio.Item(riga, E_COLONNA.CAM3).CellValue = materiale.IndiceRiciclo
		foglio.Item(riga, E_COLONNA.CAM4).CellValue = materiale.IndiceRiciclabilità


		If Not materiale.Tipo = Archivi.Elementi.Opaca.tipomateriale.Adduttanza Then
			Dim isCapTermAnalitica As Boolean
			' Whether a missing heat capacity is warned about depends on archive mode and the
			' certifier view in the general archive, and otherwise on the global program setting.
			' Both warnings apply only when Struttura.siSfasa is set.
			If LavoroSuArchivioGenerale Then
				isCapTermAnalitica = Not VisualizzaComeCERTIFICATORE
			Else
				isCapTermAnalitica = Archivi.ClGlobal.prog.boolAnalitico_CapacitaTermica
			End If
			If isCapTermAnalitica And materiale.Capacita = 0 And Struttura.siSfasa Then
				Dim s As String = My.Resources.Attenzione_Il_calore_specifico & materiale.Nome & My.Resources._ha_valore_nullo & vbNewLine
				s = s & My.Resources.Non_è_pertanto_possibile_esegu
				MsgBox(s, vbInformation, "TERMOLOG")
			End If

			If Not VisualizzaComeCERTIFICATORE And materiale.MuA = 0 And Struttura.siSfasa Then
				foglio.Item(riga, E_COLONNA.MuA).CellValue = Format(0, "0")
				foglio.Item(riga, E_COLONNA.MuU).CellValue = Format(0, "0")
				Dim s As String = My.Resources.Attenzione_Il_fattore_di_resis & materiale.Nome & My.Resources._ha_valore_nullo & vbNewLine
				s = s & My.Resources.Non_è_pertanto_possibile_esegu0
				MsgBox(s, vbInformation, "TERMOLOG")
			Else
				foglio.Item(riga, E_COLONNA.MuA).CellValue = materiale.MuA
				foglio.Item(riga, E_COLONNA.MuU).CellValue = materiale.MuU
			End If
		End If
		foglio.Item(riga, E_COLONNA.Materiale).CellTipText = foglio.Item(riga, E_COLONNA.Materiale).Text
		foglio.Item(riga, E_COLONNA.Spessore).CellTipText = My.Resources.Spessore_del_materiale_In_mill0
		foglio.Item(riga, E_COLONNA.R_formattato).CellTipText = My.Resources.Resistenza_termica_dello_strat
		foglio.Item(riga, E_COLONNA.Lambda).CellTipText = My.Resources.Conduttività_del_materiale_W_m
		foglio.Item(riga, E_COLONNA.Ro).CellTipText = My.Resources.Densità_del_materiale_kg_m

		' Batch callers pass SkipCalcolo to avoid one recalculation request per row.
		If Not SkipCalcolo Then
			RaiseEvent Calcolo_Calcola(Me, New System.EventArgs)
			AbilitaTasti()
		End If

	End Sub

	''' <summary>
	''' Overwrites a row, without inserting, with the surface material found by an exact generated
	''' name. Example: interna with Orizzontale and ascendente False gives "Adduttanza
	''' interna(flusso  verticale discendente)". If no material has that name, the row is left
	''' unchanged.
	''' </summary>
	Private Sub Struttura_InsAdduttanza(riga As Short, interna As Boolean, Orizzontale As Boolean, ascendente As Boolean)
		On Error Resume Next
		Dim materialeAdduttanza As String
		materialeAdduttanza = "Adduttanza " & IIf(interna, "interna", "esterna") & "(flusso "
		If Orizzontale Then
			materialeAdduttanza = materialeAdduttanza & " verticale "
			If ascendente = True Then materialeAdduttanza = materialeAdduttanza & "ascendente" Else materialeAdduttanza = materialeAdduttanza & "discendente"
		Else
			materialeAdduttanza = materialeAdduttanza & " orizzontale"
		End If

		materialeAdduttanza = materialeAdduttanza & ")"

		Dim m As New Archivi.Elementi.Materiale
		m.RetrieveFromName(Me.nomeDB, materialeAdduttanza)
		If m.Id <> 0 Then
			foglio.Item(riga, E_COLONNA.Materiale).Text = m.Nome
			foglio.Item(riga, E_COLONNA.Spessore).CellValue = 0
			foglio.Item(riga, E_COLONNA.R).CellValue = 1 / m.Lambda
			foglio.Item(riga, E_COLONNA.R_formattato).CellValue = Format(foglio.Item(riga, E_COLONNA.R).CellValue, Strumenti.Formattazione.FormatR)
			foglio.Item(riga, E_COLONNA.Resistenza_specifica).CellValue = 0
			foglio.Item(riga, E_COLONNA.DeltaA).CellValue = 0
			foglio.Item(riga, E_COLONNA.SpessoreModificato).CellValue = -99999
			foglio.Item(riga, E_COLONNA.IDMateriale).CellValue = m.Id
			foglio.Item(riga, E_COLONNA.Lambda).CellValue = m.Lambda
			foglio.Item(riga, E_COLONNA.Tipo).CellValue = 0
		End If
	End Sub

	''' <summary>
	''' Builds a glazing from row 2 down. numvetri 0 is one pane; 1 is pane, gas, pane in rows 2 to
	''' 4; 2 is three panes with two gaps in rows 2 to 6. Rows are inserted only where a row is not
	''' empty.
	''' </summary>
	Public Function initVetro(numvetri As Integer, idv As Integer, idg As Integer, sv As Double, si As Double, ei As Double, ee As Double, gas As String) As String
		Dim titolo As String = ""
		Select Case numvetri
			Case 0
				'vetro singolo eei
				Materiale_Aggiungi(2, idv, False)
				Struttura_AggiornaRiga(2, sv)
				foglio.Item(2, E_COLONNA.Spessore).CellValue = sv
				foglio.Item(2, E_COLONNA.EpsilonI).CellValue = ei
				foglio.Item(2, E_COLONNA.EpsilonE).CellValue = ee
				titolo = My.Resources.Vetro & CInt(sv).ToString & " mm"
			Case 1

				Materiale_Aggiungi(2, idv, False)
				Materiale_Aggiungi(3, idg, False)
				Materiale_Aggiungi(4, idv, False)
				' In the double case the inner pane gets ee on both sides and the outer pane gets
				' ei inside and ee outside.
				foglio.Item(2, E_COLONNA.EpsilonI).CellValue = ee
				foglio.Item(2, E_COLONNA.EpsilonE).CellValue = ee
				foglio.Item(2, E_COLONNA.Spessore).CellValue = sv
				foglio.Item(3, E_COLONNA.Spessore).CellValue = si
				foglio.Item(4, E_COLONNA.EpsilonI).CellValue = ei
				foglio.Item(4, E_COLONNA.EpsilonE).CellValue = ee
				foglio.Item(4, E_COLONNA.Spessore).CellValue = sv

				Struttura_AggiornaRiga(2, sv, False)
				Struttura_AggiornaRiga(3, si, False)
				Struttura_AggiornaRiga(4, sv, False)
				' Example: sv 4, si 16 and gas "Argon" give the title text "4-16-4 (Argon)" after
				' the Vetro resource.
				titolo = My.Resources.Vetro & CInt(sv).ToString & "-" & CInt(si).ToString & "-" & CInt(sv).ToString & " (" & gas & ")"

			Case 2
				Materiale_Aggiungi(2, idv, False)
				Materiale_Aggiungi(3, idg, False)
				Materiale_Aggiungi(4, idv, False)
				Materiale_Aggiungi(5, idg, False)
				Materiale_Aggiungi(6, idv, False)
				foglio.Item(2, E_COLONNA.EpsilonI).CellValue = ei
				foglio.Item(2, E_COLONNA.EpsilonE).CellValue = ee
				foglio.Item(4, E_COLONNA.EpsilonI).CellValue = ee
				foglio.Item(4, E_COLONNA.EpsilonE).CellValue = ee
				foglio.Item(6, E_COLONNA.EpsilonI).CellValue = ei
				foglio.Item(6, E_COLONNA.EpsilonE).CellValue = ee
				foglio.Item(2, E_COLONNA.Spessore).CellValue = sv
				foglio.Item(3, E_COLONNA.Spessore).CellValue = si
				foglio.Item(4, E_COLONNA.Spessore).CellValue = sv
				foglio.Item(5, E_COLONNA.Spessore).CellValue = si
				foglio.Item(6, E_COLONNA.Spessore).CellValue = sv

				Struttura_AggiornaRiga(2, sv, False)
				Struttura_AggiornaRiga(3, si, False)
				Struttura_AggiornaRiga(4, sv, False)
				Struttura_AggiornaRiga(5, si, False)
				Struttura_AggiornaRiga(6, sv, False)
				titolo = My.Resources.Vetro & CInt(sv).ToString & "-" & CInt(si).ToString & "-" & CInt(sv).ToString & "-" & CInt(si).ToString & "-" & CInt(sv).ToString & " (" & gas & ")"

		End Select
		foglio.EndUpdate()
		foglio.CurrentCell.Activate(2, E_COLONNA.Spessore, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.TabSelect)
		foglio.EndUpdate()
		Return titolo
	End Function
	''' <summary>
	''' Sets up a new element: writes the interior and exterior surface rows into rows 1 and 2, then
	''' inserts a blank row at 2, giving interior, blank, exterior.
	''' </summary>
	Public Sub Struttura_AggiungiAdduttanzaANuovo()
		On Error Resume Next
		foglio.BeginUpdate()
		Select Case Struttura.Disposizione
			' "Verticale" elements get horizontal flow; others get vertical flow, ascending for
			' Copertura or Soffitto and descending otherwise.
			Case "Verticale"
				Struttura_InsAdduttanza(1, True, False, True)
				Struttura_InsAdduttanza(2, False, False, True)
			Case Else
				If Struttura.Tipo = "Copertura" Or Struttura.Tipo = "Soffitto" Then
					Struttura_InsAdduttanza(1, True, True, True)
					Struttura_InsAdduttanza(2, False, True, True)
				Else
					Struttura_InsAdduttanza(1, True, True, False)
					Struttura_InsAdduttanza(2, False, True, False)

				End If
		End Select
		Struttura_AddRiga(2)
		foglio.EndUpdate()
		' blocco l'undo

		foglio.Model.CommandStack.UndoStack.Clear()
		foglio.Model.CommandStack.RedoStack.Clear()
	End Sub

	''' <summary>
	''' Builds a Materiale from a row's cells. An empty cell leaves that field at its default, and a
	''' few fields are forced to 0 instead. Categoria, MuA and MuU are not read back.
	''' </summary>
	Private Function Struttura_FromRigaToMateriale(riga As Integer) As Archivi.Elementi.Materiale
		On Error Resume Next
		Dim m As New Archivi.Elementi.Materiale
		m.Id = CInt(foglio.Item(riga, E_COLONNA.IDMateriale).CellValue)
		If IsNumeric(foglio.Item(riga, E_COLONNA.Spessore).Text) Then m.Spessore = foglio.Item(riga, E_COLONNA.Spessore).CellValue
		m.DeltaA = IIf(foglio.Item(riga, E_COLONNA.DeltaA).CellValue Is DBNull.Value, 0, foglio.Item(riga, E_COLONNA.DeltaA).CellValue)
		m.Lambda = foglio.Item(riga, E_COLONNA.Lambda).CellValue
		m.Nome = foglio.Item(riga, E_COLONNA.Materiale).Text
		m.Tipo = foglio.Item(riga, E_COLONNA.Tipo).CellValue

		If IsNumeric(foglio.Item(riga, E_COLONNA.RigiditaDinamica).Text) Then m.RigiditàDinamica = foglio.Item(riga, E_COLONNA.RigiditaDinamica).CellValue

		If foglio.Item(riga, E_COLONNA.TipoFill).Text <> "" Then m.TipoFill = foglio.Item(riga, E_COLONNA.TipoFill).CellValue
		If foglio.Item(riga, E_COLONNA.ColoreFill).Text <> "" Then m.ColoreFill = foglio.Item(riga, E_COLONNA.ColoreFill).CellValue
		If foglio.Item(riga, E_COLONNA.ColoreLinea).Text <> "" Then m.ColoreLinea = foglio.Item(riga, E_COLONNA.ColoreLinea).CellValue
		If foglio.Item(riga, E_COLONNA.Simbolo).Text <> "" Then m.Simbolo = IIf(foglio.Item(riga, E_COLONNA.Simbolo).CellValue Is DBNull.Value, 0, foglio.Item(riga, E_COLONNA.Simbolo).CellValue)
		If foglio.Item(riga, E_COLONNA.Ro).Text <> "" Then
			If IsNumeric(foglio.Item(riga, E_COLONNA.Ro).CellValue) Then
				m.Ro = foglio.Item(riga, E_COLONNA.Ro).CellValue
			Else
				m.Ro = 0
			End If
		End If
		If IsNumeric(foglio.Item(riga, E_COLONNA.EpsilonE).Text) Then m.EpsilonEsterno = foglio.Item(riga, E_COLONNA.EpsilonE).CellValue
		If IsNumeric(foglio.Item(riga, E_COLONNA.EpsilonI).Text) Then m.EpsilonInterno = foglio.Item(riga, E_COLONNA.EpsilonI).CellValue
		If foglio.Item(riga, E_COLONNA.Capacita).Text <> "" Then
			m.Capacita = IIf(foglio.Item(riga, E_COLONNA.Capacita).CellValue Is DBNull.Value, 0, foglio.Item(riga, E_COLONNA.Capacita).CellValue)
		Else
			m.Capacita = 0
		End If

		If foglio.Item(riga, E_COLONNA.I_riciclo).Text <> "" Then m.Riciclato = (foglio.Item(riga, E_COLONNA.I_riciclo).CellValue = 1)
		If foglio.Item(riga, E_COLONNA.I_riciclabilità).Text <> "" Then m.Riciclabile = (foglio.Item(riga, E_COLONNA.I_riciclabilità).CellValue = 1)
		If foglio.Item(riga, E_COLONNA.Rinnovabile).Text <> "" Then m.Rinnovabile = (foglio.Item(riga, E_COLONNA.Rinnovabile).CellValue = 1)
		If foglio.Item(riga, E_COLONNA.Rivestimento).Text <> "" Then m.Rivestimento = (foglio.Item(riga, E_COLONNA.Rivestimento).CellValue = 1)

		If foglio.Item(riga, E_COLONNA.DistanzaProduzione).Text <> "" Then
			' Maps the combo text back to 1, 2 or 3; an empty cell gives 0.
			Select Case foglio.Item(riga, E_COLONNA.DistanzaProduzione).Text
				Case "<150" : m.DistanzaProduzione = 1
				Case "150-250" : m.DistanzaProduzione = 2
				Case "250-300" : m.DistanzaProduzione = 3
			End Select
		Else
			m.DistanzaProduzione = 0
		End If

		If foglio.Item(riga, E_COLONNA.CAM).Text <> "" Then m.siDisCAM = (foglio.Item(riga, E_COLONNA.CAM).CellValue = 1)
		If foglio.Item(riga, E_COLONNA.CAM1).Text <> "" Then m.Strutturale = (foglio.Item(riga, E_COLONNA.CAM1).CellValue = 1)
		If foglio.Item(riga, E_COLONNA.CAM2).Text <> "" Then m.CategoriaCAM = CInt(foglio.Item(riga, E_COLONNA.CAM2).CellValue)
		If foglio.Item(riga, E_COLONNA.CAM3).Text <> "" Then m.IndiceRiciclo = foglio.Item(riga, E_COLONNA.CAM3).CellValue
		If foglio.Item(riga, E_COLONNA.CAM4).Text <> "" Then m.IndiceRiciclabilità = foglio.Item(riga, E_COLONNA.CAM4).CellValue

		Return m
	End Function
	''' <summary>
	''' Fills ContextMenuStrip2 with up to 10 materials of the same category with lambda below the
	''' cutoff, then up to 10 above it, under headed labels. Each item's Tag is the material id read
	''' by menuMaterialeClick.
	''' </summary>
	Private Sub Struttura_EstraiMaterialiDaCategoria(Categoria As String, lambdaCutOff As Single)

		On Error Resume Next

		Dim elencoMateriali As List(Of String) = Nothing, elencoIdMateriali As List(Of Integer) = Nothing, elencoLambdaMateriali As List(Of Double) = Nothing
		Dim nDec_Riduzione_Spessori As String = Strumenti.Formattazione.FormatU
		Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaCategoriaFiltraSuLambda(Me.nomeDB, 10, Categoria, lambdaCutOff, False, elencoMateriali, elencoIdMateriali, elencoLambdaMateriali)

		ContextMenuStrip2.Items.Clear()
		Dim MV As ToolStripMenuItem
		Dim L As New ToolStripLabel
		L.Text = String.Format(My.Resources.Materiali_più_isolanti_con_tra, lambdaCutOff.ToString(nDec_Riduzione_Spessori))
		L.Font = Strumenti.Programma.fontNuovoBold
		ContextMenuStrip2.Items.Add(L)
		Dim m As Object
		For i As Integer = 0 To elencoMateriali.Count - 1
			MV = New ToolStripMenuItem
			MV.Name = String.Format("mnuMateriale{0}", elencoIdMateriali.Item(i).ToString)
			' Example item text: "[λ=0.035 W/mk] name", with lambda formatted using FormatU.
			MV.Text = String.Format("[λ={1} W/mk] {0}", elencoMateriali.Item(i), elencoLambdaMateriali.Item(i).ToString(nDec_Riduzione_Spessori))
			MV.ToolTipText = "Clicca per sostituire il materiale corrente"
			MV.Tag = elencoIdMateriali.Item(i)
			ContextMenuStrip2.Items.Add(MV)
			AddHandler MV.Click, AddressOf menuMaterialeClick
			MV = Nothing
		Next

		m = New ToolStripSeparator()
		ContextMenuStrip2.Items.Add(m)

		L = New ToolStripLabel
		L.Text = String.Format(My.Resources.Materiali_meno_isolanti_con_tr, lambdaCutOff.ToString(nDec_Riduzione_Spessori))
		L.Font = Strumenti.Programma.fontNuovoBold
		ContextMenuStrip2.Items.Add(L)

		Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaCategoriaFiltraSuLambda(Me.nomeDB, 10, Categoria, lambdaCutOff, True, elencoMateriali, elencoIdMateriali, elencoLambdaMateriali)
		For i As Integer = 0 To elencoMateriali.Count - 1
			MV = New ToolStripMenuItem
			MV.Name = String.Format("mnuMateriale{0}", elencoIdMateriali.Item(i).ToString)
			MV.Text = String.Format("[λ={1} W/mk] {0}", elencoMateriali.Item(i), elencoLambdaMateriali.Item(i).ToString(nDec_Riduzione_Spessori))
			MV.ToolTipText = "Clicca per sostituire il materiale corrente"
			MV.Tag = elencoIdMateriali.Item(i)
			ContextMenuStrip2.Items.Add(MV)
			AddHandler MV.Click, AddressOf menuMaterialeClick
			MV = Nothing
		Next

		Me.foglio.ContextMenuStrip = ContextMenuStrip2
	End Sub
	''' <summary>
	''' Orizzontale Copertura gives ascending flow and other Orizzontale elements descending;
	''' Verticale gives horizontal flow, and any other disposition defaults to ascending.
	''' </summary>
	Private Function DirezioneFlusso() As Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO
		Select Case Struttura.Disposizione
			Case "Orizzontale"
				If Struttura.Tipo = "Copertura" Then
					Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.Ascendente
				Else
					Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.Discendente
				End If
			Case "Verticale"
				Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.Orizzontale
			Case Else
				Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.Ascendente
		End Select

	End Function

	''' <summary>
	''' Two passes. The first gives Tipo 103 layers an equivalent lambda. The second sums the rows
	''' and, for glazing, feeds CalcoloUg. Returns (total R, U, total thickness in mm, mass per
	''' area) and writes U into Struttura.U.
	''' </summary>
	Public Sub Calcolo_Trasmittanza(angolo As Single, ByRef risultato As Tuple(Of Double, Double, Double, Double))
		On Error Resume Next
		Dim lastRow As Integer = Struttura_dammiLastRow()
		Dim c_Rad_Int As Double = 5.1
		Dim EPSI As Double
		EPSI = 0.9
		Dim EPSE As Double
		EPSE = 0.9
		Dim Cte As Double
		Dim DeltaAe As Double

		Dim U As Double
		Dim R, RSinterna, RSesterna As Double
		Dim sp As Double

		Dim Ug As New Archivi.Elementi.CalcoloUg
		Dim kk As Integer = 1
		Dim isV As Boolean = Struttura_isVetro(True)
		Dim Coeff_Rad_esterna As Double

		c_Rad_Int = 5.1
		Dim Verso As Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO
		Verso = DirezioneFlusso()

		For riga As Integer = 1 To lastRow
			If IsNumeric(foglio(riga, E_COLONNA.Tipo).Text) AndAlso foglio(riga, E_COLONNA.Tipo).CellValue = 103 Then
				' Here sp is in metres. Gap layers with no thickness keep their lambda.
				sp = foglio(riga, E_COLONNA.Spessore).CellValue / 1000&
				If sp <= 0 Then GoTo next_r

				' Example for horizontal flow with 20 mm: max(1.25, 0.025 / 0.02) = 1.25. Cte = 1
				' / (1/0.9 + 1/0.9 - 1) ≈ 0.818, so the radiative part is ≈ 4.17. R = 1 / 5.42 ≈
				' 0.184, and lambda = 0.02 / 0.184 ≈ 0.1085.
				Select Case Verso
					Case Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.Ascendente
						Coeff_Rad_esterna = Math.Max(1.95, 0.025 / sp)
					Case Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.Discendente
						Coeff_Rad_esterna = Math.Max(0.12 * Math.Pow(sp, -0.44), 0.025 / sp)
					Case Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.Orizzontale
						Coeff_Rad_esterna = Math.Max(1.25, 0.025 / sp)
				End Select
				EPSE = 0.9
				EPSI = 0.9
				Cte = 1& / (1& / EPSE + 1& / EPSI - 1)
				DeltaAe = Cte * c_Rad_Int

				RSinterna = 1& / (Coeff_Rad_esterna + DeltaAe)
				If RSinterna > 0 Then foglio(riga, E_COLONNA.Lambda).CellValue = Format(sp / RSinterna, "0.0000")

				' The row's R is rebuilt from the new lambda without raising Calcolo_Calcola.
				Struttura_AggiornaRiga(riga, sp * 1000, True)

			End If
next_r:
		Next


		For riga As Integer = 1 To foglio.RowCount
			foglio.Item(riga, 0).Borders.Left = Me.bordoscuro
		Next
		foglio.Item(0, 0).Borders.Left = Me.bordoscuro
		Dim S As Double
		Dim R_WK As Double
		Dim R_Somma As Double

		For riga As Integer = 1 To lastRow

			If IsNumeric(foglio(riga, E_COLONNA.Spessore).Text) Then
				sp = foglio(riga, E_COLONNA.Spessore).CellValue
				S = S + sp
			Else
				sp = 0
			End If

			If IsNumeric(foglio(riga, E_COLONNA.R).Text) Then
				R_WK = R_WK + foglio(riga, E_COLONNA.R).CellValue
			End If

			If sp > 0 Then
				' Mass per area is the sum of thickness in metres times Ro. Example: 0.2 m at 1800
				' kg/m³ adds 360 kg/m².
				R_Somma = R_Somma + ((sp / 1000) * foglio(riga, E_COLONNA.Ro).CellValue)
			End If

			If isV Then
				If IsNumeric(foglio(riga, E_COLONNA.Tipo).Text) Then
					Select Case foglio(riga, E_COLONNA.Tipo).CellValue
						Case Archivi.Elementi.Opaca.tipomateriale.Adduttanza ' = 0
							' Row 1 is the interior surface; any other surface row is taken as the
							' exterior one.
							If riga = 1 Then Ug.VETRO.Rsi = foglio(riga, E_COLONNA.R).CellValue Else Ug.VETRO.Rse = foglio(riga, E_COLONNA.R).CellValue
						Case Archivi.Elementi.Opaca.tipomateriale.Intercapedine

							Dim intercapedine As New Archivi.Elementi.CalcoloUg.structINTERCAPEDINE
							intercapedine.spessoreIntercapedine_m = sp / 1000
							' A gas layer reads the outer-side emissivity of the row above and the
							' inner-side emissivity of the row below, so it needs pane rows on
							' both sides.
							intercapedine.E_n_Interna_input = foglio(riga - 1, E_COLONNA.EpsilonE).CellValue
							intercapedine.E_n_Esterna_input = foglio(riga + 1, E_COLONNA.EpsilonI).CellValue
							intercapedine.MassaVolumica_Rho = foglio(riga, E_COLONNA.Ro).CellValue
							intercapedine.Conduttivita_Lambda = foglio(riga, E_COLONNA.Lambda).CellValue
							intercapedine.CapacitaTermicaSpecifica_c = foglio(riga, E_COLONNA.Capacita).CellValue
							intercapedine.ViscositaDinamica_Mu = foglio(riga, E_COLONNA.ViscositaDinamica).CellValue
							intercapedine.Gas = foglio(riga, E_COLONNA.Materiale).CellValue
							Ug.VETRO.Intercapedini.Add(intercapedine)

						Case Archivi.Elementi.Opaca.tipomateriale.LastraVetro
							Dim lastra As New Archivi.Elementi.CalcoloUg.structLASTRA
							lastra.spessoreLastra_mm = sp
							Ug.VETRO.Lastre.Add(lastra)
							' Each pane adds its thickness; the lambda of the last pane overwrites
							' earlier ones.
							Ug.VETRO.Lambda = foglio(riga, E_COLONNA.Lambda).CellValue
					End Select
				End If

			End If


			foglio.Item(riga, E_COLONNA.Materiale).CellType = "Static"
			foglio.Item(riga, E_COLONNA.Lettera).Font.Bold = True
			foglio.Item(riga, E_COLONNA.Lettera).TextColor = Color.Gray
			If IsNumeric(foglio(riga, E_COLONNA.Tipo).Text) AndAlso foglio(riga, E_COLONNA.Tipo).CellValue = 0 Then
				foglio.Item(riga, E_COLONNA.Lettera).Text = ""
			Else
				' Material layers are lettered A, B, C in order, skipping surface rows; the first
				' gets Chr(65) = "A".
				foglio.Item(riga, E_COLONNA.Lettera).Text = Chr(64 + kk)
				kk = kk + 1
			End If

		Next

		' The -99999 marker, or an empty value, in the first or last row becomes total thickness
		' divided by 40.
		If foglio.Item(1, E_COLONNA.SpessoreModificato).CellValue Is DBNull.Value OrElse foglio.Item(1, E_COLONNA.SpessoreModificato).CellValue = -99999 Then foglio.Item(1, E_COLONNA.SpessoreModificato).CellValue = S / (20 + 20)
		If foglio.Item(lastRow, E_COLONNA.SpessoreModificato).CellValue Is DBNull.Value OrElse foglio.Item(lastRow, E_COLONNA.SpessoreModificato).CellValue = -99999 Then foglio.Item(lastRow, E_COLONNA.SpessoreModificato).CellValue = S / (20 + 20)
		' The variable R ends up holding U. For opaque structures it is 1 over the summed
		' resistance, so 2.5 m²K/W gives 0.4. For glazing it is the CalcoloUg result, and the
		' total resistance is derived back as 1/Ug.
		If isV Then
			R = Ug.VETRO_calcolaUg(angolo)
			R_WK = 1 / R
		Else
			R = 1 / R_WK
		End If
		Struttura.U = R
		foglio.RowStyles.Item(lastRow).Borders.Bottom = Me.bordoChiusura

		risultato = New Tuple(Of Double, Double, Double, Double)(R_WK, R, S, R_Somma)
	End Sub

	''' <summary>
	''' Rebuilds the surface rows after the element's orientation or boundary changes; glazing is
	''' left untouched.
	''' </summary>
	Public Sub CambiaAdduttanze(disposizione As Integer, verso As String, tipo As String)
		On Error Resume Next
		If Struttura_isVetro() = True Then Exit Sub
		Dim lastRow As Integer = Struttura_dammiLastRow
		Dim inserisco As Boolean
		' An existing exterior surface row is removed and rewritten in the same place. Otherwise
		' the new one goes in the first empty row under the last layer.
		If isAdduttanza(lastRow) Then
			foglio.Rows.RemoveRange(lastRow, lastRow)
		Else
			lastRow = lastRow + 1

		End If
		Dim verticale As Boolean
		Dim ascendente As Boolean

		' Disposizione 0 and 2 give vertical-flow names, ascending for Soffitto or Copertura; 1
		' gives horizontal flow.
		Select Case disposizione
			Case 0, 2
				verticale = True
				ascendente = (tipo = "Soffitto" Or tipo = "Copertura")
			Case 1
				verticale = False
				ascendente = True
			Case Else
				verticale = True
				ascendente = True
		End Select

		' The value is passed as the interna argument, so boundaries with another indoor space get
		' an interior-type surface row at the bottom too. "terreno" exits after the removal,
		' leaving no exterior row; an unlisted verso keeps False and gets the exterior type.
		Select Case verso
			Case "esterno"
				inserisco = False
			Case "terreno"
				Exit Sub
			Case "zona non riscaldata"
				inserisco = True
			Case "serra Solare"
				inserisco = True
			Case "edificio confinante riscaldato"
				inserisco = True
			Case "da zona non riscaldata verso esterno"
				inserisco = False
			Case "locale interno alla zona"
				inserisco = True

		End Select
		Struttura_InsAdduttanza(lastRow, inserisco, verticale, ascendente)
		' Row 1 is regenerated only when it already holds a surface row.
		If isAdduttanza(1) = True Then Struttura_InsAdduttanza(1, True, verticale, ascendente)
	End Sub

	''' <summary>
	''' Replaces the current row with the menu's material. The old row is removed, the new material
	''' is inserted at the same index, and its thickness is restored.
	''' </summary>
	Private Sub menuMaterialeClick(sender As Object, e As EventArgs)
		On Error Resume Next
		Dim idMaterialeSelezionato As Integer
		idMaterialeSelezionato = sender.tag

		' The thickness is read before the row is removed, because the row's cells are gone
		' afterwards.
		Dim spessoreOriginale As Double = foglio.Item(foglio.CurrentCell.RowIndex, E_COLONNA.Spessore).CellValue
		foglio.Rows.RemoveRange(foglio.CurrentCell.RowIndex, foglio.CurrentCell.RowIndex)

		Dim m As New Archivi.Elementi.Materiale
		m.RetrieveFromId(nomeDB, idMaterialeSelezionato)
		If m.Id > 0 Then
			' Without sostituiscoRiga the call inserts, since after the removal the index holds
			' the row that was below, if it has a name.
			Materiale_Aggiungi(foglio.CurrentCell.RowIndex, m)
			foglio.Item(foglio.CurrentCell.RowIndex, E_COLONNA.Spessore).CellValue = spessoreOriginale
			Struttura_AggiornaRiga(foglio.CurrentCell.RowIndex, spessoreOriginale)
		End If

	End Sub

	Private Sub btnSost_Sost_CheckedChanged(sender As Object, e As EventArgs) Handles btnSost_Sost.CheckedChanged
		On Error Resume Next
		' Saved immediately, so the choice between overwriting and inserting on drop persists
		' across sessions.
		My.Settings.strutture_sost_mat = btnSost_Sost.Checked
		My.Settings.Save()
	End Sub

End Class
