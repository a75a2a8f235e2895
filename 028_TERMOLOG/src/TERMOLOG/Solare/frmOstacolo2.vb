' Dialog for editing a clOstacolo, which the caller assigns to Ostacolo before showing the form.
' On Shown the object is handed to CtrOstacolo1 and loaded. OK asks the control to save and
' returns OK, while Cancel returns Cancel without saving.
Option Strict On
Imports TERMOLOG.Archivi.Solare

Namespace TERMOLOG.Solare
Public Class frmOstacolo2
    Public Property Modificato As Boolean
    Public Property Ostacolo As clOstacolo

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione nella parte successiva a InitializeComponent().
        InitForm()
    End Sub

    Private Sub frmOstacolo2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Registra runs before DialogResult is set, so if it throws, OK is not returned.
        CtrOstacolo1.Registra()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub InitForm()

    End Sub

    Public Sub New_Load()

    End Sub

    Private Sub Mostra()
        ' The control must get the object before New_Load, which loads it.
        CtrOstacolo1.Ostacolo = Ostacolo
        CtrOstacolo1.New_Load()

    End Sub


    Private Sub Registra()

    End Sub


End Class
End Namespace
