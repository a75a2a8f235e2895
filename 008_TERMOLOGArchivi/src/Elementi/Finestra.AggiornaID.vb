' Writes a window record and its associations to a SQL Server CE database. writeOnDB hands the
' main row to an overload that takes a connection; if that overload returns id 0, the next free id
' (MAX(IDFINESTRA)+1) is assigned to the row with the matching GUID. It then replaces every
' Finestre_Associazioni row for that id with the object's current list. AggiornaID sets the id of
' the row with a given GUID on its own. A connection is opened here only when the caller passes
' none, and only that connection is closed at the end.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi.Elementi


    Partial Public Class Finestra
        Inherits Base
        Implements Xml.Serialization.IXmlSerializable
        Implements ICloneable



        ''' <summary>
        ''' A null GUID is sent as an empty string. Exceptions are caught and discarded, so the
        ''' caller gets no sign of whether any row changed.
        ''' </summary>
        Public Sub AggiornaID(connection As SqlCeConnection, id As Integer, GUID As String)
            Using command As SqlCeCommand = connection.CreateCommand
                Try
                    command.CommandText = "UPDATE Finestre SET [idFinestra]=@id WHERE [GUID]=@guid"
                    command.Parameters.AddWithValue("@id", id)
                    command.Parameters.AddWithValue("@guid", If(GUID, String.Empty))
                    command.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End Using
        End Sub


        ' ------------------------ Creazione tabella SUL DB:  ------------------------
        Public Function writeOnDB(_nomeDb_ As String, Optional CercaPerGUID As Boolean = False, Optional NonModificareData As Boolean = False, Optional forzaID As Boolean = False, Optional connection As SqlCeConnection = Nothing) As Boolean
            _NomeDB = _nomeDb_
            ' True when the target database name equals Programma.Nome_db, compared
            ' case-insensitively.
            _LavoroSuArchivio = (_NomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower)


            Dim ris As String = ""

            Dim chiudiconnessione As Boolean

            ' A connection supplied by the caller is left open; one obtained here is flagged so
            ' the Finally block closes it.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(_nomeDb_)
                chiudiconnessione = True
            End If
            ' Returns False without writing anything when no usable open connection is available.
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return False

            Dim ritorno As Boolean = True

            Using command As SqlCeCommand = connection.CreateCommand
                Try

                    ' The overload writes the main row and returns its id; 0 means no id was
                    ' assigned yet.
                    Dim id As Integer = writeOnDB(connection, CercaPerGUID, NonModificareData)
                    If id = 0 Then
                        command.CommandText = "SELECT MAX(IDFINESTRA) as MassimoID FROM Finestre"
                        Dim read As SqlCeDataReader = command.ExecuteReader
                        If read.Read Then
                            ' For example, if the current maximum is 41, the new id is 42.
                            id = CType(read(0), Integer)
                            id += 1
                        End If
                        read.Close()
                        If id > 0 Then
                            command.CommandText = "UPDATE Finestre SET [idFinestra]=@id WHERE [GUID]=@guid"
                            command.Parameters.AddWithValue("@id", id)
                            command.Parameters.AddWithValue("@guid", If(GUID, String.Empty))
                            command.ExecuteNonQuery()
                            ' The parameters are cleared so the same command can run the
                            ' parameterless statements that follow.
                            command.Parameters.Clear()
                        End If
                    End If
                    ' The id is stored on the object first, because the association rows below are
                    ' keyed by it.
                    Me.Id = id

                    ' --- Traccia sul Db:
                    If Not Me.Finestre_Associazioni Is Nothing Then
                        ' Delete-then-insert replaces the whole association set. A Nothing list
                        ' leaves the existing rows untouched.
                        command.CommandText = "DELETE FROM Finestre_Associazioni WHERE IdFinestra = " & Id
                        command.ExecuteNonQuery()

                        Dim Sb As New System.Text.StringBuilder
                        For hhh As Integer = 0 To Me.Finestre_Associazioni.Count - 1
                            With Me.Finestre_Associazioni(hhh)
                                Sb.Clear()
                                Sb.Append("INSERT INTO Finestre_Associazioni (idfinestra,L,H,deltaH,deltaHBar,tipostruttura,idstruttura,posizione,automatico) VALUES (")
                                Sb.Append(Id)
                                Sb.Append(",")
                                ' Str always uses a period as the decimal separator, so the
                                ' numeric literals do not depend on the current culture.
                                Sb.Append(Str(.Lunghezza))
                                Sb.Append(",")
                                Sb.Append(Str(.Altezza))
                                Sb.Append(",")
                                Sb.Append(Str(.DeltaH))
                                Sb.Append(",")
                                Sb.Append(Str(.DeltaHBar))
                                Sb.Append(",")
                                Sb.Append(Str(.Tipo))
                                Sb.Append(",")
                                Sb.Append(Str(.IDStruttura))
                                Sb.Append(",")
                                Sb.Append(Str(.Posizione))
                                Sb.Append(",")
                                Sb.Append(IIf(.Automatico, "1", "0"))
                                Sb.Append(")")
                                command.CommandText = Sb.ToString
                                command.ExecuteNonQuery()
                            End With
                        Next

                    End If


                Catch ex As Exception
                    ' The error is logged and the method returns False. Statements that ran before
                    ' the error are not undone, because no transaction is used.
                    Strumenti.LogWriter.Log.WriteException(ex)
                    ritorno = False
                Finally
                    If chiudiconnessione Then connection.Close()
                End Try

            End Using

            Return ritorno

        End Function

    End Class

End Namespace
