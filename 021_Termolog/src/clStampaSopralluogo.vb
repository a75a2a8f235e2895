' Builds the site-inspection report as a Word document by copying a template, filling a one-table
' DataSet and running a Syncfusion mail merge over it. Both public methods use the same order:
' copy the template, load the copy, build the "Verbale" table with GetDataSetVerbale, add one row,
' merge with a group list naming that table, save over the copy and close it. StampaModello adds
' an empty row to give a blank form. StampaSopralluogo fills the row from an inspection and a
' property unit, using GetDatiAnagrafica to turn registry ids into text.
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi

Public Class clStampaSopralluogo
    Public Function StampaModello(ByVal apri As Boolean) As String
        ' A failing step stops the method, so the path is returned only if the copy, merge
        ' and save happened.
        On Error GoTo 0
        ' If the templates folder lookup fails, GetTemplate returns Nothing, and the copy below
        ' then raises, which ends the method.
        Dim template As String = GetTemplate()

        'Copio su cartella NON di sistema
        Dim filemodello As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "Modello verbale sopralluogo.doc")
        ' Overwrite is allowed, so a copy left in the temp folder by an earlier run is replaced.
        System.IO.File.Copy(template, filemodello, True)

        'Carico file
        Dim doc1 As WordDocument = TERMOLOG.Strumenti.GestoreSyncfusion.CaricaFile(filemodello)

        Dim lst_gruppi As New System.Collections.ArrayList
        Dim gruppo As System.Collections.DictionaryEntry
        Dim ds As System.Data.DataSet = GetDataSetVerbale()

        'Record generico per modello vuoto
        lst_gruppi.Clear()
        ' The entry's key names the DataSet table the nested merge runs over, so it must match the
        ' table built by GetDataSetVerbale.
        gruppo = New System.Collections.DictionaryEntry("Verbale", String.Empty)
        lst_gruppi.Add(gruppo)
        ' One row with every column left as DBNull makes the merge output the group once with all
        ' fields empty.
        ds.Tables("Verbale").Rows.Add(ds.Tables("Verbale").NewRow)

        'Eseguo stampa
        doc1.MailMerge.ExecuteNestedGroup(ds, lst_gruppi)

        'Salvo
        TERMOLOG.Strumenti.GestoreSyncfusion.SalvaFile(doc1, filemodello)
        doc1.Close()

        If apri Then StampaGenerica.ApriFile(filemodello, False, False)

        Return filemodello
    End Function

    ''' <summary>
    ''' The template argument is the destination path; the original template is copied over it,
    ''' replacing any file already there.
    ''' </summary>
    Public Sub StampaSopralluogo(ByVal sopralluogo As TERMOLOG.Archivi.clSopralluogo, ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal template As String)
        ' Copying, loading, merging and saving stop on error; only a failed lookup below is
        ' skipped, leaving its field unset instead of stopping the report.
        On Error GoTo 0
        Dim template_orig As String = GetTemplate()

        'Copio su cartella NON di sistema
        System.IO.File.Copy(template_orig, template, True)

        'Carico file
        Dim doc1 As WordDocument = TERMOLOG.Strumenti.GestoreSyncfusion.CaricaFile(template)

        Dim lst_gruppi As New System.Collections.ArrayList
        Dim gruppo As System.Collections.DictionaryEntry
        Dim ds As System.Data.DataSet = GetDataSetVerbale()

        'Record generico per modello vuoto
        lst_gruppi.Clear()
        gruppo = New System.Collections.DictionaryEntry("Verbale", String.Empty)
        lst_gruppi.Add(gruppo)

        ' The row is filled while detached and added only after error handling is restored, so a
        ' failed Add stops the method.
        Dim row As DataRow = ds.Tables("Verbale").NewRow

        ' For example, if Edifici.Find returns Nothing, reading .Città raises, that line is
        ' skipped and Indirizzoedificio stays DBNull.
        On Error Resume Next
        'qui riempio il modello
        row.Item("tecnicocertificatore") = GetCertificatore()

        With UI
            'indirizzo infrastruttura
            row.Item("Indirizzoedificio") = ClGlobal.edificio.Edifici.Find(.Edificio).Città.ToString

            'dati catastali
            row.Item("Mappale") = .Dati_Aggiuntivi.Particella
            row.Item("Sezione") = .Dati_Aggiuntivi.SezUrbana
            row.Item("Foglio") = .Dati_Aggiuntivi.Foglio
            row.Item("Particella") = .Dati_Aggiuntivi.Particella
            row.Item("Subalterni") = .Dati_Aggiuntivi.Subalterno

        End With


        With sopralluogo
            ' The date is stored as text in the current culture's short date format.
            row.Item("datasopralluogo") = .Data.ToShortDateString

            ' All three presence pairs are set to empty first, so only the case chosen below gets
            ' an "X" and details; a Presenza value outside the three cases leaves all of them
            ' empty.
            row.Item("proprietario") = String.Empty
            row.Item("datiproprietario") = String.Empty

            row.Item("delegato") = String.Empty
            row.Item("datidelegato") = String.Empty

            row.Item("altro") = String.Empty
            row.Item("datialtro") = String.Empty

            Select Case .Presenza
                Case TERMOLOG.Archivi.clSopralluogo.E_PRESENZA.PROPRIETARIO
                    row.Item("proprietario") = "X"
                    ' Owner details come from the unit's IdProprietario, while delegate and other
                    ' use the inspection's ID_Presenza.
                    row.Item("datiproprietario") = GetDatiAnagrafica(UI.Dati_Aggiuntivi.IdProprietario, False)
                Case TERMOLOG.Archivi.clSopralluogo.E_PRESENZA.DELEGATO
                    row.Item("delegato") = "X"
                    row.Item("datidelegato") = GetDatiAnagrafica(.ID_Presenza, False)
                Case TERMOLOG.Archivi.clSopralluogo.E_PRESENZA.ALTRO
                    row.Item("altro") = "X"
                    row.Item("datialtro") = GetDatiAnagrafica(.ID_Presenza, False)
            End Select

            row.Item("note") = .Note
        End With


        ' Data_doc is the date of printing, not of the inspection.
        row.Item("Data_doc") = Now.ToShortDateString

        On Error GoTo 0
        ds.Tables("Verbale").Rows.Add(row)

        'Eseguo stampa
        doc1.MailMerge.ExecuteNestedGroup(ds, lst_gruppi)

        'Salvo
        TERMOLOG.Strumenti.GestoreSyncfusion.SalvaFile(doc1, template)
        doc1.Close()

    End Sub

    ''' <summary>
    ''' If building the path raises, the error is swallowed and Nothing is returned.
    ''' </summary>
    Private Function GetTemplate() As String
        On Error Resume Next
        Return System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "verbale_sopralluogo.doc")
    End Function

    ''' <summary>
    ''' Every column is a String, so each value assigned by the callers is stored as text.
    ''' </summary>
    Private Function GetDataSetVerbale() As System.Data.DataSet
        On Error Resume Next
        Dim ds As New System.Data.DataSet
        ds.Tables.Add("Verbale")
        ds.Tables("Verbale").Columns.Add("tecnicocertificatore", GetType(String))

        ds.Tables("Verbale").Columns.Add("datasopralluogo", GetType(String))

        ds.Tables("Verbale").Columns.Add("Indirizzoedificio", GetType(String))


        ds.Tables("Verbale").Columns.Add("Mappale", GetType(String))
        ds.Tables("Verbale").Columns.Add("Sezione", GetType(String))
        ds.Tables("Verbale").Columns.Add("Foglio", GetType(String))
        ds.Tables("Verbale").Columns.Add("Particella", GetType(String))
        ds.Tables("Verbale").Columns.Add("Subalterni", GetType(String))

        ds.Tables("Verbale").Columns.Add("proprietario", GetType(String))
        ds.Tables("Verbale").Columns.Add("datiproprietario", GetType(String))
        ds.Tables("Verbale").Columns.Add("delegato", GetType(String))
        ds.Tables("Verbale").Columns.Add("datidelegato", GetType(String))
        ds.Tables("Verbale").Columns.Add("altro", GetType(String))
        ds.Tables("Verbale").Columns.Add("datialtro", GetType(String))

        ds.Tables("Verbale").Columns.Add("note", GetType(String))

        ds.Tables("Verbale").Columns.Add("Data_doc", GetType(String))

        Return ds
    End Function

    Private Function GetCertificatore() As String
        On Error Resume Next

        ' Passing True adds the tax code, birth details and register entry to the name.
        Return GetDatiAnagrafica(ClGlobal.prog.IDTecnicoCertificatore, True)
    End Function

    Private Function GetDatiAnagrafica(ByVal id As Integer, Optional ByVal completo As Boolean = False)
        On Error Resume Next

        Dim tmp As String = String.Empty
        ' An id of 0 or an id with no registry record both give an empty string.
        If id = 0 Then Return tmp
        Dim ana As TERMOLOG.Archivi.Elementi.clAnagrafica = ClGlobal.edificio.Anagrafica(id)
        If ana Is Nothing Then Return tmp

        tmp = ana.ToString

        If completo Then
            ' Because errors resume at the next line, a part that raises is skipped and the text
            ' built so far is still returned.
            tmp &= ", cf:" & ana.cf & ", nato il " & ana.data_nascita.ToShortDateString & " a " & ana.citta_nascita
            tmp &= ", iscritto all'albo dei certificatori di " & ana.iscrizionealbocertificatori & " numero " & ana.Niscrizionealbocertificatori
        End If

        Return tmp
    End Function
End Class
