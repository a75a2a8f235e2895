Public Class dialog1

    Private CTR1 As New Archivi.ctrInterpretaClipboard

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Controls.Add(CTR1)
        ' Docked to fill, the clipboard control takes the whole client area.
        CTR1.Dock = DockStyle.Fill

    End Sub

    Private Sub dialog1_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
End Class
