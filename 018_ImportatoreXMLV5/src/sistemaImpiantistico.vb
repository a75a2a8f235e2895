''' <summary>
''' Groups a description with four dettaglioSI entries, each holding only a string array, listaZone.
''' </summary>
Public Class sistemaImpiantistico
    Property descrizione As String
    Property riscaldamento As dettaglioSI
    Property acs As dettaglioSI
    Property raffrescamento As dettaglioSI

    Property ventilazione As dettaglioSI
End Class

Public Class dettaglioSI
    Property listaZone As String()
End Class
