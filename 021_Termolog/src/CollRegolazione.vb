' Saves and loads Regolazione entries using the same scheme as CollEmissione, in a file named
' Regolazione_Relazione_ plus the guid, and adds two extra fields to each entry.
Imports TERMOLOG.Archivi.ClGlobal

Public Class CollRegolazione
	Inherits List(Of Regolazione)
#Region "Salvataggio"
    Public Sub SalvaXML(guid_ui As String)
        Dim fnome As String = IO.Path.Combine(folderTemp, "Regolazione_Relazione_" & guid_ui & ".xml")
        Dim sw As New IO.StreamWriter(fnome)
        Try
            Dim writer As New Xml.XmlTextWriter(sw)
            WriteXml(writer)
            writer.Close()
        Finally
            sw.Close()
        End Try
    End Sub
    Public Sub CaricaDaXML(guid_ui As String)
        On Error Resume Next
        Dim fnome As String = IO.Path.Combine(folderTemp, "Regolazione_Relazione_" & guid_ui & ".xml")
        Dim fi = New IO.FileInfo(fnome)
        ' Returns silently when no file exists; otherwise entries are appended to the current
        ' list. On Error Resume Next skips any statement that throws, such as a value that fails
        ' to convert, and continues with the next one.
        If fi.Exists = False Then Exit Sub
        Dim sr As New IO.StreamReader(fnome)
        Dim reader As New Xml.XmlTextReader(sr)
        ' Setting XmlResolver to Nothing stops the reader from resolving external resources
        ' referenced by the document.
        reader.XmlResolver = Nothing
        ReadXml(reader)
        reader.Close()
        sr.Close()
    End Sub
    Private Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("DatiInput")
        ' This is the last index, not the count (four entries write 3), and ReadXml's inclusive
        ' loop depends on that.
        writer.WriteElementString("Terminalicount", Count - 1)
        For ii As Integer = 0 To Count - 1
            writer.WriteElementString("key", ii)
            writer.WriteElementString("NomeZona", Item(ii).NomeZona)
            writer.WriteElementString("NomeTerminale", Item(ii).NomeSI)
            writer.WriteElementString("tiporeg", Item(ii).Tiporeg)
            writer.WriteElementString("NumApp", Item(ii).NumApp)
            ' Descrizione and NumeroLivelliprog come after NumApp. ReadXml expects exactly this
            ' order, because it reads a field only when the reader is positioned on that element.
            writer.WriteElementString("Descrizione", Item(ii).Descrizione)
            writer.WriteElementString("NumeroLivelliprog", Item(ii).NumeroLivelliprog)

        Next
        writer.WriteEndElement()
    End Sub
    Private Sub ReadXml(reader As Xml.XmlReader)
        On Error Resume Next
        reader.ReadStartElement("DatiInput")
        Dim n_term As Integer
        If reader.Name = "Terminalicount" Then
            n_term = reader.ReadElementString("Terminalicount")
        End If
        For kk As Integer = 0 To n_term
            ' A VB local declared without an initializer inside a loop keeps its value between
            ' iterations. If a key element is missing, the previous key stays, the key = kk test
            ' fails and that entry is skipped.
            Dim key As Integer
            If reader.Name = "key" Then
                key = reader.ReadElementString("key")
            End If
            If key = kk Then
                Dim progetto As New Regolazione
                If reader.Name = "NomeZona" Then
                    progetto.NomeZona = reader.ReadElementString("NomeZona")
                End If
                If reader.Name = "NomeTerminale" Then
                    progetto.NomeSI = reader.ReadElementString("NomeTerminale")
                End If
                If reader.Name = "tiporeg" Then
                    progetto.Tiporeg = reader.ReadElementString("tiporeg")
                End If
                If reader.Name = "NumApp" Then
                    progetto.NumApp = reader.ReadElementString("NumApp")
                End If
                If reader.Name = "Descrizione" Then
                    progetto.Descrizione = reader.ReadElementString("Descrizione")
                End If
                If reader.Name = "NumeroLivelliprog" Then
                    progetto.NumeroLivelliprog = reader.ReadElementString("NumeroLivelliprog")
                End If
                Me.Add(progetto)
            End If
        Next
    End Sub

#End Region

End Class
