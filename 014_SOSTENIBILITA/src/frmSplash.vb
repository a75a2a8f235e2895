Imports TERMOLOG.Archivi

Public NotInheritable Class frmSplash
    ''' <summary>
    ''' InitFormSplash runs after InitializeComponent, so the controls it receives already exist.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        helper.InitFormSplash(Me, PicOrologio, lblVersione, lblNomeVersione)

    End Sub

End Class
