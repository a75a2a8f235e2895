' Loads and saves a named set of limit values from one XML file and answers lookups against it.
' The constructor derives the path from the name, Apri fills the two lists from that file, and
' Salva rewrites it, while AddEPiLimite and AddULimite grow the lists in memory. The file has a
' Limiti root holding Nome, EtaGlimite1 and EtaGlimite2, then every EPiLimite element followed by
' every ULimite element, each of which hands its children to clFileXML_EpiLimite or
' clFileXML_ULimite. Lookups scan the lists linearly and return the first match or 0.
Imports LOGICAL.Strumenti
Imports TERMOLOG.Strumenti

Public Class clLimiti
    Dim _CreaNuovo As Boolean
    Public Property pathFileXML As String
    Public Property Nome As String
    Public Property EtaGlimite1 As Single
    Public Property EtaGlimite2 As Single
    Public Property collEPiLimite As New List(Of clFileXML_EpiLimite)
    Public Property collULimite As New List(Of clFileXML_ULimite)
    Sub New(nome As String, Optional CreaNuovo As Boolean = False)
        _Nome = nome
        _CreaNuovo = CreaNuovo
        ' For the name Base, the file is Limiti.Base.xml in the folder returned by
        ' Folder_LimitiXML. clLimiti_EmiliaRomagna builds its path the same way, so both classes
        ' share a file when given the same name.
        _pathFileXML = IO.Path.Combine(Folder_LimitiXML(), "Limiti." & _Nome & ".xml")
    End Sub

    Sub AddULimite(item As clFileXML_ULimite)
        Me.collULimite.Add(item)
    End Sub

    Sub AddEPiLimite(item As clFileXML_EpiLimite)
        Me.collEPiLimite.Add(item)
    End Sub

    ''' <summary>
    ''' Scans linearly, so a duplicate key returns the earliest entry. No match returns 0, which a
    ''' caller cannot tell apart from a stored limit of 0.
    ''' </summary>
    Public Function DammiEpiLimite(anno As clFileXML_EpiLimite.ENUM_ANNO, classificazione As clFileXML_EpiLimite.ENUM_CLASSIFICAZIONE, SsuV As clFileXML_EpiLimite.ENUM_SsuV, GG As clFileXML_EpiLimite.ENUM_GG) As Single
        For index = 0 To collEPiLimite.Count - 1
            If collEPiLimite(index).Anno = anno And collEPiLimite(index).Classificazione = classificazione And collEPiLimite(index).SsuV = SsuV And collEPiLimite(index).GG = GG Then Return collEPiLimite(index).ValoreLimite
        Next
        Return 0
    End Function

    Public Function DammiULimite(anno As clFileXML_ULimite.ENUM_ANNO, ZonaClimatica As clFileXML_ULimite.ENUM_ZONACLIMATICA, TipoStruttura As clFileXML_ULimite.ENUM_TIPOSTRUTTURA) As Single
        For index = 0 To collULimite.Count - 1
            If collULimite(index).Anno = anno And collULimite(index).ZonaClimatica = ZonaClimatica And collULimite(index).TipoStruttura = TipoStruttura Then Return collULimite(index).ValoreLimite
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Ignores Anno, so when several years hold the same zone and type, the entry earliest in the
    ''' list wins.
    ''' </summary>
    Public Function DammiULimiteSenzaAnno(ZonaClimatica As clFileXML_ULimite.ENUM_ZONACLIMATICA, TipoStruttura As clFileXML_ULimite.ENUM_TIPOSTRUTTURA) As Single
        For index = 0 To collULimite.Count - 1
            If collULimite(index).ZonaClimatica = ZonaClimatica And collULimite(index).TipoStruttura = TipoStruttura Then Return collULimite(index).ValoreLimite
        Next
        Return 0

    End Function

    ''' <summary>
    ''' Overwrites the file. Under On Error Resume Next, a failure such as a path that cannot be
    ''' opened is skipped, and the caller gets no signal.
    ''' </summary>
    Sub Salva()
        On Error Resume Next

        Dim sw As New IO.StreamWriter(_pathFileXML)
        Dim writer As New Xml.XmlTextWriter(sw)
        WriteXml(writer)
        writer.Close()
        sw.Close()
    End Sub


    Sub Apri()
        On Error Resume Next

        Dim fi As New IO.FileInfo(_pathFileXML)
        ' A missing file leaves the object unchanged.
        If fi.Exists = False Then
        Else
            Dim sr As New IO.StreamReader(_pathFileXML)
            Dim reader As New Xml.XmlTextReader(sr)
            ' Stops the reader from resolving external DTDs or entities that the file refers to.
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
    ''' Items are appended to the existing lists, so a second Apri on the same object adds every
    ''' entry again. Nome is replaced from the file, but pathFileXML is not recomputed.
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

        ' Relies on WriteXml placing all EPiLimite elements before all ULimite elements. An
        ' EPiLimite that follows a ULimite ends both loops and is not read.
        Do While reader.Name = "EPiLimite"
            Dim item As New clFileXML_EpiLimite()
            reader.ReadStartElement("EPiLimite")
            item.ReadXml(reader)
            reader.ReadEndElement()
            Me._collEPiLimite.Add(item)
            item = Nothing
        Loop

        Do While reader.Name = "ULimite"
            Dim item As New clFileXML_ULimite()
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
