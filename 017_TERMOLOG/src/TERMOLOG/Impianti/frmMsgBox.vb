Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Public Class frmMsgBox
    Public Sub New(ByVal msg As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LabelX1.Text = msg
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Sub Registra()

        On Error Resume Next
        ' Checked means "don't show again", so the flag is stored inverted. Any error here or in
        ' Salva is skipped, and OK still closes.
        opzioniGenerali.impianti.WarnVerificaTerminali = Not CheckBoxX1.Checked

        opzioniNew.Salva()
    End Sub
End Class
End Namespace
