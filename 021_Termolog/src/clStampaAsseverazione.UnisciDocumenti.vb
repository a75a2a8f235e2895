' Merges a list of Word files into one document with Syncfusion DocIO, or copies them into a fresh
' folder named after the current model and opens that folder. The two routines share no state:
' unisciDocumenti reports success as a Boolean, while creaCartellaFiles shows an informational
' message and then opens the folder.
Option Explicit On

Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Partial Public Class clStampaAsseverazione
    ''' <summary>
    ''' Paths that do not exist are skipped silently; any exception is printed and turns into False.
    ''' </summary>
    Private Function unisciDocumenti(listadocs As List(Of String), nomeOut As String) As Boolean
        ' Declared As Object, so Save and Close are late-bound calls.
        Dim docWord As Object = New WordDocument
        Try
            For Each doc As String In listadocs
                If IO.File.Exists(doc) Then
                    TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(docWord, doc, True)
                End If
            Next

            docWord.Save(nomeOut)

            docWord.Close()

            Return True
        Catch ex As System.Exception
            Console.WriteLine(ex.Message)
            ' Closing here as well releases the document when appending or saving fails.
            docWord.Close()
            Return False
        End Try
    End Function

    Private Sub creaCartellaFiles(listadocs As List(Of String))
        Dim cartella As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_My(True), "Relazioni")

        Dim nomeModello As String = IO.Path.GetFileNameWithoutExtension(TERMOLOG.Strumenti.Programma.PathRelXCorrente)
        ' A model path ending in Villa.ext gives Relazioni\Villa.
        Dim cartellaTarget As String = IO.Path.Combine(cartella, nomeModello)

        ' A recursive delete clears files from earlier runs, since File.Copy without overwrite
        ' throws when the target exists. Two source files with the same name would still throw.
        If IO.Directory.Exists(cartellaTarget) Then
            IO.Directory.Delete(cartellaTarget, True)
        End If

        IO.Directory.CreateDirectory(cartellaTarget)

        For Each doc As String In listadocs
            IO.File.Copy(doc, IO.Path.Combine(cartellaTarget, IO.Path.GetFileName(doc)))
        Next

        MsgBox("Il documento non può essere aperto qui. Ti mostro una cartella dove trovi, salvate in documenti distinti, le varie parti da riportare sul portale ENEA:" & vbCrLf &
               "- Documento ""Stampa_asseverazione_ENEA.docx"": contiene le informazioni iniziali e gli interventi trainanti" & vbCrLf &
               "- documenti ""Stampa_asseverazione_ENEA_Unità immobiliare XXX.docx"": contiene le informazioni sugli interventi trainati per ciascuna unità" & vbCrLf &
               "- documento ""Stampa_asseverazione_ENEA_APE.docx"": contiene le informazioni finali richieste dal portale sull'APE convenevlarix",
               MsgBoxStyle.Information, My.Resources.Resources.Attenzione)


        ' Passing a directory to Process.Start opens it in the shell.
        System.Diagnostics.Process.Start(cartellaTarget)
    End Sub

End Class
