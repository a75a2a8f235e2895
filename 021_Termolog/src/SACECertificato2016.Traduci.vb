' Maps Italian descriptions of building-envelope elements (walls, base floors, roofs and window
' frames) to integer codes, with one Select Case per element kind. Each function compares the
' whole input string against its literal labels and returns that label's code, or 0 when nothing
' matches. The functions share no state, so they can be called in any order.
Partial Public Class SACECertificato2016
    Private Function TraduciOpacheVerticali(ByVal stringa As String) As Integer
        Select Case stringa
            Case "Altro" : Return 1
            ' This label ends with a space, so "Struttura prefabbricata" without it gets 0 here,
            ' unlike in the base and roof tables.
            Case "Struttura prefabbricata " : Return 8
            Case "Pannelli sandwich" : Return 9
            Case "Muratura in mattoni pieni" : Return 10
            Case "Muratura in mattoni semipieni o tufo" : Return 11
            Case "Muratura in blocchi forati" : Return 12

            Case "Muratura con intercapedine d'aria non ventilata" : Return 13
            Case "Muratura con isolamento termico" : Return 14
        End Select
        ' Nothing converts to 0 for an Integer, so unknown, empty or Nothing input returns 0, a
        ' code no label uses.
        Return Nothing
    End Function
    Private Function TraduciOpacheBasamento(ByVal stringa As String) As Integer
        Select Case stringa
            Case "Altro" : Return 1
            Case "Solaio in laterocemento" : Return 2
            Case "Struttura prefabbricata" : Return 3
            Case "Verso ambiente riscaldato" : Return 4
            Case "Solaio in cemento" : Return 5
        End Select
        Return Nothing
    End Function
    Private Function TraduciOpacheCopertura(ByVal stringa As String) As Integer
        Select Case stringa
            Case "Altro" : Return 1
            Case "Solaio in laterocemento" : Return 2
            Case "Tetto in legno" : Return 3
            Case "Tetto ventilato" : Return 4
            Case "Struttura prefabbricata" : Return 5
            ' "Verso ambiente riscaldato" gets 6 here but 4 in the base table, so a code has
            ' meaning only within its own table.
            Case "Verso ambiente riscaldato" : Return 6
        End Select
        Return Nothing
    End Function
    Private Function TraduciSerramenti(ByVal stringa As String) As Integer
        Select Case stringa
            Case "Altro" : Return 1
            Case "Metallo + vetrosingolo" : Return 2
            Case "Metallo + vetrocamera" : Return 3
            Case "Metallo Taglio Termico + vetrocamera" : Return 4
            Case "Metallo Taglio Termico + vetrobassoemissivo" : Return 5
            Case "Legno + vetrosingolo" : Return 6
            Case "Legno + vetrocamera" : Return 7
            Case "Legno + vetrobassoemissivo" : Return 8
            Case "PVC + vetrosingolo" : Return 9
            Case "PVC + vetrocamera" : Return 10
            Case "PVC + vetrobassoemissivo" : Return 11
        End Select
        Return Nothing
    End Function

End Class
