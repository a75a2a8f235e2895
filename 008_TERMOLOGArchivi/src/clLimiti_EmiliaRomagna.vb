' Keeps the same file layout and flow as clLimiti, but the EPiLimite children are
' clEpiLimite_EmiliaRomagna items keyed by table, SsuV and GG, and the ULimite children are
' clULimite_EmiliaRomagna items keyed by zone and structure type. The constructor builds the path,
' Apri appends the file's entries to the lists, Salva rewrites the file, and the two Dammi
' functions return the first matching value or 0. The root element, the file name pattern and the
' element names all match clLimiti, so files from either class have the same outer shape.
Imports LOGICAL.Strumenti
Imports TERMOLOG.Strumenti

Public Class clLimiti_EmiliaRomagna
    Dim _CreaNuovo As Boolean
    Public Property pathFileXML As String
    Public Property Nome As String
    Public Property EtaGlimite1 As Single
    Public Property EtaGlimite2 As Single
    Public Property collEPiLimite As New List(Of clEpiLimite_EmiliaRomagna)
    Public Property collULimite As New List(Of clULimite_EmiliaRomagna)
    Sub New(nome As String, Optional CreaNuovo As Boolean = False)
        _Nome = nome
        _CreaNuovo = CreaNuovo
        ' The name Base gives Limiti.Base.xml, the same file that clLimiti would use for that
        ' name.
        _pathFileXML = IO.Path.Combine(Folder_LimitiXML(), "Limiti." & _Nome & ".xml")
    End Sub

    Sub AddULimite(item As clULimite_EmiliaRomagna)
        Me.collULimite.Add(item)
    End Sub

    Sub AddEPiLimite(item As clEpiLimite_EmiliaRomagna)
        Me.collEPiLimite.Add(item)
    End Sub

    ''' <summary>
    ''' Checks all three keys. The first match in list order wins, and no match returns 0, the same
    ''' as a stored zero.
    ''' </summary>
    Public Function DammiEpiLimiteEmiliaRomagna(tabella As clEpiLimite_EmiliaRomagna.ENUM_TABELLA, SsuV As clEpiLimite_EmiliaRomagna.ENUM_SsuV, gg As clEpiLimite_EmiliaRomagna.ENUM_GG) As Single
        For index = 0 To collEPiLimite.Count - 1
            If collEPiLimite(index).Tabella = tabella And collEPiLimite(index).GG = gg And collEPiLimite(index).SsuV = SsuV Then Return collEPiLimite(index).ValoreLimite
        Next
        Return 0
    End Function


    ''' <summary>
    ''' Has no year key, so when entries repeat a zone and type, the earliest one in the list is
    ''' returned.
    ''' </summary>
    Public Function DammiULimiteEmiliaRomagna(ZonaClimatica As clULimite_EmiliaRomagna.ENUM_ZONACLIMATICA, TipoStruttura As clULimite_EmiliaRomagna.ENUM_TIPOSTRUTTURA) As Single
        For index = 0 To collULimite.Count - 1
            If collULimite(index).ZonaClimatica = ZonaClimatica And collULimite(index).TipoStruttura = TipoStruttura Then Return collULimite(index).ValoreLimite
        Next
        Return 0

    End Function

    ''' <summary>
    ''' Overwrites the file. Errors are passed on to the caller.
    ''' </summary>
    Sub Salva()
        ' Created before the Try, so a path that cannot be opened throws straight to the caller
        ' with nothing left to close.
        Dim sw As New IO.StreamWriter(_pathFileXML)
        Try
            Dim writer As New Xml.XmlTextWriter(sw)
            WriteXml(writer)
            writer.Close()
        Finally
            sw.Close()
        End Try
    End Sub


    Sub Apri()
        On Error Resume Next

        Dim fi As New IO.FileInfo(_pathFileXML)
        If fi.Exists = False Then
        Else
            Dim sr As New IO.StreamReader(_pathFileXML)
            Dim reader As New Xml.XmlTextReader(sr)
            ' Prevents the reader from fetching external DTDs or entities named in the file.
            reader.XmlResolver = Nothing
            ReadXml(reader)
            reader.Close()
            sr.Close()
        End If
    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema

        Return Nothing

    End Function
    ''' <summary>
    ''' Appends to the existing lists, so calling Apri twice duplicates entries. Reads must follow
    ''' WriteXml's order, with all EPiLimite elements before the ULimite ones, or later items are
    ''' not read.
    ''' </summary>
    Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next

        reader.ReadStartElement("Limiti")
        _Nome = reader.ReadElementString("Nome")
        Dim EtaGlimite1 As String = reader.ReadElementString("EtaGlimite1")
        EtaGlimite1 = ControlloSeparatoreDecimale(EtaGlimite1)

        _EtaGlimite1 = EtaGlimite1
        Dim EtaGlimite2 As String = reader.ReadElementString("EtaGlimite2")
        EtaGlimite2 = ControlloSeparatoreDecimale(EtaGlimite2)

        _EtaGlimite2 = EtaGlimite2

        Do While reader.Name = "EPiLimite"
            Dim item As New clEpiLimite_EmiliaRomagna()
            reader.ReadStartElement("EPiLimite")
            item.ReadXml(reader)
            reader.ReadEndElement()
            Me._collEPiLimite.Add(item)
            item = Nothing
        Loop

        Do While reader.Name = "ULimite"
            Dim item As New clULimite_EmiliaRomagna()
            reader.ReadStartElement("ULimite")
            item.ReadXml(reader)
            reader.ReadEndElement()
            Me._collULimite.Add(item)
            item = Nothing
        Loop

        reader.ReadEndElement()
    End Sub


    Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartDocument()
        writer.WriteStartElement("Limiti")

        writer.WriteElementString("Nome", _Nome)

        writer.WriteElementString("EtaGlimite1", Str(_EtaGlimite1))
        writer.WriteElementString("EtaGlimite2", Str(_EtaGlimite2))
        For index = 0 To _collEPiLimite.Count - 1
            writer.WriteStartElement("EPiLimite")
            Me._collEPiLimite(index).WriteXml(writer)
            writer.WriteEndElement()
        Next
        For indice = 0 To _collULimite.Count - 1
            writer.WriteStartElement("ULimite")
            Me._collULimite(indice).WriteXml(writer)
            writer.WriteEndElement()
        Next

        writer.WriteEndElement()

    End Sub

End Class
