Imports TERMOLOG.Archivi

''' <summary>
''' The main program's splash screen (MyApplication.OnCreateSplashScreen): as in the other programs, 008's helper gives it the
''' splash image, the loading spinner and the version labels.
''' </summary>
Public NotInheritable Class frmSplash
    Inherits System.Windows.Forms.Form

    Private PicOrologio As New System.Windows.Forms.PictureBox With {.Name = "PicOrologio", .TabStop = False}
    Private lblVersione As New System.Windows.Forms.Label With {.Name = "lblVersione"}
    Private lblNomeVersione As New System.Windows.Forms.Label With {.Name = "lblNomeVersione"}

    Public Sub New()
        Me.Name = "frmSplash"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ControlBox = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.DoubleBuffered = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Controls.Add(lblNomeVersione)
        Me.Controls.Add(PicOrologio)
        Me.Controls.Add(lblVersione)

        ' The controls exist before this call: the helper sizes the form first, then places the spinner from its size.
        helper.InitFormSplash(Me, PicOrologio, lblVersione, lblNomeVersione)
    End Sub

End Class
