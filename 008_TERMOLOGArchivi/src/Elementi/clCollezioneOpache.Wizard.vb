Imports System.Data.SqlServerCe

Namespace Elementi
    ' What the structures wizard of part 024 asks of the collection: a code no row uses yet, and the saving of a new element.
    Partial Public Class clCollezioneOpache
        ''' <summary>
        ''' Returns codice, or codice followed by formato filled with 1, 2 ... (".1", ".2" for ".{0}"), the first that no
        ''' row of tabella uses yet (compared without case).
        ''' </summary>
        Public Shared Function GetCodiceUnivoco(nomeDB As String, codice As String, formato As String, tabella As String, Optional connection As SqlCeConnection = Nothing) As String
            On Error Resume Next
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                destroy = True
            End If
            Dim codici As New HashSet(Of String)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = String.Format("SELECT codice FROM {0}", tabella)
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    If Not IsDBNull(r(0)) Then codici.Add(CStr(r(0)).ToLower)
                End While
                r.Close()
            End Using
            If destroy Then connection.Close()
            Dim ris As String = codice
            Dim i As Integer = 0
            While codici.Contains(ris.ToLower)
                i += 1
                ris = codice & String.Format(formato, i)
            End While
            Return ris
        End Function

        ''' <summary>
        ''' Saves the new element with its layers into the database nomeDB (through connection when given) and gives back
        ''' its id. Each layer points at the material of nomeDB that has its GUID (the archive and the report database
        ''' number their materials each in their own way).
        ''' </summary>
        Public Shared Sub IniettaElementoLocale(opaca As Opaca, nomeDB As String, ByRef id As Integer, Optional connection As SqlCeConnection = Nothing)
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                destroy = True
            End If
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT IdMateriale FROM Materiali WHERE [GUID]=@g"
                For Each mat In opaca.Materiali
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@g", mat.GUID)
                    Dim idMateriale = cmd.ExecuteScalar
                    If idMateriale IsNot Nothing AndAlso Not IsDBNull(idMateriale) Then mat.Id = CInt(idMateriale)
                Next
            End Using
            opaca.writeOnDB(nomeDB, True, False, False, connection)
            id = opaca.Id
            If destroy Then connection.Close()
        End Sub

        ''' <summary>
        ''' Gives the project database nomeDB the version records (Versione) of the general archive that it lacks, so the
        ''' main program finds it up to date.
        ''' </summary>
        Public Shared Sub SettaVersiPerBRALEREX(nomeDB As String, Optional connection As SqlCeConnection = Nothing)
            On Error Resume Next
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                destroy = True
            End If
            Dim presenti As New HashSet(Of Integer)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT NrVersione FROM Versione"
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    presenti.Add(CInt(r(0)))
                End While
                r.Close()
            End Using
            Dim archivio As SqlCeConnection = clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_db)
            Using cmdA As SqlCeCommand = archivio.CreateCommand, cmdR As SqlCeCommand = connection.CreateCommand
                cmdA.CommandText = "SELECT NrVersione, Commento, Data FROM Versione"
                cmdR.CommandText = "INSERT INTO Versione (NrVersione, Commento, Data) VALUES (@n, @c, @d)"
                Dim r As SqlCeDataReader = cmdA.ExecuteReader
                While r.Read
                    If presenti.Contains(CInt(r(0))) Then Continue While
                    cmdR.Parameters.Clear()
                    cmdR.Parameters.AddWithValue("@n", r(0))
                    cmdR.Parameters.AddWithValue("@c", r(1))
                    cmdR.Parameters.AddWithValue("@d", r(2))
                    cmdR.ExecuteNonQuery()
                End While
                r.Close()
            End Using
            archivio.Close()
            If destroy Then connection.Close()
        End Sub
    End Class
End Namespace
