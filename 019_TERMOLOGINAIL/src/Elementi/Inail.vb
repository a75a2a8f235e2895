' Holds one office record with its contact fields and the shared base fields, loading it from and
' saving it to a SQL Server CE database file through DAInail. Loading copies a fetched row into
' the properties. Saving fills DAInail's parameter set and inserts when Id is 0, otherwise
' updates. Errors are logged and reported as False or an empty string instead of being thrown.
Imports System.IO
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.INAIL.ArchivioGenerale

Namespace Elementi
    Public Class Inail
        Inherits Archivi.Elementi.Base

        Public Property IDProvincia As Integer
        Public Property Sede As String = ""
        Public Property Indirizzo As String = ""
        Public Property CAP As String = ""
        Public Property Telefono As String = ""
        Public Property Fax As String = ""
        Public Property Email As String = ""
        Public Property PEC As String = ""

        Public Sub New()
            Id = 0
        End Sub

        Public Function RetrieveFromDb(ByVal IDInail As Integer, ByVal nomeDB As String) As Boolean
            ' Any error from the lookup leaves row as Nothing, which RecuperaDatiFromRow turns
            ' into False.
            On Error Resume Next
            Dim row As DataRow
            row = DAInail.GetInail(nomeDB, IDInail)
            Return RecuperaDatiFromRow(row, nomeDB)
        End Function
        Private Function RecuperaDatiFromRow(row As DataRow, nomeDB As String) As Boolean
            ' A missing row or a table without columns means nothing was found, so the properties
            ' keep their previous values.
            If row Is Nothing OrElse row.Table.Columns.Count = 0 Then Return False

            Try

                Id = row("IDInail")
                IDProvincia = row("IDProvincia")
                Sede = row("Sede")
                Indirizzo = row("Indirizzo")
                ' Nullable columns map to an empty string, so these string properties never hold
                ' DBNull; Sede and Indirizzo are read without this check.
                CAP = IIf(row.IsNull("CAP"), "", row("CAP"))
                Telefono = IIf(row.IsNull("Tel"), "", row("Tel"))
                Fax = IIf(row.IsNull("Fax"), "", row("Fax"))
                Email = IIf(row.IsNull("Email"), "", row("Email"))
                PEC = IIf(row.IsNull("PEC"), "", row("PEC"))

                '--- dati base
                GUID = row("GUID")
                Cloud = row("Cloud")
                Autore = row("Autore")
                Visibile = row("Visibile")
                Bloccato = row("Bloccato")
                Programma = row("Programma")
                RicavatoDa = row("RicavatoDa")
                Preferito = row("Preferito")
                Note = IIf(row.IsNull("Note"), "", row("Note"))
                Return True
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return False
            End Try

        End Function

        Public Function WriteOnDB(nomeDB As String) As Boolean
            ' Any runtime error jumps to Errore, logs the exception and returns False; the normal
            ' path returns True before reaching that label.
            On Error GoTo Errore
            If Not File.Exists(nomeDB) Then Return False
            ' Captured before saving, since the insert branch replaces Id with the key returned by
            ' DAInail.InsertNew.
            Dim IsNew As Boolean = Id = 0
            Using cm As SqlCeCommand = DAInail.GetCommandParameters()
                With cm.Parameters
                    .Item("@IDProvincia").Value = IDProvincia
                    .Item("@Sede").Value = Sede
                    .Item("@Indirizzo").Value = Indirizzo
                    .Item("@Cap").Value = CAP
                    .Item("@Tel").Value = Telefono
                    .Item("@Fax").Value = Fax
                    .Item("@Email").Value = Email
                    .Item("@PEC").Value = PEC
                    '--- campi standard - parte 1
                    .Item("@Cloud").Value = Cloud
                    ' DataModifica and Autore are stamped on every save, so the Autore value
                    ' loaded from the row is not written back.
                    .Item("@DataModifica").Value = Date.Now
                    .Item("@Autore").Value = Strumenti.Abilitazione.CodiceClienteStrong()
                    .Item("@Percorso").Value = ""
                    .Item("@Visibile").Value = Visibile
                    .Item("@Bloccato").Value = Bloccato
                    .Item("@Programma").Value = Strumenti.Programma.ProgressivoProgramma()
                    .Item("@Preferito").Value = Preferito
                    .Item("@Note").Value = Note
                    .Item("@Immagine").Value = Nothing
                    '---

                    If IsNew Then
                        '--- campi standard - parte 2 solo in inserimento
                        .Item("@GUID").Value = System.Guid.NewGuid.ToString
                        .Item("@RicavatoDa").Value = Strumenti.Programma.RicavatoDaUtente()
                        '--- fine campi standard

                        Id = DAInail.InsertNew(nomeDB, cm)
                    Else
                        ' Updates target the row by Id and resend the GUID and RicavatoDa loaded
                        ' earlier, so this method does not change them after insertion.
                        .Item("@IDInail").Value = Id
                        '--- campi standard - parte 2 in modifica
                        .Item("@GUID").Value = GUID
                        .Item("@RicavatoDa").Value = MyBase.RicavatoDa
                        '--- fine campi standard
                        DAInail.Update(nomeDB, cm)
                    End If
                End With
            End Using
            Return True
Errore:
            LogWriter.Log.WriteException(Err.GetException())
            Return False
        End Function

        Public Function GetNomeProvincia(nomeDB As String) As String
            ' With no province set, this returns an empty string without a database lookup; a
            ' failed lookup also yields an empty string.
            If IDProvincia <= 0 Then Return String.Empty
            Dim dettaglio As DataRow
            Try
                dettaglio = Archivi.ArchivioGenerale.DAComune.GetProvincia(nomeDB, IDProvincia)
                Return dettaglio("Provincia")
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return String.Empty
            End Try
        End Function

    End Class
End Namespace
