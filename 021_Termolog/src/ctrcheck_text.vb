' Shows a checkbox whose text box can be edited only while the box is ticked, plus a button that
' fills the text from the phrase archive. The checkbox height grows to fit its wrapped caption.
Imports RensaTra

Public Class ctrcheck_text


    Const HMin As Integer = 20


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().


        Me.txtbox.Enabled = False

    End Sub

    Private Sub chkboxTitolo_CheckedChanged(sender As Object, e As EventArgs) Handles chkboxTitolo.CheckedChanged

        On Error Resume Next


        Me.txtbox.Enabled = Me.chkboxTitolo.Checked

        If Me.txtbox.Enabled = True Then Me.txtbox.Focus()

    End Sub

    ''' <summary>
    ''' Only OK copies the chosen phrase; the dialog is disposed either way.
    ''' </summary>
    Private Sub btnarchivio_Click(sender As Object, e As EventArgs) Handles btnarchivio.Click

        Dim f As New Archivi.frmArchivioTestiNew(False, Archivi.frmArchivioTestiNew.TIPOLOGIA_TESTO.FRAS.ToString)

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then

            txtbox.Text = f.FraseSelezionata

        End If
        f.Dispose()
        f = Nothing
    End Sub

    Private Sub ctrcheck_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        On Error Resume Next

        Dim dimH As Integer = 0

        Using g As Graphics = Me.CreateGraphics
            ' Caption height when wrapped beside the check mark, plus 2, never below HMin; a
            ' 15-pixel line becomes 20.
            dimH = HelperUserControl.HelperTextBox.GetStringHeight(Me.chkboxTitolo.Text, Me.chkboxTitolo.Font, Me.chkboxTitolo.Width - (Me.chkboxTitolo.CheckSignSize.Width + 15), g) + 2
        End Using
        If dimH < HMin Then dimH = HMin

        If Me.chkboxTitolo.Height <> dimH Then
            Me.chkboxTitolo.Height = dimH
        End If

    End Sub

End Class
