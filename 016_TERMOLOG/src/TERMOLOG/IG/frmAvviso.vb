' Shows a notice text in a dialog and, when OK is pressed, overwrites the file named by the caller
' with "1" if the do-not-show-again box is checked, or with empty text otherwise.
Namespace TERMOLOG.IG
Public Class frmAvviso

    Private Property nomeFile As String = ""

    Public Sub New(ByVal testo As String, _nomeFile As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        LabelX1.Text = testo
        nomeFile = _nomeFile

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With errors resumed, a failed file write is ignored and the dialog still closes with OK.
        On Error Resume Next
        My.Computer.FileSystem.WriteAllText(nomeFile, IIf(chkNonMostrare.Checked, "1", ""), False)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
