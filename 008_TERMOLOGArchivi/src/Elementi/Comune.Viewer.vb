Namespace Elementi
Partial Public Class Comune
    ''' <summary>The region's name from its id (E_ID_REGIONE), as 021's project viewer writes it beside the municipality.</summary>
    Public Shared Function FromIdToRegione(ByVal idRegione As Integer) As String
        Select Case CType(idRegione, E_ID_REGIONE)
            Case E_ID_REGIONE.NonAssegnata : Return ""
            Case E_ID_REGIONE.Valle_D_Aosta : Return "Valle d'Aosta"
            Case E_ID_REGIONE.Trentino_Alto_Adige : Return "Trentino - Alto Adige"
            Case Else : Return CType(idRegione, E_ID_REGIONE).ToString.Replace("_", " ")
        End Select
    End Function
End Class
End Namespace
