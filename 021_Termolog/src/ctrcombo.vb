''' <summary>
''' A caption label above a drop-down list, with layout set in the designer only.
''' </summary>
Public Class ctrcombo

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub


End Class
