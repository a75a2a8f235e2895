Namespace TERMOLOG.Solare
Partial Public NotInheritable Class frmSplash

    ''' <summary>
    ''' The helper call must follow InitializeComponent, which creates the labels and picture it
    ''' receives.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'inizializzo in helper le label ed il picorologio o quant'altro
        Archivi.helper.InitFormSplash(Me, PicOrologio, lblModulo, lblNomeModulo)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
End Namespace
