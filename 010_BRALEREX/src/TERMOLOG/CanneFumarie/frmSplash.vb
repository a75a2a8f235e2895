Imports TERMOLOG.Archivi

Namespace TERMOLOG.CanneFumarie
Public NotInheritable Class frmSplash

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, which creates the controls passed here.
        helper.InitFormSplash(Me, PicOrologio, lblModulo, lblNomeModulo)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
End Namespace
