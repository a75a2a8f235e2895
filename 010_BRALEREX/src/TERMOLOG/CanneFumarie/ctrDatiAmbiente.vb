' Edits a group of values stored in ilProgettoCanna.DatiAmbiente through a user control. The
' constructor runs initForm, which fills the combo boxes and sets the spinner steps. New_Load then
' copies the project values into the controls through Mostra, and Registra writes the control
' values back and raises Registrato. Every edit handler sets Modificato to True, and both Mostra
' and Registra reset it to False, so a host can tell whether there are unsaved edits.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Globale
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.CanneFumarie
Public Class ctrDatiAmbiente

    ''' <summary>
    ''' Set to True by New_Load while Mostra fills the controls, and set to False once Mostra has
    ''' finished.
    ''' </summary>
    Dim pEsci As Boolean = True
    ''' <summary>
    ''' Backing field of Modificato; the change handlers set it to True and Mostra and Registra
    ''' clear it.
    ''' </summary>
    Dim pModificato As Boolean

    ''' <summary>
    ''' Raised by Registra after a successful write, always with an empty string.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' Win32 edit-control message that sets the grey cue-banner hint text, sent through the
    ''' SendMessage declaration below.
    ''' </summary>
    Private Const EM_SETCUEBANNER As Integer = 5377
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="SendMessage", _
      CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Private Overloads Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, _
             <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
    End Function

    Public Property Modificato() As Boolean
        Get
            Modificato = pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
        End Set
    End Property

    Public Sub New()
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        initForm()

    End Sub

    ''' <summary>
    ''' On Error Resume Next means any step that fails is skipped and the remaining setup still
    ''' runs.
    ''' </summary>
    Private Sub initForm()

        ' imposto il colore bianco come sfondo del contenitore principale
        On Error Resume Next

        Me.BackColor = Color.White

        txtTL1.Increment = 0.5
        txtTL2.Increment = 0.5
        txtPVento.Increment = 10
        txtAdduzione_p.Increment = 0.5
        txtAdduzione_p.DecimalPlaces = 2

        ' Items are added in enum order, so a combo's SelectedIndex equals the enum value; Mostra
        ' and Registra depend on this and copy indexes to and from the project directly, so
        ' inserting or reordering items would shift every saved value.
        cmbFunzionamentoCamino.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_TIPO_FUNZ_CAMINO.SECCO))
        cmbFunzionamentoCamino.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_TIPO_FUNZ_CAMINO.UMIDO))

        cmbTipoCondotti.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_TIPO_CONDOTTI.CONDOTTO_SEMPLICE_CANALI_SEPARATI))
        cmbTipoCondotti.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_TIPO_CONDOTTI.CONDOTTI_ADIACENTI_CANALI_SEPARATI))
        cmbTipoCondotti.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_TIPO_CONDOTTI.CONDOTTI_ADIACENTI_CANALI_COASSIALI))
        cmbTipoCondotti.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_TIPO_CONDOTTI.CONDOTTI_COASSIALI_CANALI_COASSIALI))

        cmbAdduzione.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_APERTURA_ADDUZIONE.ASSENTE))
        cmbAdduzione.Items.Add(Archivi.Globale.GetEnumDescription(DatiAmbiente.E_APERTURA_ADDUZIONE.ARIA_APERTA))


        RibbonControl.initExpandable(ExpandablePanelAdduzione, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelCondotti, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelLocalità, True, False, True)

    End Sub
    Public Sub New_Load()

        pEsci = True
        Mostra()

    End Sub

    ''' <summary>
    ''' Assigning the controls fires their change handlers, which set Modificato to True. For this
    ''' reason Modificato is reset only at the end of the method.
    ''' </summary>
    Private Sub Mostra()

        ' visualizzo le informazioni del progetto
        On Error Resume Next


        ' visualizzo le informazioni di base del progetto
        cmbFunzionamentoCamino.SelectedIndex = ilProgettoCanna.DatiAmbiente.FunzionamentoCamino
        ' An index outside the item range throws, and On Error Resume Next skips it, leaving the
        ' previous selection.
        cmbTipoCondotti.SelectedIndex = ilProgettoCanna.DatiAmbiente.TipoCondotti

        ' When the index changes, cmbAdduzione_SelectedIndexChanged runs and enables or disables
        ' the intake fields to match the loaded value.
        cmbAdduzione.SelectedIndex = ilProgettoCanna.DatiAmbiente.Adduzione
        txtAdduzione_D.Text = ilProgettoCanna.DatiAmbiente.D
        txtAdduzione_L.Text = ilProgettoCanna.DatiAmbiente.L
        txtAdduzione_p.Text = ilProgettoCanna.DatiAmbiente.P
        txtAdduzione_r.Text = ilProgettoCanna.DatiAmbiente.r
        txtAdduzione_z.Text = ilProgettoCanna.DatiAmbiente.Z

        txtH.Text = ilProgettoCanna.DatiAmbiente.H
        txtTL1.Text = ilProgettoCanna.DatiAmbiente.T1
        txtTL2.Text = ilProgettoCanna.DatiAmbiente.T2
        txtPVento.Text = ilProgettoCanna.DatiAmbiente.Pv


        txtAdduzione_D.Text = ilProgettoCanna.DatiAmbiente.D

        pEsci = False
        Modificato = False

    End Sub


    ''' <summary>
    ''' Returns False only when Controlla fails. A control value that cannot be converted to its
    ''' property type makes that single assignment fail silently, so the old project value stays and
    ''' True is still returned.
    ''' </summary>
    Public Function Registra() As Boolean

        ' registro le informazioni del progetto
        On Error Resume Next

        If Not Controlla() Then
            Return False
        End If

        ' effettuo il controllo prima di scrivere i valori
        ilProgettoCanna.DatiAmbiente.FunzionamentoCamino = cmbFunzionamentoCamino.SelectedIndex
        ilProgettoCanna.DatiAmbiente.TipoCondotti = cmbTipoCondotti.SelectedIndex

        ilProgettoCanna.DatiAmbiente.Adduzione = cmbAdduzione.SelectedIndex
        ilProgettoCanna.DatiAmbiente.D = txtAdduzione_D.Text
        ilProgettoCanna.DatiAmbiente.L = txtAdduzione_L.Text
        ilProgettoCanna.DatiAmbiente.P = txtAdduzione_p.Text
        ilProgettoCanna.DatiAmbiente.r = txtAdduzione_r.Text
        ilProgettoCanna.DatiAmbiente.Z = txtAdduzione_z.Text

        ilProgettoCanna.DatiAmbiente.H = txtH.Text
        ilProgettoCanna.DatiAmbiente.T1 = txtTL1.Text
        ilProgettoCanna.DatiAmbiente.T2 = txtTL2.Text
        ilProgettoCanna.DatiAmbiente.Pv = txtPVento.Text


        ilProgettoCanna.DatiAmbiente.D = txtAdduzione_D.Text

        Modificato = False
        RaiseEvent Registrato("")

        Return True

    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object; as written it always returns True, so
    ''' Registra never stops at this check.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next

        Return True

    End Function

    Public Sub SetFocus()

    End Sub

    Public Sub Calcola()

    End Sub

    ''' <summary>
    ''' Shared handler: a change in either txtH or txtPVento marks the data as modified.
    ''' </summary>
    Private Sub txtH_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtH.TextChanged, txtPVento.TextChanged
        Modificato = True
    End Sub

    Private Sub txtTL1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtTL1.ValueChanged, txtTL2.ValueChanged
        Modificato = True

    End Sub

    Private Sub cmbTipoCondotti_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipoCondotti.SelectedIndexChanged
        Modificato = True

    End Sub

    Private Sub cmbFunzionamentoCamino_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFunzionamentoCamino.SelectedIndexChanged
        Modificato = True

    End Sub

    Private Sub txtPVento_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtPVento.ValueChanged
        Modificato = True

    End Sub

    ''' <summary>
    ''' With ASSENTE (no opening) all five intake fields are disabled; any other choice enables
    ''' them. The values in the disabled fields are still written by Registra.
    ''' </summary>
    Private Sub cmbAdduzione_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAdduzione.SelectedIndexChanged
        Modificato = True

        Select Case cmbAdduzione.SelectedIndex

            Case DatiAmbiente.E_APERTURA_ADDUZIONE.ASSENTE
                txtAdduzione_D.Enabled = False
                txtAdduzione_L.Enabled = False
                txtAdduzione_z.Enabled = False
                txtAdduzione_r.Enabled = False
                txtAdduzione_p.Enabled = False

            Case Else
                txtAdduzione_D.Enabled = True
                txtAdduzione_L.Enabled = True
                txtAdduzione_z.Enabled = True
                txtAdduzione_r.Enabled = True
                txtAdduzione_p.Enabled = True
        End Select

        ' The link that opens the loss dialog follows the z field, so it can only be used when an
        ' intake opening is selected.
        LinkLabel1.Enabled = txtAdduzione_z.Enabled

    End Sub

    Private Sub txtAdduzione_L_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAdduzione_L.TextChanged
        Modificato = True

    End Sub

    Private Sub txtAdduzione_D_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAdduzione_D.TextChanged
        Modificato = True

    End Sub

    Private Sub txtAdduzione_r_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAdduzione_r.TextChanged
        Modificato = True

    End Sub

    Private Sub txtAdduzione_z_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAdduzione_z.TextChanged
        Modificato = True

    End Sub

    Private Sub txtAdduzioneP_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtAdduzione_p.ValueChanged
        Modificato = True

    End Sub

    ''' <summary>
    ''' Key filter for the non-negative numeric fields; it sets e.Handled, and WinForms drops the
    ''' key when e.Handled is True.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtH.KeyPress, txtPVento.KeyPress, txtAdduzione_L.KeyPress, txtAdduzione_D.KeyPress, txtAdduzione_r.KeyPress, txtAdduzione_z.KeyPress, txtAdduzione_p.KeyPress

        'accetta solo virgola e punto come separatore
        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then
            ' The number 1.1 is converted to a string using the current culture, so its second
            ' character is the local decimal separator. For example, under an Italian culture
            ' "1,1" gives ",", and a typed "." is rewritten as ",".
            Dim a As String = 1.1
            Dim d As String = Mid(a, 2, 1)
            If e.KeyChar.ToString <> d Then
                e.KeyChar = d
            End If
        End If

        ' txtNumbersWithDecimalOnly decides whether to reject the key, given the field's current
        ' text and Programma.Sep_Dec.
        e.Handled = (txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, Object).Text, Trim(Programma.Sep_Dec)))

    End Sub
    ''' <summary>
    ''' Same separator remapping for txtTL1 and txtTL2, but the check goes through
    ''' txtNumbersWithDecimalAndNegative, and sender is cast to NumericUpDown.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox3(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTL1.KeyPress, txtTL2.KeyPress


        'accetta solo virgola e punto come separatore
        If (Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44) Then
            Dim a As String = 1.1
            Dim d As String = Mid(a, 2, 1)
            If e.KeyChar.ToString <> d Then
                e.KeyChar = d
            End If
        End If

        e.Handled = (txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, NumericUpDown).Text, Trim(Programma.Sep_Dec)))

    End Sub


    ''' <summary>
    ''' Opens frmPerdite modally, starting from the project's Accidentalità list. Only on OK is the
    ''' dialog's Z written to txtAdduzione_z, and that change sets Modificato.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        On Error Resume Next
        Dim frm As New frmPerdite

        frm.ElencoPerdite = ilProgettoCanna.DatiAmbiente.Accidentalità
        If frm.ShowDialog() = DialogResult.OK Then

            txtAdduzione_z.Text = frm.Z

        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly after Z has been read.
        frm.Dispose()


    End Sub
End Class
End Namespace
