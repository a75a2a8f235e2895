''' <summary>
''' The designer only creates the components container.
''' </summary>
Public Class ctrTabella_Illuminazione


    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

End Class
