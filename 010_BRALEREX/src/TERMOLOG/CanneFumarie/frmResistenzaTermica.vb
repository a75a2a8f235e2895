' Dialog that wraps the CtrResistenzaCanna1 control. When the form is shown, it passes the Strati
' property to the control and loads it. OK closes with DialogResult.OK only if the control's
' Registra succeeds. While the control has focus, the form's default Enter and Escape buttons are
' removed.
Namespace TERMOLOG.CanneFumarie
Public Class frmResistenzaTermica
    Public Property Strati As Archivi.CanneFumarie.ResistenzaTermica
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        init_Form()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmResistenzaTermica_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Loading happens on Shown rather than in New, so a Strati value set after construction
        ' but before showing still reaches the control.
        Mostra()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' If Registra returns False or throws, registra shows any exception in a message box, and
        ' the dialog stays open with no result set.
        If registra() = False Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub 'OK_Button_Click

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public Sub init_Form()
        On Error Resume Next
    End Sub
    Public Function registra() As Boolean
        Try
            If CtrResistenzaCanna1.Registra = False Then Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
        Return True

    End Function


    Sub Mostra()
        ' Strati must be set before New_Load and Aggiorna. Errors here are reported to the user.
        Try
            CtrResistenzaCanna1.Strati = Strati
            CtrResistenzaCanna1.New_Load()
            CtrResistenzaCanna1.Aggiorna()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub


    Private Sub CtrResistenzaCanna1_Load(sender As Object, e As EventArgs) Handles CtrResistenzaCanna1.Load

    End Sub

    Private Sub CtrResistenzaCanna1_GotFocus(sender As Object, e As EventArgs) Handles CtrResistenzaCanna1.gotFocus
        ' Clearing these lets Enter and Escape reach the embedded control instead of triggering OK
        ' or Cancel. LostFocus restores them.
        Me.AcceptButton = Nothing
        Me.CancelButton = Nothing

    End Sub

    Private Sub CtrResistenzaCanna1_LostFocus(sender As Object, e As EventArgs) Handles CtrResistenzaCanna1.lostFocus
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
    End Sub
End Class
End Namespace
