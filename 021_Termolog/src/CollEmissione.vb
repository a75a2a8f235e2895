' Persists a list of Emissione entries to a per-session XML file in folderTemp and loads them
' back. SalvaXML and CaricaDaXML build the same file name from the guid, then pass a text writer
' or reader to the private WriteXml and ReadXml pair. Entries are stored as a flat run of elements
' with no wrapper per entry, so both methods must agree on element names and their order.
Imports TERMOLOG.Archivi.ClGlobal

Public Class CollEmissione
    Inherits List(Of Emissione)
#Region "Salvataggio"
    Public Sub SalvaXML(guid_ui As String)
        Dim fnome As String = IO.Path.Combine(folderTemp, "Emissione_" & guid_ui & ".xml")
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
        Dim fnome As String = IO.Path.Combine(folderTemp, "Emissione_" & guid_ui & ".xml")
        Dim fi = New IO.FileInfo(fnome)
        ' A missing file is not an error and leaves the list unchanged; a present file appends its
        ' entries to whatever the list already holds.
        If fi.Exists = False Then Exit Sub
        Dim sr As New IO.StreamReader(fnome)
        Dim reader As New Xml.XmlTextReader(sr)
        reader.XmlResolver = Nothing
        ReadXml(reader)
        reader.Close()
        sr.Close()
    End Sub
    Private Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("DatiInput")
        ' This stores the last index, not the count: three entries write 2, and an empty list
        ' writes -1 so ReadXml's loop never runs.
        writer.WriteElementString("Terminalicount", Count - 1)
        For ii As Integer = 0 To Count - 1
            writer.WriteElementString("key", ii)
            writer.WriteElementString("NomeZona", Item(ii).NomeZona)
            writer.WriteElementString("NomeTerminale", Item(ii).NomeSI)
            writer.WriteElementString("tiporeg", Item(ii).Tiporeg)
            writer.WriteElementString("NumApp", Item(ii).NumApp)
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
        ' The inclusive bound pairs with Count - 1 in WriteXml, so 2 reads entries 0, 1 and 2; a
        ' missing count leaves n_term at 0 and one entry is tried.
        For kk As Integer = 0 To n_term
            Dim key As Integer
            If reader.Name = "key" Then
                key = reader.ReadElementString("key")
            End If
            ' An entry is added only when its key matches the loop index. Each field is read only
            ' if the reader sits on that element, so fields absent from the file keep their
            ' defaults.
            If key = kk Then
                Dim progetto As New Emissione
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
                Me.Add(progetto)
            End If
        Next
    End Sub

#End Region

End Class
