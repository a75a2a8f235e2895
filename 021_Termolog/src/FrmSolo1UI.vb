''' <summary>
''' Confirmation dialog headed with the technical-report printing text; it has no control box, and
''' the Si button closes it with OK.
''' </summary>
Public Class FrmSolo1UI
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Me.Ctrcombo1.lblTitolo.Text = My.Resources.Stampa_della_relazione_tecnica
        Me.ControlBox = False
    End Sub

    Private Sub ButtonSi_Click(sender As Object, e As EventArgs) Handles ButtonSi.Click
        On Error Resume Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
