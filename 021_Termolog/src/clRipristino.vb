''' <summary>
''' Holds one restorable file entry (name, temporary path, last change, preview image and kind), and
''' stringaEstensione maps the kind to its display text, returning "N/D" for values outside the
''' enum.
''' </summary>
Public Class clRipristino
    Public Enum E_ESTENSIONE
        RELX
        CERX
        BONX
    End Enum

    Public Property NomeFile As String
    Public Property PercorsoTemp As String
    Public Property UltimaModifica As Date
    Public Property Immagine As Image
    Public Property Estensione As E_ESTENSIONE

    Public Function stringaEstensione()
        Select Case Estensione
            Case E_ESTENSIONE.RELX : Return "RelX"
            Case E_ESTENSIONE.CERX : Return "CerX"
            Case E_ESTENSIONE.BONX : Return "BonX"
            Case Else : Return "N/D"
        End Select
    End Function
End Class
