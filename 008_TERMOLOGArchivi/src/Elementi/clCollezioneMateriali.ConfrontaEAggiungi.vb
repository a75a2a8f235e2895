Namespace Elementi
    Partial Public Class clCollezioneMateriali
        ''' <summary>
        ''' The material of the collection with the same description, type, lambda and density as mat (the
        ''' match ConfrontaMateriale makes in the database); when there is none, mat is written to nomeDB and
        ''' added to the collection. A copy is returned, so the caller may set its thickness without touching
        ''' the entry later layers are matched against.
        ''' </summary>
        Public Shared Function ConfrontaMaterialeEAggiungi(mat As Materiale, collezione As clCollezioneMateriali, nomeDB As String) As Materiale
            For Each m As Materiale In collezione
                If m.Nome = mat.Nome AndAlso m.Tipo = mat.Tipo AndAlso m.Lambda = mat.Lambda AndAlso m.Ro = mat.Ro Then
                    Return CType(m.Clone, Materiale)
                End If
            Next
            mat.writeOnDB(nomeDB)
            collezione.Add(mat)
            Return CType(mat.Clone, Materiale)
        End Function
    End Class
End Namespace
