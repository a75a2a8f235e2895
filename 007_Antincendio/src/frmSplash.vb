Imports TERMOLOG.Archivi

Public NotInheritable Class frmSplash
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Runs after InitializeComponent so the controls passed in already exist.
        helper.InitFormSplash(Me, PicOrologio, lblModulo, lblNomeModulo)
    End Sub
End Class
