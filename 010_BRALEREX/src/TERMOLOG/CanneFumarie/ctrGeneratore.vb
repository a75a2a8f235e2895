' Edits one GeneratoreCanne record inside a user control. The caller assigns Generatore, calls
' New_Load to copy its fields into the text boxes, combo boxes and check boxes, and later calls
' Registra to copy them back and raise Registrato. Every change handler sets the shared flag
' pModificato, and both Mostra and Registra clear it when they finish, so Modificato reports only
' edits made since the last load or save. The numeric boxes share one KeyPress filter that turns
' '.' and ',' into the current culture's decimal separator. btnArchivio prefills the identity,
' type, modulation, fuel and condensing fields from a generator chosen in the archive dialog.
Imports System.Runtime.InteropServices
Imports TERMOLOG.Archivi.CanneFumarie.GeneratoreCanne
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.CanneFumarie
Public Class ctrGeneratore

#Region "DICHIARAZIONE VARIABILI"
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
    Private Const EM_SETCUEBANNER = &H1501
    ''' <summary>
    ''' Set to True by New_Load and back to False as the last steps of Mostra, so it is True only
    ''' while the record is being copied into the controls.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Backing field for Modificato. Every TextChanged, CheckedChanged and SelectedIndexChanged
    ''' handler below sets it to True. Mostra and Registra set it back to False.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Raised by Registra only after every field has been written back and the dirty flag cleared.
    ''' The argument passed is always an empty string.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
    Public Property Modificato() As Boolean
        Get
            Modificato = pModificato
        End Get
        Set(ByVal Value As Boolean)
            pModificato = Value
        End Set
    End Property
    ''' <summary>
    ''' The record this control shows and writes. It must be assigned before New_Load or Registra is
    ''' called, because both read and write its members directly and have no check for Nothing.
    ''' </summary>
    Public Property Generatore As Archivi.CanneFumarie.GeneratoreCanne
#End Region

#Region "FORM LOAD"
    Public Sub New()
        ' InitializeComponent must run first because initForm fills combo boxes and attaches
        ' handlers to controls that it creates.
        Call InitializeComponent()
        Call initForm()
    End Sub

    Private Sub initForm()
        ' With Resume Next, a failure in any one step, such as a panel setup call or an enum
        ' description lookup, skips only that step and the rest of the setup still runs.
        On Error Resume Next
        Me.BackColor = Color.White
        Call RibbonControl.initExpandable(ExpandablePanelFumi, True, False, True)
        Call RibbonControl.initExpandable(ExpandablePanelGeneratore, True, False, True)
        Call RibbonControl.initExpandable(ExpandablePanelPressioni, True, False, True)
        Call RibbonControl.initExpandable(ExpandablePanelCoeffCalcolo, True, False, True)

        Dim i As Object
        ' The order in which items are added sets the index mapping. Index 0 shows the Modulante
        ' description and index 1 the On_Off description. Mostra and Registra then pass
        ' SelectedIndex straight to and from Generatore.Modulazione.
        cmbModulante.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.CanneFumarie.GeneratoreCanne.E_MODULAZIONE.Modulante))
        cmbModulante.Items.Add(Archivi.Globale.GetEnumDescription(Archivi.CanneFumarie.GeneratoreCanne.E_MODULAZIONE.On_Off))

        ' [Enum].GetValues returns the values sorted by numeric value. Mostra and Registra treat
        ' the combo index as the enum value itself, which holds only while E_TIPO and
        ' E_COMBUSTIBILE number their members 0, 1, 2 and so on without gaps.
        For Each i In [Enum].GetValues(GetType(Archivi.CanneFumarie.GeneratoreCanne.E_TIPO))
            cmbTipoGeneratore.Items.Add(Archivi.Globale.GetEnumDescription(i))
        Next

        For Each i In [Enum].GetValues(GetType(Archivi.CanneFumarie.GeneratoreCanne.E_COMBUSTIBILE))
            cmbCombustibile.Items.Add(Archivi.Globale.GetEnumDescription(i))
        Next

        ' Every coefficient box and every fumes and pressure box that Registra converts to a
        ' number shares the one decimal-aware KeyPress filter. These handlers are attached once,
        ' here, so initForm must not run twice or each key would be filtered twice.
        AddHandler txtY0_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY0_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY0_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY1_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY1_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY1_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY2_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY2_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtY2_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB0_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB0_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB0_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB1_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB1_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB1_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB2_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB2_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB2_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB3_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB3_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB3_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB4_1.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB4_2.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtB4_3.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_CO2_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_CO2_min.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_diam.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_eccesso_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_eccesso_min.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_fattore.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Perdite_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Perdite_min.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Pmax.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Pmin.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Portata_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Portata_min.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_TempAria.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Tf_max.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtFumi_Tf_min.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtPressione_Max_Gen.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtPressione_Max_tiraggio.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtPressione_Prevalenza_Ventilatore.KeyPress, AddressOf KeyPress_NumericTextBox2


    End Sub

    Public Sub New_Load()
        ' Raises the flag before Mostra runs. Mostra clears it, and pModificato, only after every
        ' control has been filled.
        pEsci = True
        Call Mostra()
    End Sub

    Private Sub Mostra()
        ' Each line that fails is skipped and the control keeps its previous content. For example,
        ' an enum value with no matching combo index raises ArgumentOutOfRangeException, and the
        ' combo keeps its old selection.
        On Error Resume Next

        txtNome.Text = Generatore.Nome
        txtMarca.Text = Generatore.Anagrafica.Marca
        txtModello.Text = Generatore.Anagrafica.Modello
        ' The stored enum value is used directly as the list index, matching the item order built
        ' in initForm. Modulante therefore selects item 0 and On_Off selects item 1.
        cmbModulante.SelectedIndex = Generatore.Modulazione
        cmbTipoGeneratore.SelectedIndex = Generatore.Tipo
        cmbCombustibile.SelectedIndex = Generatore.Combustibile
        chhCondensazione.Checked = Generatore.Condensazione
        ' Numeric members are turned into text by Visual Basic's implicit conversion, which uses
        ' the current culture's decimal separator. This is the same separator that
        ' KeyPress_NumericTextBox2 inserts, so the text read back by Registra converts in the same
        ' way.
        txtFumi_Pmax.Text = Generatore.QfMax
        txtFumi_Pmin.Text = Generatore.QfMin
        txtFumi_CO2_max.Text = Generatore.sCO2_max
        txtFumi_CO2_min.Text = Generatore.sCO2_min
        txtFumi_Perdite_max.Text = Generatore.Pf_pr_Max
        txtFumi_Perdite_min.Text = Generatore.Pf_pr_Min
        txtFumi_Tf_max.Text = Generatore.Tw_max
        txtFumi_Tf_min.Text = Generatore.Tw_min
        txtFumi_Portata_max.Text = Generatore.mw_max
        txtFumi_Portata_min.Text = Generatore.mw_min
        txtFumi_eccesso_max.Text = Generatore.Ecc_max
        txtFumi_eccesso_min.Text = Generatore.Ecc_min
        txtFumi_diam.Text = Generatore.Dw
        txtFumi_TempAria.Text = Generatore.Tc
        txtFumi_fattore.Text = Generatore.kf
        txtPressione_Max_Gen.Text = Generatore.PwMax
        txtPressione_Min_gen.Text = Generatore.PwMin

        txtPressione_Max_tiraggio.Text = Generatore.PwMax_max
        txtPressione_Min_tiraggio.Text = Generatore.PwMax_min
        chkPressione_MaxTiraggio.Checked = Generatore.MaxTiraggioGen
        chkPressione_Ventilatore.Checked = Generatore.Ventilatore
        txtPressione_Prevalenza_Ventilatore.Text = Generatore.Pwg

        ' B0 to B4 and Y0 to Y2 are read as three-element arrays. Array index 0, 1 and 2 map to
        ' text-box suffix _1, _2 and _3, and Registra writes them back in the same pairing.
        txtB0_1.Text = Generatore.B0(0)
        txtB0_2.Text = Generatore.B0(1)
        txtB0_3.Text = Generatore.B0(2)
        txtB1_1.Text = Generatore.B1(0)
        txtB1_2.Text = Generatore.B1(1)
        txtB1_3.Text = Generatore.B1(2)
        txtB2_1.Text = Generatore.B2(0)
        txtB2_2.Text = Generatore.B2(1)
        txtB2_3.Text = Generatore.B2(2)
        txtB3_1.Text = Generatore.B3(0)
        txtB3_2.Text = Generatore.B3(1)
        txtB3_3.Text = Generatore.B3(2)
        txtB4_1.Text = Generatore.B4(0)
        txtB4_2.Text = Generatore.B4(1)
        txtB4_3.Text = Generatore.B4(2)
        txtY0_1.Text = Generatore.Y0(0)
        txtY0_2.Text = Generatore.Y0(1)
        txtY0_3.Text = Generatore.Y0(2)
        txtY1_1.Text = Generatore.Y1(0)
        txtY1_2.Text = Generatore.Y1(1)
        txtY1_3.Text = Generatore.Y1(2)
        txtY2_1.Text = Generatore.Y2(0)
        txtY2_2.Text = Generatore.Y2(1)
        txtY2_3.Text = Generatore.Y2(2)

        ' The same two boxes, txtFumi_Perdite_max and txtFumi_Perdite_min, mean different things
        ' depending on Tipo. For a Ventilato generator their labels read Dimensioni, LxH and m,
        ' and Registra also stores them as L and H. For every other type except the instant water
        ' heater, the labels read combustion losses, Pf and %.
        Select Case Generatore.Tipo
            Case Archivi.CanneFumarie.GeneratoreCanne.E_TIPO.Ventilato
                Label8.Text = "Dimensioni"
                Label21.Text = "LxH"
                Label15.Text = "m"
            Case Archivi.CanneFumarie.GeneratoreCanne.E_TIPO.SCALDAACQUA_ISTANTANEO
                ' For the instant water heater the loss boxes are only disabled and their labels
                ' are left unchanged. Registra still writes their text back to Pf_pr_Max and
                ' Pf_pr_Min.
                txtFumi_Perdite_max.Enabled = False
                txtFumi_Perdite_min.Enabled = False

            Case Else
                Label8.Text = "Perdite per combustione"
                Label21.Text = "Pf"
                Label15.Text = "%"

        End Select
        ' Both flags are cleared last on purpose. Each assignment above raised TextChanged or
        ' CheckedChanged, which set pModificato to True, so clearing it any earlier would leave a
        ' freshly loaded record marked as modified.
        pEsci = False
        pModificato = False


    End Sub

    Public Function Registra() As Boolean
        ' Each numeric member is assigned from text through implicit conversion. With Resume Next,
        ' a box whose text cannot be converted, such as an empty one, skips just that assignment
        ' and the member keeps its old value, yet the method still returns True.
        On Error Resume Next

        ' Controlla is the only check made before anything is written. When it returns False, the
        ' record and pModificato are left untouched and Registrato is not raised.
        If Not Controlla() Then Return False
        Generatore.Nome = txtNome.Text
        Generatore.Anagrafica.Marca = txtMarca.Text
        Generatore.Anagrafica.Modello = txtModello.Text
        ' Combo indices are stored as enum values, the reverse of Mostra. An empty selection gives
        ' -1 and is assigned as is.
        Generatore.Modulazione = cmbModulante.SelectedIndex
        Generatore.Tipo = cmbTipoGeneratore.SelectedIndex
        Generatore.Combustibile = cmbCombustibile.SelectedIndex
        Generatore.Condensazione = chhCondensazione.Checked

        ' Values are read in the same pairing of box and member that Mostra uses, so a load
        ' followed by a save with no edits writes each convertible value back unchanged.
        Generatore.QfMax = txtFumi_Pmax.Text
        Generatore.QfMin = txtFumi_Pmin.Text
        Generatore.sCO2_max = txtFumi_CO2_max.Text
        Generatore.sCO2_min = txtFumi_CO2_min.Text
        Generatore.Pf_pr_Max = txtFumi_Perdite_max.Text
        Generatore.Pf_pr_Min = txtFumi_Perdite_min.Text
        Generatore.Tw_max = txtFumi_Tf_max.Text
        Generatore.Tw_min = txtFumi_Tf_min.Text
        Generatore.mw_max = txtFumi_Portata_max.Text
        Generatore.mw_min = txtFumi_Portata_min.Text
        Generatore.Ecc_max = txtFumi_eccesso_max.Text
        Generatore.Ecc_min = txtFumi_eccesso_min.Text
        Generatore.Dw = txtFumi_diam.Text
        Generatore.Tc = txtFumi_TempAria.Text
        Generatore.kf = txtFumi_fattore.Text

        Generatore.PwMax = txtPressione_Max_Gen.Text
        Generatore.PwMin = txtPressione_Min_gen.Text
        Generatore.PwMax_max = txtPressione_Max_tiraggio.Text
        Generatore.PwMax_min = txtPressione_Min_tiraggio.Text
        Generatore.MaxTiraggioGen = chkPressione_MaxTiraggio.Checked
        Generatore.Ventilatore = chkPressione_Ventilatore.Checked
        Generatore.Pwg = txtPressione_Prevalenza_Ventilatore.Text

        ' Suffix _1, _2 and _3 go to array index 0, 1 and 2, mirroring Mostra.
        Generatore.B0(0) = txtB0_1.Text
        Generatore.B0(1) = txtB0_2.Text
        Generatore.B0(2) = txtB0_3.Text
        Generatore.B1(0) = txtB1_1.Text
        Generatore.B1(1) = txtB1_2.Text
        Generatore.B1(2) = txtB1_3.Text
        Generatore.B2(0) = txtB2_1.Text
        Generatore.B2(1) = txtB2_2.Text
        Generatore.B2(2) = txtB2_3.Text
        Generatore.B3(0) = txtB3_1.Text
        Generatore.B3(1) = txtB3_2.Text
        Generatore.B3(2) = txtB3_3.Text
        Generatore.B4(0) = txtB4_1.Text
        Generatore.B4(1) = txtB4_2.Text
        Generatore.B4(2) = txtB4_3.Text
        Generatore.Y0(0) = txtY0_1.Text
        Generatore.Y0(1) = txtY0_2.Text
        Generatore.Y0(2) = txtY0_3.Text
        Generatore.Y1(0) = txtY1_1.Text
        Generatore.Y1(1) = txtY1_2.Text
        Generatore.Y1(2) = txtY1_3.Text
        Generatore.Y2(0) = txtY2_1.Text
        Generatore.Y2(1) = txtY2_2.Text
        Generatore.Y2(2) = txtY2_3.Text

        ' Uses the Tipo just written from the combo, not the one the record had when loaded.
        ' Changing the type to Ventilato before saving therefore also fills L and H.
        Select Case Generatore.Tipo
            Case Archivi.CanneFumarie.GeneratoreCanne.E_TIPO.Ventilato
                ' CDbl converts using the current culture. For example, with a comma separator the
                ' text "1,5" becomes 1.5. These two boxes were already written to Pf_pr_Max and
                ' Pf_pr_Min above, so a ventilated generator stores the same numbers twice.
                Generatore.L = CDbl(txtFumi_Perdite_max.Text)
                Generatore.H = CDbl(txtFumi_Perdite_min.Text)
            Case Archivi.CanneFumarie.GeneratoreCanne.E_TIPO.SCALDAACQUA_ISTANTANEO
        End Select

        ' Cleared before the event is raised, so a Registrato handler that reads Modificato sees
        ' False.
        pModificato = False

        RaiseEvent Registrato("")
        Return True

    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object. Its result is set to True and nothing
    ''' else changes it, so Registra's check passes.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next
        Controlla = True


    End Function

    Public Sub SetFocus()
    End Sub


    Public Sub Calcola()

    End Sub
#End Region

#Region "DATA ENTRY"
    ''' <summary>
    ''' One handler serves both the brand and the model boxes.
    ''' </summary>
    Private Sub txtMarca_TextChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles txtMarca.TextChanged, _
        txtModello.TextChanged
        pModificato = True
    End Sub

    Private Sub chhCondensazione_CheckedChanged(sender As Object, e As EventArgs) Handles chhCondensazione.CheckedChanged
        pModificato = True
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to the generator-type combo.
    ''' </summary>
    Private Sub cmbBruciatore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        pModificato = True
    End Sub

    Private Sub cmbModulante_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbModulante.SelectedIndexChanged
        pModificato = True
    End Sub

    Private Sub cmbCombustibile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCombustibile.SelectedIndexChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Pmax_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Pmax.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Perdite_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Perdite_max.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_CO2_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_CO2_max.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Tf_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Tf_max.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Portata_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Portata_max.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_eccesso_max_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_eccesso_max.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_diam_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_diam.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_TempAria_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_TempAria.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_fattore_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_fattore.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Pmin_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Pmin.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Perdite_min_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Perdite_min.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_CO2_min_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_CO2_min.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Tf_min_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Tf_min.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_Portata_min_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_Portata_min.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFumi_eccesso_min_TextChanged(sender As Object, e As EventArgs) Handles txtFumi_eccesso_min.TextChanged
        pModificato = True
    End Sub

    Private Sub txtPressione_Max_Gen_TextChanged(sender As Object, e As EventArgs) Handles txtPressione_Max_Gen.TextChanged
        pModificato = True
    End Sub

    Private Sub txtPressione_Min_gen_TextChanged(sender As Object, e As EventArgs) Handles txtPressione_Min_gen.TextChanged
        pModificato = True
    End Sub


    Private Sub chkPressione_MaxTiraggio_CheckedChanged(sender As Object, e As EventArgs) Handles chkPressione_MaxTiraggio.CheckedChanged
        pModificato = True
    End Sub

    Private Sub txtPressione_Max_tiraggio_TextChanged(sender As Object, e As EventArgs) Handles txtPressione_Max_tiraggio.TextChanged
        pModificato = True
    End Sub

    Private Sub txtPressione_Min_tiraggio_TextChanged(sender As Object, e As EventArgs) Handles txtPressione_Min_tiraggio.TextChanged
        pModificato = True
    End Sub

    Private Sub chkPressione_Ventilatore_CheckedChanged(sender As Object, e As EventArgs) Handles chkPressione_Ventilatore.CheckedChanged
        pModificato = True
    End Sub

    Private Sub txtPressione_Prevalenza_Ventilatore_TextChanged(sender As Object, e As EventArgs) Handles txtPressione_Prevalenza_Ventilatore.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB0_1_TextChanged(sender As Object, e As EventArgs) Handles txtB0_1.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB1_1_TextChanged(sender As Object, e As EventArgs) Handles txtB1_1.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB2_1_TextChanged(sender As Object, e As EventArgs) Handles txtB2_1.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB3_1_TextChanged(sender As Object, e As EventArgs) Handles txtB3_1.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB4_1_TextChanged(sender As Object, e As EventArgs) Handles txtB4_1.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB0_2_TextChanged(sender As Object, e As EventArgs) Handles txtB0_2.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB1_2_TextChanged(sender As Object, e As EventArgs) Handles txtB1_2.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB2_2_TextChanged(sender As Object, e As EventArgs) Handles txtB2_2.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB3_2_TextChanged(sender As Object, e As EventArgs) Handles txtB3_2.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB4_2_TextChanged(sender As Object, e As EventArgs) Handles txtB4_2.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB0_3_TextChanged(sender As Object, e As EventArgs) Handles txtB0_3.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB1_3_TextChanged(sender As Object, e As EventArgs) Handles txtB1_3.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB2_3_TextChanged(sender As Object, e As EventArgs) Handles txtB2_3.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB3_3_TextChanged(sender As Object, e As EventArgs) Handles txtB3_3.TextChanged
        pModificato = True
    End Sub

    Private Sub txtB4_3_TextChanged(sender As Object, e As EventArgs) Handles txtB4_3.TextChanged
        pModificato = True
    End Sub

    ''' <summary>
    ''' The three Y boxes of each group have their own handlers, listed below in no particular
    ''' order. Each one only sets the dirty flag.
    ''' </summary>
    Private Sub txtY0_1_TextChanged(sender As Object, e As EventArgs) Handles txtY0_1.TextChanged

        pModificato = True
    End Sub


    Private Sub txtY1_1_TextChanged(sender As Object, e As EventArgs) Handles txtY1_1.TextChanged
        pModificato = True
    End Sub

    Private Sub txtY2_1_TextChanged(sender As Object, e As EventArgs) Handles txtY2_1.TextChanged
        pModificato = True
    End Sub

    Private Sub txtY0_2_TextChanged(sender As Object, e As EventArgs) Handles txtY0_2.TextChanged
        pModificato = True
    End Sub

    Private Sub txtY1_2_TextChanged(sender As Object, e As EventArgs) Handles txtY1_2.TextChanged
        pModificato = True
    End Sub


    Private Sub txtY2_2_TextChanged(sender As Object, e As EventArgs) Handles txtY2_2.TextChanged
        pModificato = True
    End Sub

    Private Sub txtY2_3_TextChanged(sender As Object, e As EventArgs) Handles txtY2_3.TextChanged
        pModificato = True
    End Sub

    Private Sub txtY1_3_TextChanged(sender As Object, e As EventArgs) Handles txtY1_3.TextChanged
        pModificato = True
    End Sub

    Private Sub txtY0_3_TextChanged(sender As Object, e As EventArgs) Handles txtY0_3.TextChanged
        pModificato = True
    End Sub

    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' 46 and 44 are the character codes of '.' and ','. Either key counts as a request for a
        ' decimal separator.
        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then
            Dim sk As String
            ' Converting the Double 1.1 to a string uses the current culture, so its second
            ' character is that culture's decimal separator. For example, "1,1" gives ",", and
            ' pressing '.' is rewritten to ','.
            sk = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(sk) Then
                e.KeyChar = sk
            End If
        End If
        ' When the helper returns True the key is marked handled and never reaches the box. The
        ' helper receives the possibly rewritten key, the box's current text and the first
        ' character of the trimmed Programma.Sep_Dec.
        e.Handled = CBool(Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CStr(sender.Text), CChar(Trim(Programma.Sep_Dec))))

    End Sub
#End Region

    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        pModificato = True
    End Sub

    Private Sub btnArchivio_Click(sender As Object, e As EventArgs) Handles btnArchivio.Click
        On Error Resume Next
        ' The dialog is opened in generator-selection mode and shown modally, so the code below
        ' runs only after it closes.
        Dim F As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TERMICO, Archivi.Elementi.Generatore.E_FLUIDO.TUTTI, False, False, Nothing, False)
        With F
            .StoSelezionandoGeneratore = True
            .ShowDialog()
        End With

        ' An idSelezione of 0 means nothing was chosen, and every control keeps its current value.
        If F.idSelezione = 0 Then Exit Sub

        Dim EL As New Archivi.Elementi.Generatore()

        ' The chosen generator is loaded by id from the database named in Programma.Nome_db. A
        ' failure here is skipped by Resume Next and the copies below read whatever EL then holds.
        EL.RetrieveFromId(Programma.Nome_db, F.idSelezione)
        ' These assignments fire the change handlers and set pModificato to True. Nothing resets
        ' it here, unlike in Mostra, so the prefilled data counts as unsaved until Registra runs.
        txtNome.Text = EL.Nome
        txtMarca.Text = EL.Marca
        txtModello.Text = EL.Modello

        ' The archive's generation system is mapped to a fixed type-combo index rather than to an
        ' E_TIPO value by name. The hot-air generator maps to 9, the water heater and the three
        ' boiler or hot-water-only systems all map to 13, and any other system maps to 0.
        Select Case EL.SistemaGenerazione
            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.GENERATORE_ARIA_CALDA
                cmbTipoGeneratore.SelectedIndex = 9
            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.SCALDA_ACQUA
                cmbTipoGeneratore.SelectedIndex = 13 'SCALDAACQUA_ISTANTANEO
            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.CALDAIA_RISCALDAMENTO, Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.CALDAIA_RISCALDAMENTO_SPECIFICO, _
                Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.SOLO_ACQUA_CALDA
                cmbTipoGeneratore.SelectedIndex = 13 'SCALDA ACQUA ALTA TEMPERATURA
            Case Else
                cmbTipoGeneratore.SelectedIndex = 0
        End Select

        ' ON_OFF selects combo item 0 and every other mode selects item 1.
        cmbModulante.SelectedIndex = IIf(EL.Funzionamento = Archivi.Elementi.Generatore.E_FUNZIONAMENTO.ON_OFF, 0, 1)

        ' Each archive fuel is folded into a combo index, several fuels to one. For example,
        ' METANO and GASOLIO_GAS_LIQUIDO give 0, KEROSENE, PROPANO and BUTANO give 1,
        ' Olio_Denso_BTZ and OLIOCOMBUSTIBILE give 2, GPL gives 3 and Olio_Denso_Metano gives 8. A
        ' fuel with no Case leaves the current selection as it was.
        Select Case EL.Combustibile
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.Olio_Denso_Metano
                cmbCombustibile.SelectedIndex = 8
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.KEROSENE
                cmbCombustibile.SelectedIndex = 1
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.METANO
                cmbCombustibile.SelectedIndex = 0
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.PROPANO
                cmbCombustibile.SelectedIndex = 1
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.Olio_Denso_BTZ
                cmbCombustibile.SelectedIndex = 2
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.BUTANO
                cmbCombustibile.SelectedIndex = 1
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GASOLIO_GAS_LIQUIDO
                cmbCombustibile.SelectedIndex = 0
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GPL
                cmbCombustibile.SelectedIndex = 3
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE
                cmbCombustibile.SelectedIndex = 2
        End Select

        ' Checked only when the archive's standard or condensing type is CONDENSAZIONE. Any other
        ' type clears the box.
        chhCondensazione.Checked = IIf(EL.Tipo = Archivi.Elementi.Generatore.E_TIPO_STD_COND.CONDENSAZIONE, True, False)

    End Sub

End Class
End Namespace
