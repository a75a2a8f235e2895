Imports TERMOLOG.Computi

Namespace TERMOLOG.Computi
''' <summary>
''' Ordered list of operations; the last one's risultato is the formula's result.
''' </summary>
Public Class clFormulaComputo
    Public Property codiceVoce As String
    Public Property operazioni As List(Of clOperazione) = New List(Of clOperazione)
    Public Property risultato As Single = 0

    Public Sub calcola()
        Dim i As Integer

        For i = 0 To operazioni.Count - 1
            If operazioni(i).operatore = clOperazione.E_OPERATORE.LINK Then
                'Se l'op è di tipo LINK devo usare il risultato di altre operazioni, ma ora non le ho risolte...
                ' salto al prossimo step in modo che verranno risolte prima le operazioni, poi in un ciclo si potranno recuperare i dati in ordine
            Else
                'gli altri casi li risolvo subito
                operazioni(i).risolvi()
            End If
            ' With an empty list risultato keeps its previous value; a final LINK is read without
            ' being resolved here.
            If i = operazioni.Count - 1 Then

                risultato = operazioni(i).risultato
            End If
        Next
    End Sub

    Public Sub aggiungiOperazione(operatore As clOperazione.E_OPERATORE, operando1 As Single, operando2 As Single)

        operazioni.Add(New clOperazione(operatore, operando1, operando2))

    End Sub

    ''' <summary>
    ''' clInterprete passes True so a result exists before later lines reference it.
    ''' </summary>
    Public Sub aggiungiOperazione(operazione As clOperazione, Optional risolvi As Boolean = False)
        If risolvi Then
            operazione.risolvi()
        End If
        operazioni.Add(operazione)
    End Sub

End Class
End Namespace
