' Keeps a list of revision records (an ID, a document file name, a timestamp and the author's
' computer name) and stores it as revisioni.xml in a given folder. Salva writes the list through
' WriteXml, which writes each record as its own Revisione element, in list order. Carica opens the
' file if it exists, and ReadXml walks the records; each clRevisione.ReadXml consumes exactly one
' element and leaves the reader on the next one. Element names and field order in each ReadXml
' must match its WriteXml.
Imports RensaTra
Imports System.IO
Imports System.Globalization
Namespace Revisioni
    <Serializable, Xml.Serialization.XmlRoot("Rev")> Public Class clRevisione
        Implements ICloneable
        ''' <summary>
        ''' Defaults are the computer name, the local current time and a fresh GUID; ReadXml
        ''' overwrites all of them when loading.
        ''' </summary>
        Sub New()
            Me.Autore = My.Computer.Name
            Me.Data = Now
            Me.GUID = System.Guid.NewGuid.ToString
        End Sub
        <Xml.Serialization.XmlAttribute("r1")> Public Property GUID As String
        <Xml.Serialization.XmlAttribute("r2")> Public Property NomeFileDOC As String
        <Xml.Serialization.XmlAttribute("r3")> Public Property Data As DateTime
        <Xml.Serialization.XmlAttribute("r4")> Public Property Autore As String

        Public Sub ReadXml(reader As System.Xml.XmlReader)
            On Error Resume Next
            ' Nothing happens unless the reader is on a Revisione tag. ReadElementString expects
            ' GUID, NomeFileDOC, Data and Autore in exactly that order, and On Error Resume Next
            ' skips any field that fails. After ReadEndElement the reader is on the node after
            ' this record.
            If reader.Name = "Revisione" Then
                reader.ReadStartElement("Revisione")

                Me.GUID = reader.ReadElementString("GUID")
                Me.NomeFileDOC = reader.ReadElementString("NomeFileDOC")
                ' This format must stay identical to the one in WriteXml. The seven "f" digits
                ' keep every tick, so Data comes back unchanged after a save and load. Files
                ' written before under a culture whose time separator is a dot carry dots there.
                Me.Data = DateTime.ParseExact(reader.ReadElementString("Data"), {"yyyy-MM-ddTHH:mm:ss.fffffff", "yyyy-MM-ddTHH.mm.ss.fffffff"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
                Me.Autore = reader.ReadElementString("Autore")

                reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(writer As System.Xml.XmlWriter)
            writer.WriteStartElement("Revisione")

            writer.WriteElementString("GUID", Me.GUID)
            writer.WriteElementString("NomeFileDOC", Me.NomeFileDOC)
            writer.WriteElementString("Data", Me.Data.ToString("yyyy-MM-ddTHH:mm:ss.fffffff", CultureInfo.InvariantCulture))
            writer.WriteElementString("Autore", Me.Autore)

            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' The copy takes only Autore and NomeFileDOC; its GUID and Data are new ones from New.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim Tmp As New clRevisione With {
                .Autore = Me.Autore,
                .NomeFileDOC = Me.NomeFileDOC
            }
            Return Tmp
        End Function
    End Class
    <Serializable, Xml.Serialization.XmlRoot("Revisioni")> Public Class clRevisioni
        Inherits List(Of Archivi.Revisioni.clRevisione)

        Public Sub ReadXml(reader As System.Xml.XmlReader)
            ' A new reader is on no node yet, so one Read moves it to the root; Salva writes no
            ' XML declaration ahead of it.
            If reader.Name = "" Then reader.Read()
            If reader.Name = "Revisioni" Then
                reader.ReadStartElement("Revisioni")
                ' This test does not skip whitespace, so it relies on records following each other
                ' directly, as Salva writes them without indentation.
                Do While reader.Name = "Revisione"
                    Dim Rev As New clRevisione
                    Rev.ReadXml(reader)
                    Me.Add(Rev)
                Loop
                If reader.Name = "Revisioni" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(writer As System.Xml.XmlWriter)
            writer.WriteStartElement("Revisioni")
            For i = 0 To Me.Count - 1
                Me(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub
        Public Sub Carica(cartella As String)
            On Error Resume Next
            Dim Percorso = IO.Path.Combine(cartella, "revisioni.xml")
            ' A missing file leaves the list unchanged; records that are found are added after any
            ' existing items.
            If Not IO.File.Exists(Percorso) Then Exit Sub
            Dim Archivio As New StreamReader(Percorso)
            Dim Reader As New System.Xml.XmlTextReader(Archivio)
            ' Setting Nothing stops the reader from fetching external DTDs or entities.
            Reader.XmlResolver = Nothing
            Me.ReadXml(Reader)
            Reader.Close()
            Archivio.Close()
        End Sub
        Public Sub Salva(cartella As String)
            Dim Percorso = IO.Path.Combine(cartella, "revisioni.xml")
            ' Any existing revisioni.xml is overwritten; Finally closes the file even if writing
            ' throws.
            Dim Archivio As New StreamWriter(Percorso)
            Try
                Dim Writer As New System.Xml.XmlTextWriter(Archivio)
                Me.WriteXml(Writer)
                Writer.Close()
            Finally
                Archivio.Close()
            End Try
        End Sub
    End Class
End Namespace
