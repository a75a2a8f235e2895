' Turns a count of found elements, given as numeric text, into an Italian import status message; a
' zero count reads as fatal or merely incomplete depending on grave.
Imports TERMOLOG.Log
Imports System.Xml.Serialization

Namespace TERMOLOG.IG
Partial Public Class Helper_gbXML
    Private Shared Function giudizio(ByVal numero As String, ByVal grave As Boolean) As String
        ' Non-numeric text makes CDbl throw InvalidCastException; the plural message echoes the
        ' original string, not the parsed number.
        If CDbl(numero) = 0 Then
            If grave Then
                Return "Nessun elemento: importazione impossibile"
            Else
                Return "Nessun elemento: importazione potenzialmente incompleta"
            End If
        ElseIf CDbl(numero) = 1 Then
            Return "OK: trovato 1 elemento"
        Else
            Return String.Format("OK: trovati {0} elementi", numero.ToString)
        End If
    End Function
End Class
End Namespace
