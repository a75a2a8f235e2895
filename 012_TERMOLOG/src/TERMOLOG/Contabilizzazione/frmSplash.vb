Imports TERMOLOG.Archivi

Namespace TERMOLOG.Contabilizzazione

    ''' <summary>
    ''' Defines the <see cref="frmSPLASH" />
    ''' </summary>
    Partial Public NotInheritable Class frmSplash

        ''' <summary>
        ''' Initializes a new instance of the <see cref="frmSplash"/> class.
        ''' </summary>
        Public Sub New()

            ' Chiamata richiesta da Progettazione Windows Form.
            InitializeComponent()

            ' Inserire il codice di inizializzazione dopo la chiamata a InitializeComponent.
            helper.InitFormSplash(Me, PicOrologio, lblModulo, lblNomeModulo)
        End Sub

    End Class

End Namespace
