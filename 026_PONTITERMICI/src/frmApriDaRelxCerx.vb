' Opening a bridge from a project file (.relx/.cerx) rather than from its own .PntX: the dialog lists the bridge files
' (.PntX) in the project's folder and hands back the one chosen (nomeFilePonte); nomeFile is emptied when the user
' gives up, as the caller reads it.
Public Class frmApriDaRelxCerx
    Inherits RensaTra.LogicalForm

    Public Property nomeFile As String = ""
    Public Property nomeFilePonte As String = ""

    Friend WithEvents lstPonti As New ListBox With {.Dock = DockStyle.Fill}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(90, 28)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Size = New Size(90, 28)}

    Public Sub New()
        Text = "Ponti termici del progetto"
        Size = New Size(460, 360)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        pulsanti.Controls.AddRange({Cancel_Button, OK_Button})
        Controls.Add(lstPonti)
        Controls.Add(pulsanti)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub frmApriDaRelxCerx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim cartella As String = IO.Path.GetDirectoryName(nomeFile)
        For Each f In IO.Directory.GetFiles(cartella, "*.PntX")
            lstPonti.Items.Add(IO.Path.GetFileName(f))
        Next
        If lstPonti.Items.Count > 0 Then lstPonti.SelectedIndex = 0
    End Sub

    Private Sub frmApriDaRelxCerx_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If DialogResult = DialogResult.OK AndAlso lstPonti.SelectedItem IsNot Nothing Then
            nomeFilePonte = IO.Path.Combine(IO.Path.GetDirectoryName(nomeFile), lstPonti.SelectedItem.ToString())
        Else
            nomeFile = ""
        End If
    End Sub

    Private Sub lstPonti_DoubleClick(sender As Object, e As EventArgs) Handles lstPonti.DoubleClick
        DialogResult = DialogResult.OK
    End Sub
End Class
