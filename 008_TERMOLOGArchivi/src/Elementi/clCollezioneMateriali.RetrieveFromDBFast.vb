Namespace Elementi
    ''' <summary>The material list as the structure trees load it (whole rows: they show standard, category, maker and properties), filtered by text, favourites, sync and standard, in the chosen order.</summary>
    Partial Public Class clCollezioneMateriali
        Public Enum E_ORDINA_MATE
            Nome
            Id
            DataModifica
        End Enum

        Public Sub RetrieveFromDBFast(nomeDB As String, trova As String, soloPreferiti As Boolean, solosync As Boolean, ordina As E_ORDINA_MATE, norma As String)
            Dim filtri As New List(Of String)
            Dim parametri As New Dictionary(Of String, Object)
            If trova <> "" Then
                filtri.Add("descrizione LIKE @trova")
                parametri.Add("@trova", "%" & trova & "%")
            End If
            If soloPreferiti Then filtri.Add("preferito=1")
            If solosync Then filtri.Add("sync<>0")
            If norma <> "" Then
                filtri.Add("norma=@norma")
                parametri.Add("@norma", norma)
            End If
            Dim sql As String = "SELECT * FROM Materiali"
            If filtri.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", filtri)
            Select Case ordina
                Case E_ORDINA_MATE.Id : sql &= " ORDER BY Id"
                Case E_ORDINA_MATE.DataModifica : sql &= " ORDER BY datamodifica DESC"
                Case Else : sql &= " ORDER BY descrizione"
            End Select
            Carica(nomeDB, sql, False, parametri)
        End Sub
    End Class
End Namespace
