' Collects a translation offset, DeltaX and DeltaY, from two text boxes that start at 0. Key
' handlers map '.' and ',' to the program's decimal separator and filter keys through a shared
' numeric check. OK and Cancel set DialogResult before closing, so the caller reads the offsets
' after the dialog returns.
Imports TERMOLOG
Imports TERMOLOG.Strumenti

Public Class frmTrasla
    Public Property Modificato As Boolean

    Public Property DeltaX As Double
        Get
            ' Text that IsNumeric rejects, such as an empty box, reads as 0.0 rather than raising
            ' an error.
            Return If(IsNumeric(Me.txtDx.Text), CDbl(Me.txtDx.Text), 0.0)
        End Get
        Set(value As Double)
            Me.txtDx.Text = value
        End Set
    End Property

    Public Property DeltaY As Double
        Get
            Return If(IsNumeric(Me.txtDy.Text), CDbl(Me.txtDy.Text), 0.0)
        End Get
        Set(value As Double)
            Me.txtDy.Text = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione
        InitializeComponent()

        ' Inizializza il form
        InitForm()

    End Sub

    Private Sub frmMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Character codes 46 and 44 are '.' and ','. Either one is rewritten to the separator
        ' returned by Sep_Dec, so both keys enter the same decimal point.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec()) Then
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec())
            End If
        End If
    End Sub

    Private Sub txtAngolo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDy.KeyPress, txtDx.KeyPress
        ' Setting Handled to the helper's result suppresses the key whenever it returns True.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox), Trim(Programma.Sep_Dec))
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmTrasla_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.txtDx.Focus()
    End Sub

    Private Sub InitForm()
        Me.txtDx.Text = 0
        Me.txtDy.Text = 0
    End Sub

    Public Sub New_Load()
    End Sub

    Private Sub Mostra()
    End Sub

    Private Sub Registra()
    End Sub

End Class
