' Produces the Word printout of the Massimali for a chosen scenario and bonus type. A fresh copy
' of the stampa_massimali.doc template is placed in the temp folder and passed to
' stampaDettaglioSpese. If that copy still exists afterwards, it is loaded through
' GestoreSyncfusion, styled and saved to the output path, and the temp files are then cleaned up.
' A private helper fills a cover template by mail merge with the building address, municipality,
' province, scenario description and today's date, then saves it back over the template.
Imports System.IO
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports Vista.Dialogs

Partial Public Class clStampaInterventoSuperbonus

    Public Sub StampaMassimali(ByVal scenario As Certificazione.Scenario, ByVal tipoBonus As TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, Optional ByRef NomeFileStampato As String = "", Optional ByRef status As frmStatus = Nothing)
        ' Any failing step is skipped and execution continues, so a missing template or a failed
        ' save raises no error to the caller; NomeFileStampato is then returned empty.
        On Error Resume Next

        ' The two steps match the two Avanza(1) calls below.
        If Not IsNothing(status) Then status.Maximum = 2

        If NomeFileStampato = "" Then
            Dim filename As String = IO.Path.GetFileName(Programma.PathRelXCorrente)
            ' Drops the last five characters, so "progetto.abcd" becomes "progetto".
            filename = filename.Substring(0, filename.Length - 5)
            NomeFileStampato = Path.Combine(pFoldertemp, "Stampa_Massimali_" & filename & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc"))
        End If
        Dim primoFile As Boolean = True
        Dim listaFileDaMergiare As New List(Of String)
        Dim template As String = Path.Combine(ClGlobal.folderTemp, "stampa_massimali.doc")
        ' The previous run's filled copy is removed, so each run starts from the untouched
        ' template.
        If File.Exists(template) Then File.Delete(template)
        File.Copy(Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "stampa_massimali.doc"), template, True)
        stampaDettaglioSpese(template, scenario, tipoBonus, String.Empty, False)
        ' Only a file that survives stampaDettaglioSpese is queued for merging.
        If File.Exists(template) Then listaFileDaMergiare.Add(template)
        If Not IsNothing(status) Then
            status.Avanza(1)
            ' Lets the progress form repaint while the work stays on the UI thread.
            System.Windows.Forms.Application.DoEvents()
        End If

        Dim WordDocument As WordDocument = New WordDocument()

        ' The first existing file becomes the base document and later files are appended to it.
        For Each fileDaMergiare As String In listaFileDaMergiare
            If IO.File.Exists(fileDaMergiare) Then
                If primoFile Then
                    GestoreSyncfusion.CaricaFile(WordDocument, fileDaMergiare)
                    primoFile = False
                Else
                    GestoreSyncfusion.AccodaFile(WordDocument, fileDaMergiare, True)
                End If
            End If
        Next

        GestoreSyncfusion.ApplicaStile(WordDocument)

        ' Clears any earlier output so it cannot be mistaken for this run's result.
        If IO.File.Exists(NomeFileStampato) Then IO.File.Delete(NomeFileStampato)

        WordDocument.Save(NomeFileStampato)
        ' With nothing queued, the saved document is empty, so the name is cleared to tell the
        ' caller nothing was printed.
        If listaFileDaMergiare.Count = 0 OrElse Not IO.File.Exists(NomeFileStampato) Then NomeFileStampato = ""

        If Not IsNothing(status) Then
            status.Avanza(1)
            System.Windows.Forms.Application.DoEvents()
        End If

        WordDocument.Dispose()

        ' Removes the queued temp files after the document has been disposed.
        pulisciTemp(listaFileDaMergiare)

    End Sub

    Private Function stampaCopertinaScenario(ByVal template As String, ByVal pScenarioSelezionatoDallUtente As Certificazione.Scenario) As String
        On Error Resume Next

        Dim wordDocument As New WordDocument()
        wordDocument.Open(template, FormatType.Doc)

        ' Empty groups and paragraphs are dropped, and unmatched fields are cleared instead of
        ' being left visible.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()
        Dim lNomePdf As New ArrayList()

        Dim dataSet As New System.Data.DataSet()
        dataSet.Tables.Add("copertina")
        dataSet.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        dataSet.Tables("copertina").Columns.Add("Comune", GetType(String))
        dataSet.Tables("copertina").Columns.Add("Provincia", GetType(String))
        dataSet.Tables("copertina").Columns.Add("intervento", GetType(String))
        dataSet.Tables("copertina").Columns.Add("Data", GetType(String))
        lNomePdf.Clear()
        ' Names the "copertina" group that ExecuteNestedGroup fills from the table of the same
        ' name.
        Dim a_entry As New System.Collections.DictionaryEntry("copertina", String.Empty)
        lNomePdf.Add(a_entry)

        ' Values follow the column order above; an Indirizzo of "Via Roma" with an NCivico of "5"
        ' gives "Via Roma 5".
        dataSet.Tables("copertina").Rows.Add(New Object() {ClGlobal.prog.Indirizzo & " " & ClGlobal.prog.NCivico, ClGlobal.prog.istanzaComune.Nome, ClGlobal.prog.istanzaComune.Provincia, pScenarioSelezionatoDallUtente.Descrizione, Date.Now.ToShortDateString})


        wordDocument.MailMerge.ExecuteNestedGroup(dataSet, lNomePdf)

        wordDocument.Save(template)
        wordDocument.Close()
    End Function

End Class
