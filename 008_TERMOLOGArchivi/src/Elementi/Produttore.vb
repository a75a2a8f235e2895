' Loads and saves a producer record (company name, phone, fax, email, website) through
' DAProduttore, on top of the shared fields handled by ElementoBase. RetrieveFromDb fetches one
' row and hands it to RecuperaDatiFromRow, which maps columns onto the properties. WriteOnDB fills
' the command parameters supplied by DAProduttore, then inserts when ID is 0 or updates otherwise.
' Both paths report success as a Boolean and log exceptions rather than raising them.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti.LogWriter

Namespace Elementi
    Public Class Produttore
        Inherits ElementoBase

        Public Property RagioneSociale As String = ""
        Public Property Telefono As String = ""
        Public Property Fax As String = ""
        Public Property Email As String = ""
        Public Property Sito As String = ""

        Public Sub New()
            MyBase.New("IDProduttore")
        End Sub
        Public Function RetrieveFromDb(IDProduttore As Integer, nomeDB As String) As Boolean
            ' If GetProduttore raises an error, the assignment is skipped, row stays Nothing and
            ' the call returns False.
            On Error Resume Next

            Dim row As DataRow = DAProduttore.GetProduttore(nomeDB, IDProduttore)

            Return RecuperaDatiFromRow(row)
        End Function

        Private Function RecuperaDatiFromRow(row As DataRow) As Boolean
            ' A null row or a table without columns means no record was found.
            If row Is Nothing OrElse row.Table.Columns.Count = 0 Then Return False
            Try
                Me.ReadCampiBase(row)
                ' There is no null check here, so a null company name fails the string conversion,
                ' which is caught, logged and returns False. The columns below map DBNull to an
                ' empty string.
                Me.RagioneSociale = row("RagioneSociale")
                Me.Telefono = IIf(row.IsNull("Tel"), "", row("Tel"))
                Me.Fax = IIf(row.IsNull("Fax"), "", row("Fax"))
                Me.Email = IIf(row.IsNull("Email"), "", row("Email"))
                Me.Sito = IIf(row.IsNull("Sito"), "", row("Sito"))

                Return True
            Catch ex As Exception
                Log.WriteException(ex)
                Return False
            End Try
        End Function

        Public Function WriteOnDB(nomeDB As String) As Boolean
            Try

            ' A missing database file returns False without logging anything.
            If Not IO.File.Exists(nomeDB) Then Return False

            ' ID 0 marks an object never saved. InsertNew returns the new key, so after a
            ' successful insert a second call updates instead.
            Dim nuovo = (Me.ID = 0)
            Using cmd As SqlServerCe.SqlCeCommand = DAProduttore.GetCommandParameters
                With cmd.Parameters
                    Me.WriteCampiBase(cmd.Parameters, False)
                    .Item("@RagioneSociale").Value = Me.RagioneSociale
                    ' Empty strings are passed as Nothing, the reverse of the read side, which
                    ' maps nulls to empty strings.
                    .Item("@Tel").Value = IIf(String.IsNullOrEmpty(Me.Telefono), Nothing, Me.Telefono)
                    .Item("@Fax").Value = IIf(String.IsNullOrEmpty(Me.Fax), Nothing, Me.Fax)
                    .Item("@Email").Value = IIf(String.IsNullOrEmpty(Me.Email), Nothing, Me.Email)
                    .Item("@Sito").Value = IIf(String.IsNullOrEmpty(Me.Sito), Nothing, Me.Sito)
                End With


                If nuovo Then
                    Me.ID = DAProduttore.InsertNew(nomeDB, cmd)
                Else
                    DAProduttore.Update(nomeDB, cmd)
                End If
            End Using

            Return True
            Catch ex As Exception
                Log.WriteException(ex)
                Return False
            End Try
        End Function
    End Class
End Namespace
