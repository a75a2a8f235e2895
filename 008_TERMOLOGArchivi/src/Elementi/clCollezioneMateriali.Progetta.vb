Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' The material lists of the structure window (021's frm_Progetta): the tree by category with the
    ''' combo of standards, the suggestions around a conductivity and the materials of one type. For a
    ''' glazing (vetro) only surface films (Tipo 0), panes (101) and gas gaps (102) are read; otherwise
    ''' panes and gas gaps are left out.
    ''' </summary>
    Partial Public Class clCollezioneMateriali

        Private Shared Function FiltroVetro(vetro As Boolean) As String
            Return IIf(vetro, "tipo IN (0,101,102)", "tipo NOT IN (101,102)")
        End Function

        ''' <summary>
        ''' The standards of the materials (for the combo after Tutti, Preferiti, Usati); categorie
        ''' receives each category with the number of its materials (as text), by category.
        ''' </summary>
        Public Shared Function GetNorme(connection As SqlCeConnection, nomeDB As String, vetro As Boolean, ByRef categorie As List(Of Tuple(Of String, String))) As List(Of String)
            categorie = New List(Of Tuple(Of String, String))
            Dim c As New List(Of Tuple(Of String, String))
            For Each r As Object() In Righe(connection, nomeDB, "SELECT categoria, COUNT(*) FROM Materiali WHERE categoria<>'' AND " & FiltroVetro(vetro) & " GROUP BY categoria ORDER BY categoria", Nothing)
                c.Add(Tuple.Create(CStr(r(0)), CStr(r(1))))
            Next
            categorie = c
            Dim norme As New List(Of String)
            For Each r As Object() In Righe(connection, nomeDB, "SELECT DISTINCT norma FROM Materiali WHERE norma<>'' AND " & FiltroVetro(vetro) & " ORDER BY norma", Nothing)
                norme.Add(CStr(r(0)))
            Next
            Return norme
        End Function

        ''' <summary>
        ''' The materials of a category as the combo of standards chooses them: indice 1 the
        ''' favourites, 2 those some structure uses, 4 and on the standard norma, else all; cerca
        ''' (when given) must be in the description; ordine is Descrizione, Lambda, Capacità or Ro.
        ''' espandi comes back True when a search found materials here.
        ''' </summary>
        Public Shared Function GetMaterialiDaNorma(connection As SqlCeConnection, nomeDB As String, indice As Integer, categoria As String, norma As String, cerca As String, ordine As String, vetro As Boolean, ByRef espandi As Boolean) As List(Of Materiale)
            On Error Resume Next
            Dim parametri As New Dictionary(Of String, Object) From {{"@cat", categoria}}
            Dim sql As String = "SELECT * FROM Materiali WHERE categoria=@cat AND " & FiltroVetro(vetro)
            Select Case indice
                Case 1 : sql &= " AND preferito=1"
                Case 2 : sql &= " AND idMateriale IN (SELECT idMateriale FROM Struttura_Def)"
                Case Is >= 4
                    sql &= " AND norma=@norma"
                    parametri.Add("@norma", norma)
            End Select
            If cerca <> "" Then
                sql &= " AND descrizione LIKE @cerca"
                parametri.Add("@cerca", "%" & cerca & "%")
            End If
            Select Case ordine
                Case "Lambda" : sql &= " ORDER BY lambda"
                Case "Capacità" : sql &= " ORDER BY [Capacità]"
                Case "Ro" : sql &= " ORDER BY ro"
                Case Else : sql &= " ORDER BY descrizione"
            End Select
            Dim c As New clCollezioneMateriali
            c.Carica(nomeDB, sql, False, parametri)
            espandi = cerca <> "" AndAlso c.Count > 0
            Return New List(Of Materiale)(c)
        End Function

        ''' <summary>
        ''' Up to quanti materials of a category around lambdaCutOff, nearest first: with
        ''' menoIsolanti those of larger conductivity, else those of smaller conductivity. The three
        ''' lists receive names, ids and conductivities in the same order.
        ''' </summary>
        Public Shared Sub GetMaterialiDaCategoriaFiltraSuLambda(nomeDB As String, quanti As Integer, categoria As String, lambdaCutOff As Single, menoIsolanti As Boolean, ByRef nomi As List(Of String), ByRef ids As List(Of Integer), ByRef lambda As List(Of Double))
            nomi = New List(Of String)
            ids = New List(Of Integer)
            lambda = New List(Of Double)
            Dim sql As String = "SELECT descrizione, idMateriale, lambda FROM Materiali WHERE categoria=@cat AND lambda" &
                                IIf(menoIsolanti, ">@l ORDER BY lambda", "<@l ORDER BY lambda DESC")
            For Each r As Object() In Righe(Nothing, nomeDB, sql, New Dictionary(Of String, Object) From {{"@cat", categoria}, {"@l", CDbl(lambdaCutOff)}})
                If nomi.Count >= quanti Then Exit For
                nomi.Add(CStr(r(0)))
                ids.Add(CInt(r(1)))
                lambda.Add(CDbl(r(2)))
            Next
        End Sub

        ''' <summary>
        ''' Names and ids of the materials of type tipo, by description.
        ''' </summary>
        Public Shared Sub GetMaterialiDaTipo(nomeDB As String, tipo As Integer, ByRef nomi As List(Of String), ByRef ids As List(Of Integer))
            nomi = New List(Of String)
            ids = New List(Of Integer)
            For Each r As Object() In Righe(Nothing, nomeDB, "SELECT descrizione, idMateriale FROM Materiali WHERE tipo=@tipo ORDER BY descrizione", New Dictionary(Of String, Object) From {{"@tipo", tipo}})
                nomi.Add(CStr(r(0)))
                ids.Add(CInt(r(1)))
            Next
        End Sub

        ''' <summary>
        ''' The rows of a query whose fields are all set (rows with a NULL field are skipped), on the
        ''' connection given or on one opened (and closed) here.
        ''' </summary>
        Private Shared Function Righe(connection As SqlCeConnection, nomeDB As String, sql As String, parametri As Dictionary(Of String, Object)) As List(Of Object())
            On Error Resume Next
            Dim l As New List(Of Object())
            Dim chiudi As Boolean = connection Is Nothing OrElse connection.State <> ConnectionState.Open
            If chiudi Then connection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                If parametri IsNot Nothing Then
                    For Each p In parametri
                        cmd.Parameters.AddWithValue(p.Key, p.Value)
                    Next
                End If
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    Dim v(r.FieldCount - 1) As Object
                    r.GetValues(v)
                    If Not v.Any(Function(x) IsDBNull(x)) Then l.Add(v)
                End While
                r.Close()
            End Using
            If chiudi Then connection.Close()
            Return l
        End Function
    End Class
End Namespace
