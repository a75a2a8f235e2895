Public Class ctrFoto_Capitolo
    Public Capitolo As Archivio.clDocumentazioneFotograficaCapitolo

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Assign Capitolo first; setting Text here fires TextChanged, writing the same value back.
    ''' </summary>
    Public Sub New_Load()
        ' aggiorno le informazioni
        txtDescrizione.Text = Capitolo.Descrizione
    End Sub

    Public Sub Registra()
        'rendo permanenti le informazioni
        Capitolo.Descrizione = txtDescrizione.Text
    End Sub

    Private Sub txtDescrizione_TextChanged(sender As Object, e As EventArgs) Handles txtDescrizione.TextChanged
        ' Each keystroke saves the text into Capitolo.
        Registra()
    End Sub
End Class
