''' <summary>
''' Export options dialog: OK copies the chkL10 checkbox into RelX and closes with DialogResult OK,
''' while Annulla closes with Cancel and leaves RelX unchanged, which is False on a new form.
''' </summary>
Public Class frmEsporta
    Public RelX As Boolean
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnApri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApri.Click
        RelX = chkL10.Checked
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
