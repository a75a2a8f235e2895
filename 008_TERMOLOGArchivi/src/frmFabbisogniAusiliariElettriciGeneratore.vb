''' <summary>
''' A modal dialog for choosing three options (speed mode, activation behaviour and fluid), each
''' exposed as the selected index of its combo box. A caller sets the properties, shows the dialog,
''' checks whether DialogResult is OK and then reads the properties back. The fluid choice rebuilds
''' the activation list, so it must be set before TempoAttivazione.
''' </summary>
Public Class frmFabbisogniAusiliariElettriciGeneratore

    ''' <summary>
    ''' Returns -1 when nothing is selected. Setting an index outside -1 to Items.Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Property TipoVelocita() As Integer
        Get
            Return cmbTipoVelocita.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbTipoVelocita.SelectedIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The valid indices depend on the list that the current fluid loaded. Any later fluid change
    ''' resets this to 0.
    ''' </summary>
    Property TempoAttivazione() As Integer
        Get
            Return cmbTempoAttivazione.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbTempoAttivazione.SelectedIndex = value
        End Set
    End Property

    ''' <summary>
    ''' A change of index runs RadioAcquaAria_CheckedChanged, which replaces the activation items.
    ''' </summary>
    Property Fluido() As Integer
        Get
            Return cmbFluido.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbFluido.SelectedIndex = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Character codes 46 ('.') and 44 (',') are both turned into the program's decimal
        ' separator, so either key types the same character.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec()) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec()
            End If     'il punto sull'input 
        End If     'in alternativa alla virgola
    End Sub

    Private Sub RadioAcquaAria_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        ' Index 0 is water and loads pump wording. Air disables the speed combo and loads fan
        ' wording.
        If cmbFluido.SelectedIndex = 0 Then
            cmbTipoVelocita.Enabled = True
            cmbTempoAttivazione.Items.Clear()
            cmbTempoAttivazione.Items.Add("Arresto della pompa alla fermata del generatore durante il tempo di attivazione dello stesso")
            cmbTempoAttivazione.Items.Add("Pompa sempre in funzione durante il tempo di attivazione del generatore")
        Else
            cmbTipoVelocita.Enabled = False
            cmbTempoAttivazione.Items.Clear()
            cmbTempoAttivazione.Items.Add("Ventilatore sempre in funzione")
            cmbTempoAttivazione.Items.Add("Con arresto del ventilatore a raggiungimento della temperatura prefissata")
        End If

        ' Clear leaves no selection, so the first option is selected again.
        cmbTempoAttivazione.SelectedIndex = 0
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        CaricaCombo()
        ' The handler is attached after CaricaCombo, so the initial fluid selection does not
        ' rebuild the list. The startup wording therefore comes from CaricaCombo.
        AddHandler cmbFluido.SelectedIndexChanged, AddressOf RadioAcquaAria_CheckedChanged
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().


    End Sub

    Private Sub CaricaCombo()

        On Error Resume Next
        cmbTipoVelocita.Items.Clear()
        cmbTipoVelocita.Items.Add("Funzionamento a velocita' costante")
        cmbTipoVelocita.Items.Add("Funzionamento a velocita' variabile")

        cmbTempoAttivazione.Items.Clear()
        cmbTempoAttivazione.Items.Add("Arresto della pompa alla fermata del generatore durante il tempo di attivazione dello stesso")
        cmbTempoAttivazione.Items.Add("Sempre in funzione durante il tempo di attivazione del generatore")

        cmbFluido.Items.Clear()
        cmbFluido.Items.Add("Acqua") '0
        cmbFluido.Items.Add("Aria") '1

        ' The speed and activation combos keep no selection (-1) until the caller sets them.
        cmbFluido.SelectedIndex = 0


    End Sub

End Class
