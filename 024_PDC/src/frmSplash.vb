' Builds the splash form, then gives it to a shared helper along with its picture and two labels.
Imports TERMOLOG.Archivi

Partial Public NotInheritable Class frmSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Must follow InitializeComponent, which creates the controls passed here.
        helper.InitFormSplash(Me, Me.PicOrologio, Me.lblVersione, Me.lblNomeVersione)

    End Sub

End Class
