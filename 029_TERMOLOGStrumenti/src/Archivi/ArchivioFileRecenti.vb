' Keeps a most-recent-first list of project files, read from and written to an XML file: either
' the user's archive at Programma.Nome_FileUltimiFiles or a path given by the caller. The shared
' Pushfile methods run the whole cycle. They create an empty archive, load it, and move or insert
' the entry at index 0 through PushNome, which first removes any entry with the same path via
' PopNome. Then they save it back. Loading goes CaricaArchivio, then ReadXml, then
' FileRecenti.ReadXml for each entry; saving goes SalvaArchivio, then WriteXml, then
' FileRecenti.WriteXml. Entries match by path without regard to case, and CreaElencoPrimoAvvio
' seeds the user archive from sample projects when it does not exist yet.
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace Archivi
''' <summary>
''' Lista di files utilizzati
''' </summary>
''' <remarks></remarks>
Public Class ArchivioFileRecenti
    Inherits List(Of FileRecenti)
    Implements IXmlSerializable

    ''' <summary>
    ''' Maximum number of entries kept after a load; pushes do not apply it, so a list saved after
    ''' pushes may exceed it until the next CaricaArchivio trims it.
    ''' </summary>
    Private Const LimiteFile As Integer = 50
    ''' <summary>
    ''' Removes and returns the first entry whose path equals the given one, ignoring case under the
    ''' current culture, or returns Nothing when none matches; at most one entry is removed, since
    ''' the loop exits right after the removal.
    ''' </summary>
    Public Function PopNome(ByVal file As String) As FileRecenti
        Dim valore As FileRecenti = Nothing
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Equals(file) Then
                valore = Me.Item(i)
                Me.RemoveAt(i)
                Exit For
            End If
        Next
        Return valore
    End Function
    ''' <summary>
    ''' Same as the string overload but matches by the other entry's FilePath; a Nothing argument
    ''' matches nothing and returns Nothing.
    ''' </summary>
    Public Function PopNome(ByVal file As FileRecenti) As FileRecenti
        Dim valore As FileRecenti = Nothing
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Equals(file) Then
                valore = Me.Item(i)
                Me.RemoveAt(i)
                Exit For
            End If
        Next
        Return valore
    End Function
    ''' <summary>
    ''' Puts the given object at index 0 after removing any entry with the same path, so the new
    ''' object's date, type and address replace the stored ones; errors are logged and not rethrown.
    ''' </summary>
    Public Sub PushNome(ByVal fileDaAggiungere As FileRecenti)
        Try
            PopNome(fileDaAggiungere)
            Insert(0, fileDaAggiungere)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Unlike the object overload, an existing entry with this path is reused, keeping its stored
    ''' type, date and address; only a new path gets a fresh FileRecenti filled by
    ''' RecuperaInfoDaFile. For example, with [a.cerx, b.relx], pushing "B.RELX" pops b.relx and the
    ''' list becomes [b.relx, a.cerx] holding the same object.
    ''' </summary>
    Public Sub PushNome(ByVal nomeFileDaAggiungere As String)
        Try
            Dim file As FileRecenti = PopNome(nomeFileDaAggiungere)
            If file Is Nothing Then
                file = New FileRecenti()
                file.FilePath = nomeFileDaAggiungere
                file.RecuperaInfoDaFile()
            End If
            Insert(0, file)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    Public Sub CaricaArchivioUtente()
        CaricaArchivio(Programma.Nome_FileUltimiFiles)
    End Sub
    ''' <summary>
    ''' The list is cleared before anything else, so a missing or unreadable file leaves it empty;
    ''' On Error Resume Next lets execution continue past any failing step, including the closing
    ''' calls.
    ''' </summary>
    Public Sub CaricaArchivio(filename As String)
        On Error Resume Next
        Clear()
        If Not System.IO.File.Exists(filename) Then Exit Sub

        Dim _streamReader As New System.IO.StreamReader(filename)
        Dim _xmlTextReader As XmlTextReader = New XmlTextReader(_streamReader)
        ' With no resolver the reader fetches no external DTD or entity while parsing.
        _xmlTextReader.XmlResolver = Nothing
        ReadXml(_xmlTextReader)
        _xmlTextReader.Close()
        _streamReader.Close()
        ' Keeps the first 50 entries, which are the most recent ones; for example 63 loaded
        ' entries lose indexes 50 to 62.
        If Me.Count > LimiteFile Then Me.RemoveRange(LimiteFile, Me.Count - LimiteFile)
    End Sub
    Public Sub SalvaArchivioUtente()
        SalvaArchivio(Programma.Nome_FileUltimiFiles)
    End Sub
    ''' <summary>
    ''' Overwrites the file with the current list in order; WriteXml does not call
    ''' WriteStartDocument, so the output has no XML declaration and starts at the Files element
    ''' that ReadXml looks for.
    ''' </summary>
    Public Sub SalvaArchivio(filename As String)
        On Error Resume Next
        ' Salva
        Dim _streamWriter As New System.IO.StreamWriter(filename)
        Dim _xmlTextWriter As XmlTextWriter = New XmlTextWriter(_streamWriter)
        WriteXml(_xmlTextWriter)
        _xmlTextWriter.Close()
        _streamWriter.Close()

    End Sub

    ''' <summary>
    ''' The argument must include the leading dot, as FileRecenti.Estensione does, e.g. ".cerx";
    ''' case is ignored and archive order is kept.
    ''' </summary>
    Public Function GetFilesEstensione(ByVal estensione As String) As List(Of FileRecenti)
        Return Me.Where(Function(x As FileRecenti) String.Equals(x.Estensione, estensione, StringComparison.CurrentCultureIgnoreCase)).ToList
    End Function
    ''' <summary>
    ''' Loads the user archive and filters it by one extension or a semicolon-separated list such as
    ''' ".cerx;.relx"; an empty or Nothing argument returns the whole archive. Results keep archive
    ''' order, so the newest match comes first.
    ''' </summary>
    Public Shared Function CaricaArchivioUtente(ByVal estensione As String) As ArchivioFileRecenti
        Dim archivio As New ArchivioFileRecenti
        archivio.CaricaArchivioUtente()
        If String.IsNullOrEmpty(estensione) Then Return archivio

        Dim risultati As New ArchivioFileRecenti
        If estensione.Contains(";") Then
            Dim estensioni() As String = estensione.Split(";")
            For h As Integer = 0 To archivio.Count - 1
                For Each s As String In estensioni
                    If String.Equals(archivio(h).Estensione, s, StringComparison.CurrentCultureIgnoreCase) Then
                        risultati.Add(archivio(h))
                        ' Stops at the first matching extension, so an entry is added once even if
                        ' the list repeats an extension.
                        Exit For
                    End If
                Next
            Next
        Else
            risultati.AddRange(archivio.GetFilesEstensione(estensione))
        End If
        Return risultati
    End Function
    ''' <summary>
    ''' Returns the most recent entry with the given extension from the user archive, or from
    ''' nomeFileArchivio when given, or Nothing when none matches.
    ''' </summary>
    Public Shared Function GetFirstFile(ByVal estensione As String, Optional ByVal nomeFileArchivio As String = "") As FileRecenti
        On Error Resume Next
        Dim archivio As New ArchivioFileRecenti
        If String.IsNullOrEmpty(nomeFileArchivio) Then
            archivio.CaricaArchivioUtente()
        Else
            archivio.CaricaArchivio(nomeFileArchivio)
        End If
        For h As Integer = 0 To archivio.Count - 1
            If String.Equals(archivio(h).Estensione, estensione, StringComparison.CurrentCultureIgnoreCase) Then Return archivio(h)
        Next
        Return Nothing
    End Function
    '''<summary>
    ''' Inserisce un nuovo file in testa alla coda
    ''' </summary>
    ''' <param name="fileDaAggiungere"></param>
    ''' <remarks>Se già presente, lo sposta in testa</remarks>
    Public Shared Sub Pushfile(ByVal fileDaAggiungere As FileRecenti, Optional ByVal nomeFileArchivio As String = "")
        ' Load, push and save use the same target: the user archive when nomeFileArchivio is
        ' empty, the given file otherwise, so the push is persisted at once.
        Try
            Dim archivio As New ArchivioFileRecenti
            If String.IsNullOrEmpty(nomeFileArchivio) Then
                archivio.CaricaArchivioUtente()
            Else
                archivio.CaricaArchivio(nomeFileArchivio)
            End If
            archivio.PushNome(fileDaAggiungere)
            If String.IsNullOrEmpty(nomeFileArchivio) Then
                archivio.SalvaArchivioUtente()
            Else
                archivio.SalvaArchivio(nomeFileArchivio)
            End If
            archivio = Nothing
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    Public Shared Sub Pushfile(ByVal nomeFileDaAggiungere As String, Optional ByVal nomeFileArchivio As String = "")
        Try
            Dim archivio As New ArchivioFileRecenti
            If String.IsNullOrEmpty(nomeFileArchivio) Then
                archivio.CaricaArchivioUtente()
            Else
                archivio.CaricaArchivio(nomeFileArchivio)
            End If
            ' Goes through the string overload of PushNome, so an existing entry with this path
            ' keeps its stored details.
            archivio.PushNome(nomeFileDaAggiungere)
            If String.IsNullOrEmpty(nomeFileArchivio) Then
                archivio.SalvaArchivioUtente()
            Else
                archivio.SalvaArchivio(nomeFileArchivio)
            End If
            archivio = Nothing
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Inserisce in un elenco iniziale
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub CreaElencoPrimoAvvio()
        ' Runs only when the user archive file does not exist yet and the standard projects folder
        ' does; errors resume at the next statement, so one failing folder does not stop the
        ' others.
        On Error Resume Next
        Dim fileUltimi As String = Programma.Nome_FileUltimiFiles
        If File.Exists(fileUltimi) Then Exit Sub
        Dim dettagliProgetto As String = Programma.Folder_ProgettiStandard

        If Not Directory.Exists(dettagliProgetto) Then Exit Sub
        Dim listaFiles As New ArchivioFileRecenti
        Dim cartella As String
        Dim listeFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        'Impianti
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Impianti")
        ' Each PushNome inserts at index 0, so files pushed later end above earlier ones: the
        ' Certificazione files come last and end at the top of the list.
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "Esempi*.imy")

        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        'Contabilizzazione
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Contabilizzazione")
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "Esempi*.cntx")
        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        'Diagnosi
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Diagnosi")
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "Diagnosi_*.relx")
        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        'Bonus fiscali
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Bonus Fiscali")
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "*.cerx")
        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        'Solare
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Solare")
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "Esempi*.slrx")
        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        ' The Solare folder is searched a second time with another pattern; these results go above
        ' the previous ones.
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "Esempi*.slry")
        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        'Green
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Green")
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "*.sntx")
        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        'relazioni di progetto
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Progetto")
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "*.relx")
        For i As Integer = 0 To listeFiles.Count - 1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        'certificazioni
        cartella = Path.Combine(Programma.Folder_ProgettiStandard, "Certificazione")
        listeFiles = My.Computer.FileSystem.GetFiles(cartella, FileIO.SearchOption.SearchAllSubDirectories, "APE*.cerx")
        ' Iterated backwards so the first file GetFiles returns is pushed last and lands at index
        ' 0; for example [APE1, APE2] pushes APE2 then APE1, leaving APE1 first.
        For i As Integer = listeFiles.Count - 1 To 0 Step -1
            listaFiles.PushNome(listeFiles.Item(i))
        Next
        ' Saved without the LimiteFile cap; the next load trims the list to 50.
        listaFiles.SalvaArchivioUtente()
    End Sub

#Region "IXmlSerializable"
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Expects the Files element: a reader still before its first node is advanced once, and a
    ''' document whose first node is anything else, such as an XML declaration, loads nothing. Each
    ''' File child is read by FileRecenti.ReadXml, which leaves the reader on the following node,
    ''' and the loop ends at the first node not named File, normally the closing Files tag.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "" Then
            reader.Read()
        End If
        If reader.Name = "Files" Then
            reader.ReadStartElement("Files")
            While reader.Name = "File"
                Dim file As New FileRecenti
                Err.Clear()
                file.ReadXml(reader)
                ' Reading stops at the first entry that reports an error, keeping the entries read
                ' before it.
                If Err.Number <> 0 Then Exit While
                ' Progressivo gets the entry's zero-based position in file order, since Count is
                ' taken before Add.
                file.Progressivo = Me.Count
                Add(file)
            End While
            reader.ReadEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Writes one File element per entry inside a Files root, in list order, which is the order
    ''' ReadXml loads back.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Files")
        For i As Integer = 0 To Count - 1
            Me.Item(i).WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
#End Region

End Class
End Namespace
