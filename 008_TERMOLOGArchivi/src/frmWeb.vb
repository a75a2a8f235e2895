' Opens a maximized, centered window filled by a ctrWeb control and navigates it to the given
' address.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
Public Class frmWeb

    Public Sub New(url As String)
        InitializeComponent()
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.WindowState = FormWindowState.Maximized
        Me.Text = "Logical Web Browser"
        ctrWeb = New ctrWeb
        ctrWeb.Dock = DockStyle.Fill
        Me.Controls.Add(ctrWeb)
        ctrWeb.Naviga(url)

    End Sub

    Private ctrWeb As TERMOLOG.Archivi.ctrWeb

End Class
End Namespace
