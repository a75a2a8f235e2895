Option Strict Off
Imports BRALEREX
Imports BRALEREX.Libreria
Imports BRALEREX.Archivi
Imports RensaTra
Imports BRALEREX.Archivi.Servizi
Imports BRALEREX.WordProcessor

Namespace BRALEREX.Solare
Public Class clStampaComunita

    ''' <summary>
    ''' Always returns an empty string; no report file is produced.
    ''' </summary>
    Public Shared Function Stampa() As String
        Return String.Empty
    End Function


End Class


End Namespace
