' Stand-in for LOGICAL_Strumenti.Programma.Archivio: where a project folder keeps its fire-safety report database.
Namespace Programma
    Public Module Archivio
        Public Function RelazioneSCH(ByVal folder As String) As String
            Return IO.Path.Combine(folder, "relazione.sch")
        End Function
    End Module
End Namespace
