''' <summary>
''' Dialog whose single click handler sets DialogResult, copies both checkbox states into the public
''' fields only when btnApri is clicked, then closes.
''' </summary>
Public Class frmEsportaRelXCerX

    Public statoDiFatto As Boolean
    Public RelX As Boolean

    Sub New()
        On Error Resume Next
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' The panel stays disabled while the project's Sostenibilita_TipoIntervento is zero.
        PanelStato.Enabled = (frmMain.ilProgetto.Sostenibilita_TipoIntervento <> 0)
    End Sub

    Private Sub btnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click, btnAnnulla.Click
        On Error Resume Next

        ' btnAnnulla returns No and leaves both fields at their previous values.
        Select Case (sender Is btnAnnulla)
            Case True
                DialogResult = Windows.Forms.DialogResult.No
                Close()
                Exit Sub
        End Select

        DialogResult = Windows.Forms.DialogResult.OK
        statoDiFatto = Me.chkStatoDiFatto.Checked
        RelX = chkL10.Checked
        Close()
    End Sub

End Class
