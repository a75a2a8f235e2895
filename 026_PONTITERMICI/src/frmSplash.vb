Imports BRALEREX

Public NotInheritable Class frmSplash

    ''' <summary>
    ''' The helper needs the designer-created controls, so it runs after InitializeComponent.
    ''' </summary>
    Public Sub New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        TERMOLOG.Archivi.helper.InitFormSplash(Me, PicOrologio, lblModulo, lblNomeModulo)

    End Sub

End Class
