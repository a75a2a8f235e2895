' Stand-in for LOGICAL_Strumenti.Programma.FileName: where the program writes a file it only shows.
Namespace Programma
    Public Module FileName
        Public Function NomeFileTemporaneo(ByVal nome As String) As String
            Return IO.Path.Combine(IO.Path.GetTempPath(), nome)
        End Function
    End Module
End Namespace
