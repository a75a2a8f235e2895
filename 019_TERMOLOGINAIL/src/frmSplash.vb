''' <summary>The program's splash screen: its name and version, shown while the main window loads.</summary>
Public NotInheritable Class frmSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(420, 160)
        BackColor = Color.White
        Controls.Add(New Label With {.Text = "INAIL - Raccolta R" & vbCrLf & "Versione " & My.Application.Info.Version.ToString, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Segoe UI", 14, FontStyle.Bold)})
    End Sub
End Class
