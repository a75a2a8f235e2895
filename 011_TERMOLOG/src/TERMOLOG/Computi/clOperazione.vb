' Represents one arithmetic step: an operator, up to two Single operands and a result.
' operatoreDaStringa turns a text token into an operator, and the constructor sets the operands.
' risolvi must be called before risultato is read, and it uses isBinario to decide whether
' operando2 takes part.
Namespace TERMOLOG.Computi
    Public Class clOperazione

        Public Enum E_OPERATORE
            SOMMA
            DIFFERENZA
            PRODOTTO
            QUOZIENTE
            ABS
            LINK
            VALORE
            RADQ
        End Enum

        Public Property operatore As E_OPERATORE
        Public Property operando1 As Single
        Public Property operando2 As Single
        Public Property risultato As Single

        Public Sub New(ByVal operatore As E_OPERATORE, ByVal operando1 As Single, ByVal operando2 As Single)
            Me.operatore = operatore
            Me.operando1 = operando1
            Me.operando2 = operando2
        End Sub

        ''' <summary>
        ''' Unary operators ignore operando2, and LINK and VALORE both copy operando1 unchanged. The
        ''' arithmetic is done in Single and raises no exception: 7 / 0 gives +Infinity, while 0 / 0
        ''' and the square root of a negative number give NaN.
        ''' </summary>
        Public Sub risolvi()
            If isBinario() Then
                Select Case Me.operatore
                    Case E_OPERATORE.SOMMA : Me.risultato = Me.operando1 + Me.operando2
                    Case E_OPERATORE.DIFFERENZA : Me.risultato = Me.operando1 - Me.operando2
                    Case E_OPERATORE.PRODOTTO : Me.risultato = Me.operando1 * Me.operando2
                    Case E_OPERATORE.QUOZIENTE : Me.risultato = Me.operando1 / Me.operando2
                End Select
            Else
                Select Case Me.operatore
                    Case E_OPERATORE.ABS : Me.risultato = Math.Abs(Me.operando1)
                    Case E_OPERATORE.LINK : Me.risultato = Me.operando1
                    Case E_OPERATORE.VALORE : Me.risultato = Me.operando1
                    ' Math.Sqrt works on Double, so the root is narrowed back to Single; for
                    ' example, √2 is stored as about 1.4142135.
                    Case E_OPERATORE.RADQ : Me.risultato = Math.Sqrt(Me.operando1)
                End Select
            End If

        End Sub

        ''' <summary>
        ''' SOMMA, DIFFERENZA, PRODOTTO and QUOZIENTE are the only binary operators; every other
        ''' value goes to the unary branch.
        ''' </summary>
        Private Function isBinario()
            Select Case Me.operatore
                Case E_OPERATORE.SOMMA, E_OPERATORE.DIFFERENZA, E_OPERATORE.PRODOTTO, E_OPERATORE.QUOZIENTE : Return True
                Case Else : Return False
            End Select
        End Function

        Shared Function operatoreDaStringa(ByVal opr As String) As E_OPERATORE
            ' Matching uses the lowercased text, so "SQRT" and "Riga" also match. Any other text
            ' gives SOMMA: before "(" (e.g. "qta(x)", or "(x" with no name) it passes the operand
            ' through.
            Select Case opr.ToLower
                Case "+" : Return E_OPERATORE.SOMMA
                Case "-" : Return E_OPERATORE.DIFFERENZA
                Case "*" : Return E_OPERATORE.PRODOTTO
                Case "/" : Return E_OPERATORE.QUOZIENTE
                Case "riga" : Return E_OPERATORE.LINK
                Case "radq", "sqrt" : Return E_OPERATORE.RADQ
                Case "abs" : Return E_OPERATORE.ABS
                Case Else : Return E_OPERATORE.SOMMA
            End Select
        End Function

    End Class
End Namespace
