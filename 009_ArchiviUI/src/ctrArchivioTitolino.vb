''' <summary>
''' Designer-built control whose Titolo property reads and writes Label2's text directly, storing
''' nothing else.
''' </summary>
Public Class ctrArchivioTitolino
    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

    End Sub
    Public Property Titolo() As String
        Get
            Return Label2.Text
        End Get
        Set(ByVal value As String)
            Label2.Text = value
        End Set
    End Property
End Class
