Namespace Controlli
Partial Class LogicalProgress

    ''' <summary>Moves the bar on by valore steps and shows testo, as frmStatusX.Avanza does.</summary>
    Public Sub Avanza(valore As Integer, testo As String)
        Value = Value + valore
        If ModalitaTesto = TipoModalitaTesto.Testo Then Text = testo
    End Sub

End Class
End Namespace
