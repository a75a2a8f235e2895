''' <summary>
''' Dati di una licenza confermata dal server delle licenze: scadenza, versione del pacchetto,
''' prova (trial), moduli acquistati (un bit per modulo) e caratteri di scorta (il carattere 10 a "1" = GREEN).
''' </summary>
Public Class cl_Record
    Public scadenza As Date
    Public versione As Integer
    Public trial As Boolean
    Public moduliBin As Byte() = New Byte(1) {}
    Public scorta As String = ""
End Class
