Imports BRALEREX.Archivi

Namespace TERMOLOG.RetiGas
Partial Public NotInheritable Class frmSplash

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Runs after InitializeComponent, because it uses the controls created there.
        helper.InitFormSplash(Me, PicOrologio, lblModulo, lblNomeModulo)


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub
End Class
End Namespace
