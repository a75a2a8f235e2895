Imports System.Data.SqlServerCe

Namespace Elementi
    Partial Public Class clCollezioneMateriali
        ''' <summary>
        ''' Every material of the report database nomeDB, with all its data (021's structure check reads the
        ''' heat capacity, which the fast read leaves out).
        ''' </summary>
        Public Sub RetrieveFromDBFastRelazione(nomeDB As String)
            Carica(nomeDB, "SELECT * FROM Materiali", False)
        End Sub

        ''' <summary>The material with that IdMateriale, Nothing when the collection lacks it.</summary>
        Public Overloads Function Find(id As Integer) As Materiale
            For i = 0 To Me.Count - 1
                If Me(i).Id = id Then Return Me(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Sets to 0 the heat capacities left NULL in the report database nomeDB, so every reader sees a number.
        ''' </summary>
        Public Shared Sub CorreggiCapacitaNulleRelazione(nomeDB As String)
            Esegui(nomeDB, "UPDATE Materiali SET Capacità=0 WHERE Capacità IS NULL")
        End Sub
    End Class
End Namespace
