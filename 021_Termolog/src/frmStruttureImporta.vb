''' <summary>
''' Import of structures from CSV data on the clipboard (opened by ctrSELEZIONE_Strutture on Ctrl+V, internal mode
''' only; OK makes the caller redraw the project's structures). The column layout of that CSV is not in the repo:
''' no code writes it and no file shows it, so the form tells the user that the import is not available in this
''' version and returns Cancel, and nothing is written to the project.
''' </summary>
Public Class frmStruttureImporta
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Importa strutture"
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        MsgBox("L'importazione delle strutture da dati CSV negli appunti non è disponibile in questa versione.", MsgBoxStyle.Information, Text)
        DialogResult = DialogResult.Cancel
    End Sub

End Class
