' A dialog edits one condition object held in CC: its position, name, surface resistance,
' temperature, a checkbox flag and a flow direction. For position index 3 it also writes shared
' values on TERMOLOG.Archivi.Globale.ilPonte. The constructor fills the combo boxes through
' initForm. When the form is shown, Mostra copies CC into the controls, and then the position
' handler runs with a Nothing sender. That call only refreshes which controls are enabled and
' leaves the loaded values alone. OK writes the controls back through Registra and then checks the
' resistance, so the caller must set CC before showing the form.
Imports BRALEREX
Imports TERMOLOG.Strumenti
Public Class frmSingolaCC

    ''' <summary>
    ''' Mostra, Registra and OK_Button_Click all read or write this object directly, so it has to be
    ''' assigned before the Shown event fires.
    ''' </summary>
    Public Property CC As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno
    ''' <summary>
    ''' Set to True by the form's KeyPress handler on any key; nothing in this class sets it back to
    ''' False.
    ''' </summary>
    Public Property Modificato As Boolean

    Public Sub New()
        MyBase.New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        initForm()
        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
    End Sub

    ''' <summary>
    ''' Character codes 46 and 44 are the period and the comma. Both are turned into
    ''' Programma.Sep_Dec, so either key types the decimal separator the program expects.
    ''' </summary>
    Private Sub me_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        Me.Modificato = True
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub cmbAmbienteEsterno_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbAmbienteEsterno.SelectedIndexChanged
        Call calcolaTznr()
    End Sub

    ''' <summary>
    ''' The lock only matters for position index 3. When it is checked the temperature box is
    ''' disabled and recomputed by calcolaTznr. For any other position the temperature stays
    ''' editable.
    ''' </summary>
    Private Sub chkTZNRLock_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkTZNRLock.CheckedChanged
        On Error Resume Next
        If Me.cmbDove.SelectedIndex = 3 Then
            Me.txtTInt.Enabled = Not Me.chkTZNRLock.Checked
            Call calcolaTznr()
        Else
            Me.txtTInt.Enabled = True
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' The point (0, label height) in label coordinates is the label's lower left corner, so
        ' the menu opens just below the link.
        Dim p As New Point(0, LinkLabel1.Height)
        p = LinkLabel1.PointToScreen(p)
        ContextMenuStrip1.Show(p)
    End Sub

    ''' <summary>
    ''' These menu items set preset resistances: 0.10, 0.13 and 0.17 for the inner side by flow
    ''' direction, and 0.04 for each outer item. These are the same values calcolaRs produces. The
    ''' position handler enables only the group that matches the chosen position.
    ''' </summary>
    Private Sub FlussoTermicoAscendenteLatoInternoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlussoTermicoAscendenteLatoInternoToolStripMenuItem.Click
        Me.txtRs.Value = 0.1
    End Sub

    Private Sub FlussoTermicoAscendenteLatoEsternoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlussoTermicoAscendenteLatoEsternoToolStripMenuItem.Click
        Me.txtRs.Value = 0.04
    End Sub

    Private Sub FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem.Click
        Me.txtRs.Value = 0.13
    End Sub

    Private Sub FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem.Click
        Me.txtRs.Value = 0.04
    End Sub

    Private Sub FlussoTermicoDisendenteLatoInternoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlussoTermicoDisendenteLatoInternoToolStripMenuItem.Click
        Me.txtRs.Value = 0.17
    End Sub

    Private Sub FlussoTermicoDisendenteLatoEsternoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlussoTermicoDisendenteLatoEsternoToolStripMenuItem.Click
        Me.txtRs.Value = 0.04
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Registra runs first so that the check below reads the value just stored in CC. A zero
        ' resistance for an exterior or interior position keeps the dialog open with focus on the
        ' resistance box.
        Me.Registra()
        'controllo sul valore di r se la CC è esterna o interna
        If Me.CC.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Esterno Or Me.CC.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Interno Then
            If CC.RSuperficiale = 0 Then
                MsgBox(My.Resources.Valore_non_accettabile_della_r, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtRs.Focus()
                Exit Sub
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The item order here must match the index mapping 0 to 3 used in Mostra, Registra and the
    ''' handlers. The fourth item exists only when DoppioCalcolo is true, and without it selecting
    ''' index 3 fails silently under On Error Resume Next.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        Me.cmbDove.Items.Add(My.Resources.Esterno)
        Me.cmbDove.Items.Add(My.Resources.Interno)

        Me.cmbDove.Items.Add(StrConv(My.Resources.TERRENO, VbStrConv.ProperCase))
        If TERMOLOG.Archivi.Globale.ilPonte.DoppioCalcolo Then
            Me.cmbDove.Items.Add(My.Resources.zonanr)
        End If
        Me.cmbDove.SelectedIndex = 0
        'inizializzo la combobox delle zone NR
        frmCC.RiempiCombobtrx(Me.cmbAmbienteEsterno)

        Me.chkTZNRLock.CheckBoxImageChecked = TERMOLOG.Archivi.My.Resources.Resources.lock_16
        Me.chkTZNRLock.CheckBoxImageUnChecked = TERMOLOG.Archivi.My.Resources.Resources.unlock_16
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Select Case Me.CC.Posizione
            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Esterno
                Me.cmbDove.SelectedIndex = 0
            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Interno
                Me.cmbDove.SelectedIndex = 1
            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Terreno
                Me.cmbDove.SelectedIndex = 2
            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Znr
                Me.cmbDove.SelectedIndex = 3
        End Select
        Me.txtDescrizione.Text = CC.NomeCondizione
        Me.txtTInt.Value = CC.Temperatura
        ' Setting the lock and the ambient combo each raise handlers that call calcolaTznr. For a
        ' locked index-3 position, the temperature shown is therefore recomputed rather than taken
        ' from CC.
        Me.chkTZNRLock.Checked = TERMOLOG.Archivi.Globale.ilPonte.TemperaturaZnrLocked
        Me.chkMuffa.Checked = CC.Vetro
        Me.cmbAmbienteEsterno.SelectedIndex = TERMOLOG.Archivi.Globale.ilPonte.AmbienteEsterno

        ' In single-direction mode the flow combo is forced to its first entry and disabled,
        ' matching calcolaRs, which ignores it in that mode.
        If TERMOLOG.Archivi.Globale.ilPonte.DirezionePeso = TERMOLOG.Archivi.PontiTermici.E_DIREZIONE_PESO.dp_unidireevlarix Then
            Me.cmbDirezioneFlusso.SelectedIndex = 0
            Me.cmbDirezioneFlusso.Enabled = False
        Else
            Me.cmbDirezioneFlusso.SelectedIndex = CC.DirezioneFlusso
        End If

        Me.txtRs.Text = CC.RSuperficiale
    End Sub

    ''' <summary>
    ''' Registra is the reverse of Mostra. RSuperficiale is assigned from the box's Text, relying on
    ''' implicit conversion, and the shared lock, ambient and temperature values are written only
    ''' for position index 3.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        Select Case Me.cmbDove.SelectedIndex
            Case 0
                CC.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Esterno
            Case 1
                CC.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Interno
            Case 2
                CC.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Terreno
            Case 3
                CC.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.Znr
        End Select

        CC.NomeCondizione = Me.txtDescrizione.Text
        CC.RSuperficiale = Me.txtRs.Text
        CC.Temperatura = Me.txtTInt.Value
        CC.Vetro = Me.chkMuffa.Checked
        If Me.cmbDove.SelectedIndex = 3 Then
            'inizializzo le proprietà globale della zona NR
            TERMOLOG.Archivi.Globale.ilPonte.TemperaturaZnrLocked = Me.chkTZNRLock.Checked
            TERMOLOG.Archivi.Globale.ilPonte.AmbienteEsterno = cmbAmbienteEsterno.SelectedIndex
            TERMOLOG.Archivi.Globale.ilPonte.TemperaturaZnr = Me.txtTInt.Value
        End If
        CC.DirezioneFlusso = Me.cmbDirezioneFlusso.SelectedIndex
    End Sub


    Private Sub frmSingolaCC_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' The Nothing sender tells the handler not to replace the values Mostra has just loaded.
        ' It still updates which controls are enabled.
        Call Mostra()
        Call cmbDove_SelectedIndexChanged(Nothing, Nothing)
        Me.cmbDove.Focus()
    End Sub


    ''' <summary>
    ''' Handles both user changes and the call from Shown. When sender is Nothing, only the terrain
    ''' case and the index-3 recalculation still change the temperature.
    ''' </summary>
    Private Sub cmbDove_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbDove.SelectedIndexChanged
        On Error Resume Next
        Dim Rs As Double
        Dim Interno As Boolean
        Select Case Me.cmbDove.SelectedIndex
            Case 0 'esterno
                ' The default exterior temperature comes from Tmin of the shared object, and the
                ' interior default is 20; both apply only on a real user change.
                If sender IsNot Nothing Then Me.txtTInt.Value = TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tmin
                Interno = False
            Case 1 'interno
                If sender IsNot Nothing Then Me.txtTInt.Value = 20
                Interno = True
            Case 2 'terreno
                Me.txtTInt.Value = TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tmedia
                Rs = 0
            Case 3 'zona nr
                Call calcolaTznr()
                Interno = True
        End Select

        If Me.cmbDove.SelectedIndex <> 2 Then 'terreno
            Rs = calcolaRs(Interno)
        End If
        ' With Interno true the new resistance follows the flow direction combo; in the terrain
        ' case Rs is 0.
        If sender IsNot Nothing Then Me.txtRs.Value = Rs

        FlussoTermicoAscendenteLatoEsternoToolStripMenuItem.Enabled = (cmbDove.SelectedIndex = 0)
        FlussoTermicoDisendenteLatoEsternoToolStripMenuItem.Enabled = (cmbDove.SelectedIndex = 0)
        FlussoTermicoOrizzontaleLatoEsternoToolStripMenuItem.Enabled = (cmbDove.SelectedIndex = 0)

        FlussoTermicoAscendenteLatoInternoToolStripMenuItem.Enabled = (cmbDove.SelectedIndex = 1) Or (cmbDove.SelectedIndex = 3)
        FlussoTermicoDisendenteLatoInternoToolStripMenuItem.Enabled = (cmbDove.SelectedIndex = 1) Or (cmbDove.SelectedIndex = 3)
        FlussoTermicoOrizzontaleLatoInternoToolStripMenuItem.Enabled = (cmbDove.SelectedIndex = 1) Or (cmbDove.SelectedIndex = 3)

        Me.txtRs.Enabled = Me.cmbDove.SelectedIndex <> 2 'terreno
        Label42.Enabled = Me.cmbDove.SelectedIndex = 3 'zona nr
        Me.cmbAmbienteEsterno.Enabled = Me.cmbDove.SelectedIndex = 3
        Me.chkTZNRLock.Enabled = Me.cmbDove.SelectedIndex = 3
        ' Called again so that enabling the temperature box follows the new position and the
        ' current lock state.
        Call chkTZNRLock_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The Boolean argument arrives as a Double, so True becomes -1, and any nonzero value counts
    ''' as true in the If tests. Example: bidirectional mode, interior, flow index 1 gives 0.1. A
    ''' DirezionePeso value that neither case matches returns 0.
    ''' </summary>
    Private Function calcolaRs(interno As Double) As Double
        Select Case TERMOLOG.Archivi.Globale.ilPonte.DirezionePeso
            Case TERMOLOG.Archivi.PontiTermici.E_DIREZIONE_PESO.dp_unidireevlarix
                If interno Then
                    calcolaRs = 0.13
                Else
                    calcolaRs = 0.04
                End If
            Case TERMOLOG.Archivi.PontiTermici.E_DIREZIONE_PESO.dp_bidireevlarix
                If interno Then
                    Select Case cmbDirezioneFlusso.SelectedIndex
                        Case 0
                            calcolaRs = 0.13
                        Case 1
                            calcolaRs = 0.1
                        Case 2
                            calcolaRs = 0.17
                    End Select
                Else
                    calcolaRs = 0.04
                End If
        End Select
    End Function

    Private Sub cmbDirezioneFlusso_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbDirezioneFlusso.SelectedIndexChanged
        On Error Resume Next
        If Me.cmbDove.SelectedIndex <> 2 Then 'terreno
            ' Positions 1 and 3 are treated as interior; the terrain position keeps its disabled
            ' resistance untouched.
            Dim interno As Boolean = (Me.cmbDove.SelectedIndex = 1 Or Me.cmbDove.SelectedIndex = 3)
            Me.txtRs.Value = calcolaRs(interno)
        End If
    End Sub


    ''' <summary>
    ''' Runs only when the lock is checked and the position is index 3. It blends the shared
    ''' interior and exterior temperatures with a factor chosen by the ambient index.
    ''' </summary>
    Public Sub calcolaTznr()
        On Error Resume Next
        Dim fcorr As Double
        If Me.chkTZNRLock.Checked And Me.cmbDove.SelectedIndex = 3 Then
            ' An index outside 0 to 10 leaves fcorr at 0, the same as case 9, and the result is
            ' then the interior temperature.
            Select Case Me.cmbAmbienteEsterno.SelectedIndex
                Case 0
                    fcorr = 0.4
                Case 1
                    fcorr = 0.5
                Case 2
                    fcorr = 0.6
                Case 3
                    fcorr = 0.8
                Case 4
                    fcorr = 0.5
                Case 5
                    fcorr = 0.8
                Case 6
                    fcorr = 1
                Case 7
                    fcorr = 0.9
                Case 8
                    fcorr = 0.7
                Case 9
                    fcorr = 0
                Case 10
                    fcorr = 1
            End Select

            ' Tzone = Tint - (Tint - Text) * fcorr. Example: Tint 20, Text -5, ambient index 2
            ' gives fcorr 0.6, so 20 - 25 * 0.6 = 5.
            Dim tznrlock = TERMOLOG.Archivi.Globale.ilPonte.TemperaturaInterna - (TERMOLOG.Archivi.Globale.ilPonte.TemperaturaInterna - TERMOLOG.Archivi.Globale.ilPonte.TemperaturaEsterna) * fcorr
            Me.txtTInt.Value = tznrlock
        End If
    End Sub

    Private Sub frmSingolaCC_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    End Sub
End Class
