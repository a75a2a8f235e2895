Imports System.Data.SqlServerCe

Namespace Elementi

    ''' <summary> Writes one column of one archive row, for the archives that share these setters. </summary>
    Public Class clCollezioneGenerica

        Public Enum E_TIPO
            FINESTRA
            PRECALCOLATA
            GENERATORE
            OPACA = 3
        End Enum

        Private Shared Function Tabella(tipo As E_TIPO) As String()
            Select Case tipo
                Case E_TIPO.FINESTRA : Return {"Finestre", "IdFinestra", "DescrizioneS"}
                Case E_TIPO.PRECALCOLATA : Return {"Precalcolate", "id", "Descrizione"}
                Case E_TIPO.OPACA : Return {"Struttura", "idStruttura", "descrizione"}
                Case Else : Return {"Caldaie", "id", "Descrizione"}
            End Select
        End Function

        Private Shared Sub Aggiorna(nomeDB As String, id As Integer, tipo As E_TIPO, colonna As String, valore As Object)
            On Error Resume Next
            Dim t() As String = Tabella(tipo)
            If colonna Is Nothing Then colonna = t(2)
            Dim cn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd As SqlCeCommand = cn.CreateCommand
                cmd.CommandText = String.Format("UPDATE {0} SET {1}=@v WHERE {2}=@id", t(0), colonna, t(1))
                cmd.Parameters.AddWithValue("@v", valore)
                cmd.Parameters.AddWithValue("@id", id)
                cmd.ExecuteNonQuery()
            End Using
            cn.Close()
        End Sub

        Public Shared Sub SetColore(nomeDB As String, id As Integer, colore As Integer, tipo As E_TIPO)
            Aggiorna(nomeDB, id, tipo, "ColoreFill", colore)
        End Sub

        Public Shared Sub SetCodice(nomeDB As String, id As Integer, codice As String, tipo As E_TIPO)
            Aggiorna(nomeDB, id, tipo, "Codice", If(codice, ""))
        End Sub

        Public Shared Sub SetNome(nomeDB As String, id As Integer, nome As String, tipo As E_TIPO)
            Aggiorna(nomeDB, id, tipo, Nothing, If(nome, ""))
        End Sub

        Public Shared Sub SetPercorso(nomeDB As String, id As Integer, percorso As String, tipo As E_TIPO)
            Aggiorna(nomeDB, id, tipo, "Percorso", If(percorso, ""))
        End Sub

        Public Shared Sub SetPreferito(nomeDB As String, id As Integer, preferito As Boolean, tipo As E_TIPO)
            Aggiorna(nomeDB, id, tipo, "Preferito", preferito)
        End Sub

    End Class

End Namespace
