' Stampa always returns an empty string and produces no document.
Option Strict Off
Imports BRALEREX
Imports BRALEREX.Libreria
Imports TERMOLOG.Archivi
Imports RensaTra
Imports TERMOLOG.Archivi.Servizi
Imports Bralerex.WordProcessor

Namespace TERMOLOG.Solare
Public Class clStampaComunita

    Public Shared Function Stampa() As String
        Return String.Empty
    End Function


End Class


End Namespace
