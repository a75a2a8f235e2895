Namespace Excel
Partial Public Class CSVReader

    ''' <summary> nome della colonna in stile Excel: 1 = A, 26 = Z, 27 = AA </summary>
    Shared Function GetColumnName(index As UInteger) As String
        Dim nome As String = ""
        While index > 0
            index -= 1UI
            nome = Chr(65 + CInt(index Mod 26UI)) & nome
            index \= 26UI
        End While
        Return nome
    End Function

End Class
End Namespace
