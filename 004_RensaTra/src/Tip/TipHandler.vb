' Loads a tip table from the "tip" sheet of a spreadsheet file and shows a single tip in a dialog.
' The constructor loads the table once. ReadCodice looks up one code and caches that row's fields,
' and ShowTip displays whatever is cached. ReadCodice must therefore run before ShowTip. If the
' file is missing, the table stays Nothing, so every lookup leaves the fields empty.
Imports System.IO

Namespace Tip
''' <summary>
''' Classe gestione messaggi Tip
''' </summary>
Public Class TipHandler

    Private table As System.Data.DataTable = Nothing

    Private folderImmagini As String
    Private codice As String
    Private titolo As String
    Private descrizione As String
    Private dettagli As Boolean = False
    Private approfondimento As String
    Private link As String
    Private immagine As String

    Public Sub New(xls As String, cartellaImmagini As String)
        If File.Exists(xls) Then
            table = RensaTra.Excel.CSVReader.Excel_toTable(xls, "tip", True)
        End If
        folderImmagini = cartellaImmagini
    End Sub

    Public ReadOnly Property IsCodiceSettato As Boolean
        Get
            Return Not String.IsNullOrEmpty(codice)
        End Get
    End Property

    Public Sub ReadCodice(cod As String)

        On Error GoTo Fallito

        ResetDati()
        If table Is Nothing Then Return

        ' Single quotes are doubled so the code is a valid literal in the Select filter; for
        ' example, O'Neil becomes codice = 'O''Neil'. A Nothing code becomes an empty string.
        Dim righ() As System.Data.DataRow = table.Select(String.Format("codice = '{0}'", If(cod, String.Empty).Replace("'", "''")))
        ' No match and duplicate matches both leave the cleared state, so IsCodiceSettato is
        ' False.
        If righ.Count = 1 Then

            codice = cod

            With righ(0)

                titolo = .Item("titolo").ToString
                descrizione = .Item("descrizione").ToString
                approfondimento = .Item("approfondimento").ToString
                link = .Item("link").ToString
                immagine = .Item("immagine").ToString

                ' The image name is relative to the image folder given to the constructor.
                If Not String.IsNullOrEmpty(immagine) Then
                    immagine = Path.Combine(folderImmagini, immagine)
                End If

                ' The details section is enabled when at least one of the three extra fields has
                ' content.
                dettagli = ((Not String.IsNullOrEmpty(approfondimento)) OrElse _
                            (Not String.IsNullOrEmpty(link)) OrElse _
                            (Not String.IsNullOrEmpty(immagine)))

            End With

        End If

        righ = Nothing
        Exit Sub

' Any error clears partially read fields, so the object never holds half a tip.
Fallito:
        ResetDati()

    End Sub

    ''' <summary>
    ''' After a failed lookup this shows an empty title and description, and errors raised by the
    ''' dialog are ignored.
    ''' </summary>
    Public Sub ShowTip()

        On Error Resume Next

        Using frm As New RensaTra.Controlli.LogicalMsgTip(titolo, descrizione)
            If dettagli Then
                frm.AggiungiDettagli(approfondimento, link, immagine)
            End If
            frm.ShowDialog()
        End Using

    End Sub

    Private Sub ResetDati()
        codice = String.Empty
        titolo = String.Empty
        descrizione = String.Empty
        dettagli = False
        approfondimento = String.Empty
        link = String.Empty
        immagine = String.Empty
    End Sub


End Class
End Namespace
