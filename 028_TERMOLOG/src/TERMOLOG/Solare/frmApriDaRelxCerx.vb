' Opening the photovoltaic project from a main-program project (.relx/.cerx) rather than from its own .SlrY: the dialog
' reads the project's data (progettocorrente.xml) and building (ignew.xml) from the project file into pProgetto and
' pEdificio, lists the photovoltaic projects (.SlrY) in its folder and hands back the one chosen (nomeFilePonte); when
' the user gives up it hands back neither, as the caller reads them.
Namespace TERMOLOG.Solare
Public Class frmApriDaRelxCerx
    Inherits RensaTra.LogicalForm

    Public Property nomeFile As String = ""
    Public Property nomeFilePonte As String = ""
    Public Property pEdificio As TERMOLOG.Archivi.Edificio.Edificio
    Public Property pProgetto As TERMOLOG.Archivi.clProgetto

    Friend WithEvents lstFile As New ListBox With {.Dock = DockStyle.Fill}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(90, 28)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Size = New Size(90, 28)}

    Public Sub New()
        Text = "Solare fotovoltaico del progetto"
        Size = New Size(460, 360)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        pulsanti.Controls.AddRange({Cancel_Button, OK_Button})
        Controls.Add(lstFile)
        Controls.Add(pulsanti)
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub frmApriDaRelxCerx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        For Each f In IO.Directory.GetFiles(IO.Path.GetDirectoryName(nomeFile), "*.SlrY")
            lstFile.Items.Add(IO.Path.GetFileName(f))
        Next
        If lstFile.Items.Count > 0 Then lstFile.SelectedIndex = 0
    End Sub

    Private Sub frmApriDaRelxCerx_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If DialogResult <> DialogResult.OK OrElse lstFile.SelectedItem Is Nothing Then Exit Sub
        nomeFilePonte = IO.Path.Combine(IO.Path.GetDirectoryName(nomeFile), lstFile.SelectedItem.ToString())
        Dim cartella As String = IO.Path.Combine(IO.Path.GetTempPath(), "relx_" & System.Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        TERMOLOG.Strumenti.Zip.DecomprimiSingoloFile(cartella, nomeFile, "progettocorrente.xml")
        TERMOLOG.Strumenti.Zip.DecomprimiSingoloFile(cartella, nomeFile, "ignew.xml")
        pProgetto = New TERMOLOG.Archivi.clProgetto(cartella).Carica()
        pEdificio = New TERMOLOG.Archivi.Edificio.Edificio(True)
        pEdificio.Carica(IO.Path.Combine(cartella, "ignew.xml"))
    End Sub

    Private Sub lstFile_DoubleClick(sender As Object, e As EventArgs) Handles lstFile.DoubleClick
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
