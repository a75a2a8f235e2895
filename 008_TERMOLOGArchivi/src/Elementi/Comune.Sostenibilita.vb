Namespace Elementi
Partial Public Class Comune
    ''' <summary>The region's name as 014 compares it (lower case, "valle d'aosta", "trentino - alto adige").</summary>
    Public ReadOnly Property Regione As String
        Get
            Select Case IDRegione
                Case E_ID_REGIONE.Valle_D_Aosta : Return "Valle d'Aosta"
                Case E_ID_REGIONE.Trentino_Alto_Adige : Return "Trentino - Alto Adige"
                Case Else : Return IDRegione.ToString.Replace("_", " ")
            End Select
        End Get
    End Property
End Class
End Namespace
