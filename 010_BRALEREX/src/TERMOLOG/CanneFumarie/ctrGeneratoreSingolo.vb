' Shows and edits one GeneratoreCanne record: identity, fuel, modulation, flue powers, efficiency,
' CO2, flue temperature, mass flow, excess air, diameter, air temperature and a pair of pressure
' or draught values. The caller assigns Generatore and Depressione, then calls New_Load, which
' runs Mostra to copy the record into the controls and relabel them by generator type and by
' Depressione. Registra validates through Controlla, writes the controls back into the same
' object, clears Modificato and raises Registrato. The change handlers share the Modificato flag.
' The compute buttons read a JSON fuel file, feed box values into cl_calcola and write the results
' back into boxes, and the archive button fills the boxes from a database record.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.CanneFumarie
Public Class ctrGeneratoreSingolo
	''' <summary>
	''' Win32 SendMessage import called by SetCueText; lParam is marshalled as a wide (LPWStr)
	''' string, the form EM_SETCUEBANNER expects for its text.
	''' </summary>
	Private Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
	''' <summary>
	''' Win32 edit-control message that sets the grey placeholder text a text box shows while it is
	''' empty.
	''' </summary>
	Const EM_SETCUEBANNER = &H1501
	''' <summary>
	''' True from construction, set again by New_Load just before Mostra, and cleared at the end of
	''' Mostra, so it is True while the controls have not yet been filled from Generatore.
	''' </summary>
	Dim pEsci As Boolean = True
	''' <summary>
	''' Dirty flag behind Modificato: set by the change handlers, cleared at the end of Mostra and
	''' after a successful Registra.
	''' </summary>
	Private pModificato As Boolean
	''' <summary>
	''' Raised once by Registra after the record has been written back; this code always passes an
	''' empty string.
	''' </summary>
	Public Event Registrato(ByVal guid As String)
	Public Property Modificato() As Boolean
		Get
			Return pModificato
		End Get
		Set(ByVal value As Boolean)
			pModificato = value
		End Set
	End Property
	''' <summary>
	''' The record being edited. It must be assigned before New_Load or Registra, because Mostra
	''' reads every field from it and Registra writes into this same object rather than a copy made
	''' here.
	''' </summary>
	Private _Generatore As GeneratoreCanne
	Property Generatore() As GeneratoreCanne
		Get
			Return _Generatore
		End Get
		Set
			_Generatore = Value
		End Set
	End Property
	''' <summary>
	''' Picks which four GeneratoreCanne pressure properties the txtPw0 boxes map to, and which
	''' labels they carry. Mostra and Registra both read it, so it must be set before New_Load and
	''' keep the same value until Registra, or values are saved into the other set.
	''' </summary>
	Private _Depressione As Boolean
	Property Depressione() As Boolean
		Get
			Return _Depressione
		End Get
		Set
			_Depressione = Value
		End Set
	End Property

#Region " Windows Form Designer generated code "

	''' <summary>
	''' initForm runs here, before any Generatore exists, so it only prepares lists, panels and key
	''' filters; the values are loaded later by New_Load.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		initForm()
	End Sub

#End Region

	''' <summary>
	''' Entry point for showing the record: call it after Generatore and Depressione are assigned.
	''' </summary>
	Sub New_Load()
		pEsci = True
		Mostra()
	End Sub
	''' <summary>
	''' One-time setup of the controls. On Error Resume Next lets a failing step be skipped without
	''' stopping the rest.
	''' </summary>
	Private Sub initForm()
		On Error Resume Next
		Me.BackColor = Color.White
		Strumenti.RibbonControl.initExpandable(ExpandablePanelFumi, True, False, True)
		Strumenti.RibbonControl.initExpandable(ExpandablePanelGeneratore, True, False, True)
		' Item order is meaningful: index 0 is fixed power and index 1 is variable power. Mostra
		' and Registra map it straight to Modulazione, and cmbModulante_SelectedIndexChanged
		' enables the minimum boxes for index 1.
		cmbModulante.Items.Add("A potenza fissa")
		cmbModulante.Items.Add("A potenza variabile")
		' Enum.GetValues returns values in ascending order. A combo index therefore equals the
		' enum value only if the values are 0, 1, 2 and so on. Mostra, Registra, the fuel handler
		' and btnArchivio all rely on this.
		For Each tipo In System.Enum.GetValues(GetType(GeneratoreCanne.E_TIPO))
			cmbTipoGeneratore.Items.Add(Archivi.Globale.GetEnumDescription(tipo))
		Next
		For Each combustibile In System.Enum.GetValues(GetType(GeneratoreCanne.E_COMBUSTIBILE))
			cmbCombustibile.Items.Add(Archivi.Globale.GetEnumDescription(combustibile))
		Next
		' Every numeric box gets the decimal-only key filter; name, brand and model stay free
		' text.
		AddHandler Me.txtFumi_CO2_max.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_CO2_min.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_diam.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_eccesso_max.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_eccesso_min.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_fattore.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Perdite_max.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Perdite_min.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Pmax.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Pmin.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Portata_max.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Portata_min.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_TempAria.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Tf_max.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtFumi_Tf_min.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtPw0min_max.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtPw0min_min.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtPw0_max.KeyPress, AddressOf KeyPress_NumericTextBox2
		AddHandler Me.txtPw0_min.KeyPress, AddressOf KeyPress_NumericTextBox2
	End Sub
	''' <summary>
	''' Copies Generatore into the controls, then adapts labels and visibility to Depressione and
	''' Generatore.Tipo. Setting each box raises its change handler, so Modificato is reset at the
	''' end. With On Error Resume Next, a failing assignment leaves that control unchanged and the
	''' rest still load.
	''' </summary>
	Private Sub Mostra()
		On Error Resume Next
		Me.txtNome.Text = Generatore.Nome
		Me.txtMarca.Text = Generatore.Anagrafica.Marca
		Me.txtModello.Text = Generatore.Anagrafica.Modello
		' Setting SelectedIndex raises cmbModulante_SelectedIndexChanged, which enables or
		' disables the minimum boxes to match the stored modulation.
		Me.cmbModulante.SelectedIndex = CInt(Generatore.Modulazione)
		Me.cmbTipoGeneratore.SelectedIndex = CInt(Generatore.Tipo)
		' The user cannot change the type here; btnArchivio still sets it in code.
		Me.cmbTipoGeneratore.Enabled = False
		Me.cmbCombustibile.SelectedIndex = CInt(Generatore.Combustibile)
		Me.chhCondensazione.Checked = Generatore.Condensazione
		' Numeric fields are turned into text implicitly, using the current culture's decimal
		' separator.
		Me.txtFumi_Pmax.Text = Generatore.QfMax
		Me.txtFumi_Pmin.Text = Generatore.QfMin
		Me.txtFumi_CO2_max.Text = Generatore.sCO2_max
		Me.txtFumi_CO2_min.Text = Generatore.sCO2_min
		Me.txtFumi_Perdite_max.Text = Generatore.Pf_pr_Max
		Me.txtFumi_Perdite_min.Text = Generatore.Pf_pr_Min
		Me.txtFumi_Tf_max.Text = Generatore.Tw_max
		Me.txtFumi_Tf_min.Text = Generatore.Tw_min
		Me.txtFumi_Portata_max.Text = Generatore.mw_max
		Me.txtFumi_Portata_min.Text = Generatore.mw_min
		Me.txtFumi_eccesso_max.Text = Generatore.Ecc_max
		Me.txtFumi_eccesso_min.Text = Generatore.Ecc_min
		Me.txtFumi_diam.Text = Generatore.Dw
		Me.txtFumi_TempAria.Text = Generatore.Tc
		Me.txtFumi_fattore.Text = Generatore.kf
		' With Depressione, the four boxes hold PwMax, PwMin, PwMax_max and PwMax_min and read as
		' draught values. The draught-compute button is shown only in this mode.
		If Depressione Then
			txtPw0_max.Text = Generatore.PwMax
			txtPw0_min.Text = Generatore.PwMin
			txtPw0min_max.Text = Generatore.PwMax_max
			txtPw0min_min.Text = Generatore.PwMax_min
			Label36.Text = "Tiraggio minimo"
			Label38.Text = "Pw"
			Label37.Text = "Tiraggio max"
			Label39.Text = "Pwmax"
			btnTiraggioMin.Visible = True
		Else
			txtPw0_max.Text = Generatore.Pw0_max
			txtPw0_min.Text = Generatore.Pw0_min
			txtPw0min_max.Text = Generatore.Pw0min_max
			txtPw0min_min.Text = Generatore.Pw0min_min
			Label36.Text = "Pressione differenziale max"
			Label38.Text = "Pw0"
			Label37.Text = "Pressione differenziale min"
			Label39.Text = "Pw0min"
			btnTiraggioMin.Visible = False
		End If
		' The type decides what the efficiency boxes mean. For the Tipo_A range they carry
		' dimensions, which Registra also saves as L and H.
		Select Case Generatore.Tipo
			' The range test relies on Tipo_A0 to Tipo_A7 being consecutive values in E_TIPO.
			Case GeneratoreCanne.E_TIPO.Tipo_A0 To GeneratoreCanne.E_TIPO.Tipo_A7
				Me.Label8.Text = "Dimensioni"
				Me.Label21.Text = "LxH"
				Me.Label15.Text = "m"

			' For this type the efficiency, CO2 and condensation inputs and their compute buttons
			' are hidden. Nothing in Mostra shows them again for other types.
			Case GeneratoreCanne.E_TIPO.Tipo_B_PF
				Me.Label9.Text = "Potenza"
				Me.Label10.Visible = False
				Me.Label22.Visible = False
				Me.Label16.Visible = False
				Me.Label6.Visible = False
				Me.Label8.Visible = False
				Me.Label21.Visible = False
				Me.Label15.Visible = False

				' Unchecking raises CheckedChanged and sets Modificato, which the reset below then
				' clears.
				Me.chhCondensazione.Checked = False
				Me.chhCondensazione.Visible = False

				Me.txtFumi_Perdite_max.Visible = False
				Me.txtFumi_Perdite_min.Visible = False
				Me.txtFumi_CO2_max.Visible = False
				Me.txtFumi_CO2_min.Visible = False
				btnRendimento.Visible = False
				btnCO2.Visible = False
				btnPortata.Visible = False
			' Any other type keeps the efficiency meaning: percent efficiency in the Perdite
			' boxes.
			Case Else
				Me.Label8.Text = "Rendimento del generatore"
				Me.Label21.Text = "Eta"
				Me.Label15.Text = "%"
		End Select
		' Controls are now filled, so the change events raised while loading are discarded here.
		Me.pEsci = False
		Me.Modificato = False

		' The texts are converted to numbers for the comparison. A record loaded with efficiency
		' 0.8 or CO2 0.3 comes up already marked modified, with the same limits Controlla rejects.
		' Or evaluates all four tests, and the minimum boxes count even when disabled, unlike in
		' Controlla.
		If Me.txtFumi_Perdite_max.Text < 1 Or Me.txtFumi_Perdite_min.Text < 1 Or Me.txtFumi_CO2_max.Text < 0.5 Or Me.txtFumi_CO2_min.Text < 0.5 Then Me.Modificato = True

	End Sub
	''' <summary>
	''' Saves the controls into Generatore and returns True, or returns False with nothing written
	''' when Controlla rejects the input. Boxes are converted implicitly, and On Error Resume Next
	''' skips a field whose text cannot convert, leaving its old value.
	''' </summary>
	Function Registra() As Boolean
		On Error Resume Next
		If Controlla() = False Then Return False
		Generatore.Nome = txtNome.Text
		Generatore.Anagrafica.Marca = txtMarca.Text
		Generatore.Anagrafica.Modello = txtModello.Text
		' Combo indexes are stored directly as enum values, the reverse of Mostra.
		Generatore.Modulazione = CInt(Me.cmbModulante.SelectedIndex)
		Generatore.Tipo = cmbTipoGeneratore.SelectedIndex
		Generatore.Combustibile = Me.cmbCombustibile.SelectedIndex
		Generatore.Condensazione = Me.chhCondensazione.Checked
		Generatore.QfMax = Me.txtFumi_Pmax.Text
		Generatore.QfMin = Me.txtFumi_Pmin.Text
		Generatore.sCO2_max = Me.txtFumi_CO2_max.Text
		Generatore.sCO2_min = Me.txtFumi_CO2_min.Text
		Generatore.Pf_pr_Max = Me.txtFumi_Perdite_max.Text
		Generatore.Pf_pr_Min = Me.txtFumi_Perdite_min.Text
		Generatore.Tw_max = Me.txtFumi_Tf_max.Text
		Generatore.Tw_min = Me.txtFumi_Tf_min.Text
		Generatore.mw_max = Me.txtFumi_Portata_max.Text
		Generatore.mw_min = Me.txtFumi_Portata_min.Text
		Generatore.Ecc_max = Me.txtFumi_eccesso_max.Text
		Generatore.Ecc_min = Me.txtFumi_eccesso_min.Text
		Generatore.Dw = Me.txtFumi_diam.Text
		Generatore.Tc = Me.txtFumi_TempAria.Text
		Generatore.kf = Me.txtFumi_fattore.Text
		' Must use the same Depressione branch as Mostra so each box returns to the property it
		' was loaded from.
		If Depressione Then
			Generatore.PwMax = txtPw0_max.Text
			Generatore.PwMin = txtPw0_min.Text
			Generatore.PwMax_max = txtPw0min_max.Text
			Generatore.PwMax_min = txtPw0min_min.Text
		Else
			Generatore.Pw0_max = txtPw0_max.Text
			Generatore.Pw0_min = txtPw0_min.Text
			Generatore.Pw0min_max = txtPw0min_max.Text
			Generatore.Pw0min_min = txtPw0min_min.Text
		End If
		Select Case Generatore.Tipo
			' For the Tipo_A range the two efficiency boxes also become the dimensions: max goes
			' to L and min to H.
			Case GeneratoreCanne.E_TIPO.Tipo_A0 To GeneratoreCanne.E_TIPO.Tipo_A7
				Generatore.L = CDbl(Me.txtFumi_Perdite_max.Text)
				Generatore.H = CDbl(Me.txtFumi_Perdite_min.Text)

			' Tipo_B_PF and the remaining types store nothing beyond the fields above.
			Case GeneratoreCanne.E_TIPO.Tipo_B_PF


			Case Else


		End Select
		' The record now matches the controls; listeners learn of the save through Registrato.
		Modificato = False
		RaiseEvent Registrato("")
		Return True
	End Function
	''' <summary>
	''' Returns True when the efficiency and CO2 boxes are within limits. Otherwise it shows a
	''' message, selects the first offending box and returns False. The first failing rule wins, so
	''' the CO2 rule is not reported while efficiency fails.
	''' </summary>
	Private Function Controlla()
		On Error Resume Next
		' A minimum box is checked only while enabled, that is with variable power selected.
		' Example: max 0.5 with fixed power fails; max 92 and a disabled min of 0 passes.
		If Me.txtFumi_Perdite_max.Text < 1 OrElse (Me.txtFumi_Perdite_min.Enabled AndAlso Me.txtFumi_Perdite_min.Text < 1) Then
			MsgBox("Il rendimento non può essere inferiore a 1%, il valore è espresso in percentuale", vbInformation, "Attenzione")
			If Me.txtFumi_Perdite_max.Text < 1 Then
				Me.txtFumi_Perdite_max.Select()
			ElseIf Me.txtFumi_Perdite_min.Text < 1 Then
				Me.txtFumi_Perdite_min.Select()
			End If
			Return False
		End If

		' Same pattern for CO2 with a 0.5 floor: max 0.4 fails, and max 9 with an enabled min of
		' 0.3 fails on the min box.
		If Me.txtFumi_CO2_max.Text < 0.5 OrElse (Me.txtFumi_CO2_min.Enabled AndAlso Me.txtFumi_CO2_min.Text < 0.5) Then
			MsgBox("La percentuale di CO2 non può essere inferiore a 0,5%, il valore è espresso in percentuale", vbInformation, "Attenzione")
			If Me.txtFumi_CO2_max.Text < 0.5 Then
				Me.txtFumi_CO2_max.Select()
			ElseIf Me.txtFumi_CO2_min.Text < 0.5 Then
				Me.txtFumi_CO2_min.Select()
			End If
			Return False
		End If

		Return True
	End Function
	Sub SetFocus()

	End Sub
	Sub Calcola()

	End Sub
	''' <summary>
	''' Puts placeholder text into an edit control's handle through EM_SETCUEBANNER; wParam 0 hides
	''' the text once the box has focus.
	''' </summary>
	Private Sub SetCueText(ByVal control As Control, ByVal text As String)
		SendMessage(control.Handle, EM_SETCUEBANNER, 0, text)
	End Sub

	''' <summary>
	''' Any edit to brand or model marks the record modified.
	''' </summary>
	Private Sub txtMarca_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarca.TextChanged, txtModello.TextChanged
		Me.Modificato = True
	End Sub

	Private Sub chhCondensazione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chhCondensazione.CheckedChanged
		Me.Modificato = True
	End Sub

	''' <summary>
	''' Bound to cmbTipoGeneratore; the change also fires while Mostra or btnArchivio set the index.
	''' </summary>
	Private Sub cmbBruciatore_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
		Me.Modificato = True
	End Sub

	''' <summary>
	''' Index 1 (variable power) enables the minimum-load boxes and index 0 disables them. Controlla
	''' then skips the minimum checks for disabled boxes. This runs both on user choice and when
	''' Mostra loads the modulation.
	''' </summary>
	Private Sub cmbModulante_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbModulante.SelectedIndexChanged

		If cmbModulante.SelectedIndex = 1 Then
			txtFumi_CO2_min.Enabled = True
			txtFumi_Perdite_min.Enabled = True
			txtFumi_Pmin.Enabled = True
			txtFumi_Portata_min.Enabled = True
			txtFumi_Tf_min.Enabled = True
			txtPw0min_min.Enabled = True
			txtPw0_min.Enabled = True
		Else
			txtFumi_CO2_min.Enabled = False
			txtFumi_Perdite_min.Enabled = False
			txtFumi_Pmin.Enabled = False
			txtFumi_Portata_min.Enabled = False
			txtFumi_Tf_min.Enabled = False
			txtPw0min_min.Enabled = False
			txtPw0_min.Enabled = False
		End If

		Me.Modificato = True
	End Sub

	''' <summary>
	''' Enables the kf box only for the wood, pellet and coal entries. The match uses SelectedIndex
	''' as an E_COMBUSTIBILE value, so it depends on the combo order set in initForm.
	''' </summary>
	Private Sub cmbCombustibile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCombustibile.SelectedIndexChanged
		Me.Modificato = True
		Select Case Me.cmbCombustibile.SelectedIndex
			Case GeneratoreCanne.E_COMBUSTIBILE.LEGNA_23, GeneratoreCanne.E_COMBUSTIBILE.LEGNA_33, GeneratoreCanne.E_COMBUSTIBILE.PELLETS, GeneratoreCanne.E_COMBUSTIBILE.CARBONE_ANTRACITE, GeneratoreCanne.E_COMBUSTIBILE.CARBONE_COKE
				' I seguenti pannelli saranno attivati solo nel caso di calcolo perdita al camino
				txtFumi_fattore.Enabled = True
			Case Else
				' I seguenti pannelli saranno attivati solo nel caso di calcolo perdita al camino
				txtFumi_fattore.Enabled = False
		End Select


	End Sub

    ''' <summary>
    ''' Each of these handlers only marks the record modified when its box changes, including the
    ''' changes Mostra makes while loading.
    ''' </summary>
    Private Sub txtFumi_Pmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Pmax.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Perdite_max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Perdite_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_CO2_max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_CO2_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Tf_max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Tf_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Portata_max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Portata_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_eccesso_max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_eccesso_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_diam_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_diam.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_TempAria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_TempAria.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_fattore_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_fattore.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Pmin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Pmin.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Perdite_min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Perdite_min.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_CO2_min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_CO2_min.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Tf_min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Tf_min.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_Portata_min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_Portata_min.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtFumi_eccesso_min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFumi_eccesso_min.TextChanged
        Me.Modificato = True
    End Sub

#Region "TEXT CHANGED"

    ''' <summary>
    ''' These handlers have no Handles clause, so they run only when attached with AddHandler; each
    ''' only sets Modificato.
    ''' </summary>
    Private Sub txtPressione_Max_Gen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Modificato = True
    End Sub

    Private Sub txtPressione_Min_gen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Modificato = True
    End Sub

    Private Sub chkPressione_MaxTiraggio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Modificato = True
    End Sub

    Private Sub txtPressione_Max_tiraggio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Modificato = True
    End Sub

    Private Sub txtPressione_Min_tiraggio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Modificato = True
    End Sub

    Private Sub chkPressione_Ventilatore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Modificato = True
    End Sub

    Private Sub txtPressione_Prevalenza_Ventilatore_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Modificato = True
	End Sub

#End Region
#Region "CARICO RIBBON"


	''' <summary>
	''' Also without Handles clauses: each sets Modificato if attached to a box.
	''' </summary>
	Private Sub txtB0_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub
	Private Sub txtB1_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB2_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB3_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB4_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB0_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB1_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB2_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB3_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB4_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB0_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB1_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB2_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB3_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtB4_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY0_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY1_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY2_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY0_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY1_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY2_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub


	Private Sub txtY2_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY1_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

	Private Sub txtY0_3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Modificato = True
	End Sub

#End Region

    ''' <summary>
    ''' Key filter for numeric boxes. First it rewrites either '.' or ',' to the culture's decimal
    ''' separator, then sets e.Handled from Decimali.txtNumbersWithDecimalOnly; a True result drops
    ''' the key.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If Asc(e.KeyChar) = Asc(".") Or Asc(e.KeyChar) = Asc(",") Then
            Dim sep As String
            ' Turns 1.1 into text with the current culture and takes the second character, which
            ' is the decimal separator: under an Italian culture "1,1" gives ",".
            sep = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(sep) Then e.KeyChar = sep
        End If

        ' The box's current text and the program's separator are passed so the check sees the key
        ' in context.
        e.Handled = Decimali.txtNumbersWithDecimalOnly( _
          e.KeyChar, sender.Text, Trim(Strumenti.Programma.Sep_Dec))

    End Sub

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' The four pressure or draught boxes mark the record modified whichever Depressione mode is
    ''' active.
    ''' </summary>
    Private Sub txtPw0_max_TextChanged(sender As Object, e As EventArgs) Handles txtPw0_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtPw0_min_TextChanged(sender As Object, e As EventArgs) Handles txtPw0_min.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtPw0min_max_TextChanged(sender As Object, e As EventArgs) Handles txtPw0min_max.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub txtPw0min_min_TextChanged(sender As Object, e As EventArgs) Handles txtPw0min_min.TextChanged
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Computes mass flow at maximum and minimum power into the Portata boxes, from power,
    ''' efficiency and CO2 and the selected fuel's data.
    ''' </summary>
    Private Sub btnPortata_Click(sender As Object, e As EventArgs) Handles btnPortata.Click
        On Error Resume Next
        ' A fresh calculator per click; the max and min results reuse it by overwriting its
        ' inputs.
        Dim c As New cl_calcola
        Dim dizionarioCombustibili As New Dictionary(Of String, cl_Combustibile)
        ' Without the fuel file the dictionary stays empty. The lookup below then fails and is
        ' skipped, leaving c.combustibile unset.
        If IO.File.Exists(frmMAIN.FileCombustibili) Then
            Dim reader As New IO.StreamReader(frmMAIN.FileCombustibili)
            Dim cosImportoCombustibili = reader.ReadToEnd()
            dizionarioCombustibili = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, cl_Combustibile))(cosImportoCombustibili)
            reader.Close()
        End If

        c.aperto = False

        ' The GeneratoreCanne-ordered combo index is cast to cl_calcola.E_COMBUSTIBILE, so the two
        ' enums must line up by position. A value with no case below leaves the fuel unset.
        c.nomeCombustibile = CType(Me.cmbCombustibile.SelectedIndex, cl_calcola.E_COMBUSTIBILE)
        Select Case c.nomeCombustibile
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_ANTRACITE
                c.combustibile = dizionarioCombustibili("antracite")
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_COKE
                c.combustibile = dizionarioCombustibili("coke")
            Case Is = cl_calcola.E_COMBUSTIBILE.GASOLIO
                c.combustibile = dizionarioCombustibili("cherosene")
            Case Is = cl_calcola.E_COMBUSTIBILE.GPL
                c.combustibile = dizionarioCombustibili("gas_liquido")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_30
                c.combustibile = dizionarioCombustibili("legno_30")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_50
                c.combustibile = dizionarioCombustibili("legno_50")
            Case Is = cl_calcola.E_COMBUSTIBILE.METANO
                c.combustibile = dizionarioCombustibili("gas_naturale_L")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_1_S
                c.combustibile = dizionarioCombustibili("RFO_1")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_2_S
                c.combustibile = dizionarioCombustibili("RFO_2")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_4_S
                c.combustibile = dizionarioCombustibili("RFO_4")
            Case Is = cl_calcola.E_COMBUSTIBILE.PELLETS
                c.combustibile = dizionarioCombustibili("pellet")
        End Select

        ' Inputs for the maximum point. If a box does not convert, the property keeps its previous
        ' value.
        c.Q = CDbl(Me.txtFumi_Pmax.Text)
        c.etaw = CDbl(Me.txtFumi_Perdite_max.Text)
        c.sCO2 = CDbl(Me.txtFumi_CO2_max.Text)

        ' The result is written with four decimals, so 0.012345 becomes 0.0123.
        Me.txtFumi_Portata_max.Text = Format(c.m_chiuso, "0.0000")
        ' Minimum point. If txtFumi_Pmin is empty, c.Q keeps the maximum power and the min flow is
        ' computed at maximum power.
        c.Q = CDbl(Me.txtFumi_Pmin.Text)
        c.sCO2 = CDbl(Me.txtFumi_CO2_min.Text)
        c.etaw = CDbl(Me.txtFumi_Perdite_min.Text)
        Me.txtFumi_Portata_min.Text = Format(c.m_chiuso, "0.0000")

    End Sub

    ''' <summary>
    ''' Same fuel loading as btnPortata, but the efficiency comes from cl_calcola.eta_W with only
    ''' the power set, rounded to two decimals for max and min.
    ''' </summary>
    Private Sub btnRendimento_Click(sender As Object, e As EventArgs) Handles btnRendimento.Click
        On Error Resume Next
        Dim c As New cl_calcola
        Dim dizionarioCombustibili As New Dictionary(Of String, cl_Combustibile)
        If IO.File.Exists(frmMAIN.FileCombustibili) Then
            Dim reader As New IO.StreamReader(frmMAIN.FileCombustibili)
            Dim cosImportoCombustibili = reader.ReadToEnd()
            dizionarioCombustibili = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, cl_Combustibile))(cosImportoCombustibili)
            reader.Close()
        End If

        c.aperto = False

        c.nomeCombustibile = CType(Me.cmbCombustibile.SelectedIndex, cl_calcola.E_COMBUSTIBILE)
        Select Case c.nomeCombustibile
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_ANTRACITE
                c.combustibile = dizionarioCombustibili("antracite")
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_COKE
                c.combustibile = dizionarioCombustibili("coke")
            Case Is = cl_calcola.E_COMBUSTIBILE.GASOLIO
                c.combustibile = dizionarioCombustibili("cherosene")
            Case Is = cl_calcola.E_COMBUSTIBILE.GPL
                c.combustibile = dizionarioCombustibili("gas_liquido")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_30
                c.combustibile = dizionarioCombustibili("legno_30")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_50
                c.combustibile = dizionarioCombustibili("legno_50")
            Case Is = cl_calcola.E_COMBUSTIBILE.METANO
                c.combustibile = dizionarioCombustibili("gas_naturale_L")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_1_S
                c.combustibile = dizionarioCombustibili("RFO_1")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_2_S
                c.combustibile = dizionarioCombustibili("RFO_2")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_4_S
                c.combustibile = dizionarioCombustibili("RFO_4")
            Case Is = cl_calcola.E_COMBUSTIBILE.PELLETS
                c.combustibile = dizionarioCombustibili("pellet")
        End Select

        c.Q = CDbl(Me.txtFumi_Pmax.Text)
        Me.txtFumi_Perdite_max.Text = Format(c.eta_W, "0.00")

        c.Q = CDbl(Me.txtFumi_Pmin.Text)
        Me.txtFumi_Perdite_min.Text = Format(c.eta_W, "0.00")

    End Sub

    ''' <summary>
    ''' Same pattern again, writing cl_calcola.s_CO2 for maximum and minimum power into the CO2
    ''' boxes with two decimals.
    ''' </summary>
    Private Sub btnCO2_Click(sender As Object, e As EventArgs) Handles btnCO2.Click
        On Error Resume Next
        Dim c As New cl_calcola
        Dim dizionarioCombustibili As New Dictionary(Of String, cl_Combustibile)
        If IO.File.Exists(frmMAIN.FileCombustibili) Then
            Dim reader As New IO.StreamReader(frmMAIN.FileCombustibili)
            Dim cosImportoCombustibili = reader.ReadToEnd()
            dizionarioCombustibili = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, cl_Combustibile))(cosImportoCombustibili)
            reader.Close()
        End If

        c.aperto = False

        c.nomeCombustibile = CType(Me.cmbCombustibile.SelectedIndex, cl_calcola.E_COMBUSTIBILE)
        Select Case c.nomeCombustibile
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_ANTRACITE
                c.combustibile = dizionarioCombustibili("antracite")
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_COKE
                c.combustibile = dizionarioCombustibili("coke")
            Case Is = cl_calcola.E_COMBUSTIBILE.GASOLIO
                c.combustibile = dizionarioCombustibili("cherosene")
            Case Is = cl_calcola.E_COMBUSTIBILE.GPL
                c.combustibile = dizionarioCombustibili("gas_liquido")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_30
                c.combustibile = dizionarioCombustibili("legno_30")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_50
                c.combustibile = dizionarioCombustibili("legno_50")
            Case Is = cl_calcola.E_COMBUSTIBILE.METANO
                c.combustibile = dizionarioCombustibili("gas_naturale_L")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_1_S
                c.combustibile = dizionarioCombustibili("RFO_1")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_2_S
                c.combustibile = dizionarioCombustibili("RFO_2")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_4_S
                c.combustibile = dizionarioCombustibili("RFO_4")
            Case Is = cl_calcola.E_COMBUSTIBILE.PELLETS
                c.combustibile = dizionarioCombustibili("pellet")
        End Select

        c.Q = CDbl(Me.txtFumi_Pmax.Text)
        Me.txtFumi_CO2_max.Text = Format(c.s_CO2, "0.00")
        c.Q = CDbl(Me.txtFumi_Pmin.Text)
        Me.txtFumi_CO2_min.Text = Format(c.s_CO2, "0.00")

    End Sub

    ''' <summary>
    ''' Lets the user pick a generator from the archive and copies its data into the controls. Only
    ''' the boxes change, so the record is updated only by a later Registra; the change handlers
    ''' mark it modified.
    ''' </summary>
    Private Sub btnArchivio_Click(sender As Object, e As EventArgs) Handles btnArchivio.Click
        On Error Resume Next
        Dim Frm As New ArchiviUI.frmGeneratoriNew(True)
        Frm.StoSelezionandoGeneratore = True
        Frm.ShowDialog()
        ' An idSelezione of 0 means no generator was chosen, and the controls stay as they were.
        If Frm.idSelezione = 0 Then Exit Sub
        Dim G As New Elementi.Generatore
        ' The generator is loaded by id from the program's database into a fresh
        ' Elementi.Generatore.
        G.RetrieveFromId(Strumenti.Programma.Nome_db, Frm.idSelezione)
        txtNome.Text = G.Nome
        txtMarca.Text = G.Marca
        txtModello.Text = G.Modello
        ' Archive generation systems are mapped onto GeneratoreCanne types; both the
        ' natural-draught and sealed-casing systems become Tipo_D, and anything unlisted becomes
        ' Tipo_A0.
        Select Case G.SistemaGenerazione
            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.ARIA_A_VENTILAZIONE_ASSISTITA
                cmbTipoGeneratore.SelectedIndex = GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_TIPOB
            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.ARIA_A_TIRAGGIO_FORZATO
                cmbTipoGeneratore.SelectedIndex = GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_TIPOC_COASSIALE
            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.ARIA_A_TIRAGGIO_NATURALE
                cmbTipoGeneratore.SelectedIndex = GeneratoreCanne.E_TIPO.Tipo_D
            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.INVOLUCRO_STAGNO
                cmbTipoGeneratore.SelectedIndex = GeneratoreCanne.E_TIPO.Tipo_D
            Case Else
                cmbTipoGeneratore.SelectedIndex = GeneratoreCanne.E_TIPO.Tipo_A0
        End Select
        ' Intermittent operation maps to index 0 (fixed power); every other value maps to index 1
        ' and enables the minimum boxes.
        cmbModulante.SelectedIndex = CInt(IIf(G.Funzionamento = Archivi.Elementi.Generatore.E_FUNZIONAMENTO.FUNZIONAMENTO_AD_INTERMITTENZA, 0, 1))

        ' Archive fuels are mapped onto GeneratoreCanne fuels, with the dry-flue variants of LPG
        ' and natural gas folded into GPL and METANO; an unlisted fuel leaves the combo as it was.
        Select Case G.Combustibile
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.CARBONE_ANTRACITE
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.CARBONE_ANTRACITE
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.CARBONE_COKE
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.CARBONE_COKE
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.GASOLIO
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.GASOLIO
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_LIQUIDO
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.GPL
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_LIQUIDO_FUMI_SECCHI
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.GPL
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_NATURALE
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.METANO
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_NATURALE_FUMI_SECCHI
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.METANO
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.LEGNA
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.LEGNA_23
            Case Elementi.Generatore.E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE
                cmbCombustibile.SelectedIndex = GeneratoreCanne.E_COMBUSTIBILE.OLIO_2_S
        End Select

        ' Only the condensing archive type checks the box.
        chhCondensazione.Checked = CBool(IIf(G.Tipo = Elementi.Generatore.E_TIPO_STD_COND.CONDENSAZIONE, True, False))

    End Sub

    ''' <summary>
    ''' Shown only with Depressione. Computes the two draught values into txtPw0_max and txtPw0_min,
    ''' which Registra then stores as PwMax and PwMin.
    ''' </summary>
    Private Sub btnTiraggioMin_Click(sender As Object, e As EventArgs) Handles btnTiraggioMin.Click
        ' Like the other compute buttons, a missing fuel key or a non-numeric box is skipped by
        ' On Error Resume Next.
        On Error Resume Next
        Dim c As New cl_calcola
        Dim dizionarioCombustibili As New Dictionary(Of String, cl_Combustibile)
        If IO.File.Exists(frmMAIN.FileCombustibili) Then
            Dim reader As New IO.StreamReader(frmMAIN.FileCombustibili)
            Dim cosImportoCombustibili = reader.ReadToEnd()
            dizionarioCombustibili = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, cl_Combustibile))(cosImportoCombustibili)
            reader.Close()
        End If

        c.aperto = False

        c.nomeCombustibile = CType(Me.cmbCombustibile.SelectedIndex, cl_calcola.E_COMBUSTIBILE)
        Select Case c.nomeCombustibile
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_ANTRACITE
                c.combustibile = dizionarioCombustibili("antracite")
            Case Is = cl_calcola.E_COMBUSTIBILE.CARBONE_COKE
                c.combustibile = dizionarioCombustibili("coke")
            Case Is = cl_calcola.E_COMBUSTIBILE.GASOLIO
                c.combustibile = dizionarioCombustibili("cherosene")
            Case Is = cl_calcola.E_COMBUSTIBILE.GPL
                c.combustibile = dizionarioCombustibili("gas_liquido")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_30
                c.combustibile = dizionarioCombustibili("legno_30")
            Case Is = cl_calcola.E_COMBUSTIBILE.LEGNA_50
                c.combustibile = dizionarioCombustibili("legno_50")
            Case Is = cl_calcola.E_COMBUSTIBILE.METANO
                c.combustibile = dizionarioCombustibili("gas_naturale_L")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_1_S
                c.combustibile = dizionarioCombustibili("RFO_1")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_2_S
                c.combustibile = dizionarioCombustibili("RFO_2")
            Case Is = cl_calcola.E_COMBUSTIBILE.OLIO_4_S
                c.combustibile = dizionarioCombustibili("RFO_4")
            Case Is = cl_calcola.E_COMBUSTIBILE.PELLETS
                c.combustibile = dizionarioCombustibili("pellet")
        End Select

        c.Q = CDbl(Me.txtFumi_Pmax.Text)
        ' The flue temperature is converted from Celsius to Kelvin before cl_calcola.PW, so 120
        ' becomes 393.15; the mass flow comes from the Portata boxes.
        txtPw0_max.Text = Format(c.PW(1, CDbl(txtFumi_Tf_max.Text) + 273.15, CDbl(txtFumi_Portata_max.Text)), "0.00")

        c.Q = CDbl(Me.txtFumi_Pmin.Text)
        txtPw0_min.Text = Format(c.PW(1, CDbl(txtFumi_Tf_min.Text) + 273.15, CDbl(txtFumi_Portata_min.Text)), "0.00")

    End Sub

End Class
End Namespace
