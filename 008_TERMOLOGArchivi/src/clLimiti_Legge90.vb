' Loads, queries and saves one named set of transmittance limits stored as Limiti90.<name>.xml in
' Strumenti.Programma.Folder_LimitiXML. The constructor fixes the path, Apri fills collULimite
' from the file through ReadXml, DammiULimite searches the loaded rows, and Salva writes
' collULimite back through WriteXml.
Imports System.IO
Imports System.Xml
Public Class clLimiti_Legge90

    Private _pathFileXML As String
    Private _Nome As String
    Public Property collULimite As New List(Of clFileXML_ULimite_Legge90)


    Public Sub New(ByVal nome As String, Optional CreaNuovo As Boolean = False)
        On Error Resume Next
        _Nome = nome
        ' Uses the same naming pattern that LimitiENormative scans with Limiti90.*.xml; the file
        ' is not touched here.
        _pathFileXML = Path.Combine(Strumenti.Programma.Folder_LimitiXML, "Limiti90" & "." & _Nome & ".xml")

    End Sub

    ''' <summary>
    ''' Linear search that returns the first row whose four keys all match. It returns 0 when
    ''' nothing matches, including before Apri or when the file was missing.
    ''' </summary>
    Public Function DammiULimite(ByVal tipologiaRelazione As clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE, ByVal anno As clFileXML_ULimite_Legge90.ENUM_ANNO, ByVal ZonaClimatica As clFileXML_ULimite_Legge90.ENUM_ZONACLIMATICA, ByVal TipoStruttura As clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA) As Single
        For i = 0 To Me.collULimite.Count - 1
            If Me.collULimite(i).TipologiaRelazione = tipologiaRelazione And Me.collULimite(i).Anno = anno And Me.collULimite(i).ZonaClimatica = ZonaClimatica And Me.collULimite(i).TipoStruttura = TipoStruttura Then
                Return Me.collULimite(i).ValoreLimite
            End If
        Next
        Return 0
    End Function

    Public Sub Salva()

        ' Overwrites any file at the path with the current collULimite.
        Dim w As New System.IO.StreamWriter(_pathFileXML)
        Dim xmlw As New XmlTextWriter(w)
        Me.WriteXml(xmlw)
        xmlw.Close()
        w.Close()
    End Sub
    Public Sub Apri()

        Dim f As New System.IO.FileInfo(_pathFileXML)
        ' A missing file leaves collULimite as it was, without error.
        If f.Exists = False Then
            Exit Sub
        End If

        Dim r As New System.IO.StreamReader(_pathFileXML)
        Dim xmlr As New XmlTextReader(r)
        Try
            ' With no resolver, external resources referenced by the file are not fetched.
            xmlr.XmlResolver = Nothing
            ' Rows are appended to collULimite, so a second Apri adds duplicates; DammiULimite
            ' still returns the first match.
            Me.ReadXml(xmlr)
        Finally
            xmlr.Close()
            r.Close()
        End Try
    End Sub


    Public Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function
    Public Sub ReadXml(ByVal reader As XmlReader)

        ' Skips nodes until one named Limiti or the end of the file, passing over the declaration
        ' and whitespace.
        While True
            If reader.Name = "Limiti" Or reader.EOF = True Then Exit While
            reader.Read()
        End While

        reader.ReadStartElement("Limiti")

        ' Replaces _Nome with the file's Nome element, while _pathFileXML keeps the value set by
        ' the constructor.
        _Nome = reader.ReadElementString("Nome")


        ' Each ULimite start tag is consumed, its fields are read by the row's ReadXml, and the
        ' end tag is consumed when the reader sits on it, so the loop continues while the next
        ' node is another ULimite.
        While reader.Name = "ULimite"
            Dim Element As New clFileXML_ULimite_Legge90
            reader.ReadStartElement("ULimite")

            If reader.Name = "Limiti" Then Exit While
            If reader.Name = "ULimite" Then
            Else
                Element.ReadXml(reader)
                collULimite.Add(Element)
            End If
            If reader.Name = "ULimite" And (reader.NodeType = XmlNodeType.EndElement) Then reader.ReadEndElement()
            Element = Nothing
        End While
        If reader.Name = "Limiti" Then reader.ReadEndElement()

    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("Limiti")

        writer.WriteElementString("Nome", _Nome)

        For i = 0 To collULimite.Count - 1

            writer.WriteStartElement("ULimite")

            collULimite(i).WriteXml(writer)

            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
    End Sub

    Public Const Ggl_Fsh As Double = 0.35
    Public Const ULimite_Partizioni As Double = 0.8


End Class
