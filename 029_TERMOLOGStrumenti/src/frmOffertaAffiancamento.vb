''' <summary>
''' The offer of the Servizio di affiancamento tecnico (see frmOffertaServizio).
''' </summary>
Public Class frmOffertaAffiancamento
    Inherits frmOffertaServizio

    Public Sub New(ByVal chiamante As String)
        MyBase.New("Servizio di affiancamento tecnico", "Un tecnico ti affianca nell'uso del programma sul tuo lavoro, in collegamento remoto.", "AFFIANCAMENTO", chiamante)
    End Sub

    Public Shared Sub Affiancamento(ByVal chiamante As String)
        Using f As New frmOffertaAffiancamento(chiamante)
            f.ShowDialog()
        End Using
    End Sub

End Class
