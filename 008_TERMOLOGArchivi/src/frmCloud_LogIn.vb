''' <summary>
''' Shows the login control in a modal dialog and turns its outcome into a DialogResult: Yes after
''' Loggato, No after Disconnesso, Escape or any other close. The login starts when the form is
''' shown. The form height follows the control's height plus 40.
''' </summary>
Public Class frmCloud_LogIn
    Private pOK As Boolean
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Size = New Size(600, CtrLogIn1.Height + 40)
    End Sub

    Private Sub frmCloud_LogIn_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' pOK is true only after Loggato, so any other close, including the title-bar button,
        ' reports No to the caller.
        If pOK = False Then Me.DialogResult = Windows.Forms.DialogResult.No

    End Sub

    Private Sub frmCloud_LogIn_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.No
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub frmCloud_LogIn_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CtrLogIn1.BloccaProva = False
        CtrLogIn1.EseguiLogIN(True)
    End Sub

    Private Sub CtrLogIn1_Disconnesso() Handles CtrLogIn1.Disconnesso
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub CtrLogIn1_Loggato() Handles CtrLogIn1.Loggato
        ' Set before Close so that FormClosing keeps the Yes result.
        pOK = True
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub CtrLogIn1_Resize(sender As Object, e As EventArgs) Handles CtrLogIn1.Resize
        Me.Height = CtrLogIn1.Height + 40

    End Sub
End Class
