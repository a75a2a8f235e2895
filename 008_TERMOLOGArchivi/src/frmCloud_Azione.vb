''' <summary>
''' Dialog that shows a log name with its cloud and local timestamps, flags whichever is newer, and
''' reports the user's choice as OK or Cancel through DialogResult.
''' </summary>
Public Class frmCloud_Azione

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New(nome As String, dataremota As DateTime, datalocale As DateTime)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Each label's designer text holds a placeholder token that is replaced here, and both
        ' dates use a day-first 24-hour format.
        LabelNome.Text = LabelNome.Text.Replace("[lognome]", nome)
        LabelDataCloud.Text = LabelDataCloud.Text.Replace("[logdata1]", Format(dataremota, "dd/MM/yyyy HH:mm:ss"))
        LabelDataTermolog.Text = LabelDataTermolog.Text.Replace("[logdata2]", Format(datalocale, "dd/MM/yyyy HH:mm:ss"))

        ' When the timestamps are equal, neither label is marked.
        If dataremota < datalocale Then
            LabelDataTermolog.Text += My.Resources._più_recente
        ElseIf dataremota > datalocale Then
            LabelDataCloud.Text += My.Resources._più_recente
        End If
    End Sub

End Class
