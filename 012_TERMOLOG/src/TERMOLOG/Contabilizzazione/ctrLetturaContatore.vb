Option Strict Off
Option Explicit On
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Decimali
Imports TERMOLOG.Archivi.Contabilizzazione
Namespace TERMOLOG.Contabilizzazione
Public Class ctrLetturaContatore

    Public Event Registrato(ByVal guid As String)
    Private pLettura As TERMOLOG.Archivi.Contabilizzazione.LetturaContatoreCalore


    Public Property Lettura() As TERMOLOG.Archivi.Contabilizzazione.LetturaContatoreCalore
        Get
            Lettura = pLettura
        End Get
        Set(ByVal Value As TERMOLOG.Archivi.Contabilizzazione.LetturaContatoreCalore)
            '@@ - 05.04.05
            'gestione errore: senza oggetti vuoti non si apre la periferica nuove
            On Error Resume Next
            pLettura = Value
            ' Nothing is stored, and the bindings and unit labels keep their previous state.
            If pLettura Is Nothing Then Exit Property

            SetBinding(txtL1, "Text", pLettura, "L1")
            SetBinding(txtL2, "Text", pLettura, "L2")
            SetBinding(txtConsumo, "Text", pLettura, "Qct")

            lblUm1.Text = pLettura.UM
            lblUm2.Text = pLettura.UM
            lblUm3.Text = pLettura.UM
            lblUm4.Text = pLettura.UM
        End Set
    End Property


    Dim pEsci As Boolean = True
    Dim pModificato As Boolean

    Public Property Modificato() As Boolean
        Get
            Modificato = pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub

    Private Sub ctrlettura_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Mostra()
    End Sub

    ''' <summary>
    ''' Keys the helper rejects are dropped, but Modificato is still set for them.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtL1.KeyPress, txtL2.KeyPress, txtDelta.KeyPress, txtConsumo.KeyPress
        e.Handled = txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, Microsoft.VisualBasic.Trim(Sep_Dec))
        Modificato = True
    End Sub

    ''' <summary>
    ''' txtConsumo is not in this list, so writing it from Calcola does not trigger another
    ''' recalculation.
    ''' </summary>
    Private Sub txtL1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtL1.TextChanged, txtL2.TextChanged, txtDelta.TextChanged
        Calcola()
    End Sub

    Private Sub initForm()
        Me.BackColor = System.Drawing.Color.White
    End Sub

    Public Sub New_Load()
        pEsci = True
        Mostra()
    End Sub

    ''' <summary>
    ''' Copies the typed texts into Lettura and stores Qct as L2 minus L1, without the delta. A step
    ''' that fails is skipped, which includes every step while Lettura is Nothing.
    ''' </summary>
    Private Sub Mostra()
        '@@ - 05.04.05
        'gestione errore: senza oggetti vuoti non si apre la periferica nuove
        On Error Resume Next
        Lettura.L1 = txtL1.Text
        Lettura.L2 = txtL2.Text
        Lettura.L2N = txtDelta.Text
        Lettura.Qct = Lettura.L2 - Lettura.L1
        pEsci = False
        Modificato = False


    End Sub

    ''' <summary>
    ''' Controlla always returns True, so this always returns True and raises Registrato with an
    ''' empty string.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Not Controlla() Then Return False

        'allineo i valori di L e delta per l'utente
        '@@ - 02.08.05
        'il linkage strumenti mette insieme diverse cose
        'che vanno corrette a caso per caso
        txtL1.Text = Lettura.L1
        txtL2.Text = Lettura.L2
        txtDelta.Text = Lettura.L2N

        Modificato = False
        'ritorno sempre vero
        Registra = True
        RaiseEvent Registrato("")
    End Function

    Private Function Controlla()
        On Error Resume Next
        'Non fare nessun controllo. Tutti i valori sono corretti
        Return True
    End Function

    Public Sub SetFocus()
        Me.txtL1.Focus()
    End Sub


    ''' <summary>
    ''' Each text is converted to Single with On Error Resume Next, so a conversion that fails
    ''' leaves that value at 0. Example: L1 100, L2 150, delta 5 gives "55.00" (N2 in the current
    ''' culture). If L2 is below L1, the previous consumption is left as shown.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next


        Dim pp As Single = txtL1.Text
        Dim pa As Single = txtL2.Text
        Dim pd As Single = txtDelta.Text

        'test valore minore
        If pa < pp Then
            Return
        End If

        '@@ - 09.10.04 - visualizzo consumo contatore senza delta == consumo
        txtConsumo.Text = (pa - pp + pd).ToString("N2")

    End Sub

End Class
End Namespace
