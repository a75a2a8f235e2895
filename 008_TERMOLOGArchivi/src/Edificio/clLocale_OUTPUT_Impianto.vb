' Reads and writes a room's ventilation service data and several calculation results as XML, using
' hand-written readers and writers. clLocale_Ventilazione_Collezione_Servizio keeps one
' clLocale_Ventilazione_Servizio per service kind in fixed slots, and saves them to a per-room
' file whose path nomeFileXMLUtilizzato builds for both CaricaDaXML and SalvaXML. Each ReadXml
' expects the reader to be positioned already on its own start tag, so FromXML and CaricaDaXML
' call Read once before delegating. Writers leave out zero values, and Str and Val keep numbers
' culture-invariant in both directions.
Namespace Edificio

<Serializable(), Xml.Serialization.XmlRootAttribute("LVSs")> Public Class clLocale_Ventilazione_Collezione_Servizio
    Inherits List(Of clLocale_Ventilazione_Servizio)
    Public Sub New()
        ' Starts empty. ReadXml creates the three slots later if it finds the list empty.
        Me.New(False)
    End Sub

    Public Sub New(ByVal init As Boolean)
        ' Passing True pre-fills the three service slots so callers can index them at once.
        If init Then InitServizi()
    End Sub

    ''' <summary>
    ''' Fills the list in the fixed order Riscaldamento, Raffrescamento, Ventilazione, at indexes 0,
    ''' 1 and 2. ReadXml writes by those indexes, so changing this order would put loaded entries in
    ''' the wrong slots.
    ''' </summary>
    Private Sub InitServizi()
        On Error Resume Next
        Me.Clear()
        '******************
        Dim v As New clLocale_Ventilazione_Servizio
        v.QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
        Me.Add(v)
        '******************
        Dim c As New clLocale_Ventilazione_Servizio
        c.QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
        Me.Add(c)
        '******************
        Dim vc As New clLocale_Ventilazione_Servizio
        vc.QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
        Me.Add(vc)
        '******************
    End Sub

    ''' <summary>
    ''' Despite the name, this is the largest Waux among the entries, not their sum. For Waux values
    ''' 10, 25 and 0 the result is 25. Because it starts at 0, an empty list or all-negative values
    ''' give 0.
    ''' </summary>
    Public ReadOnly Property WauxTot() As Single
        Get
            On Error Resume Next
            Dim waux_t As Single = 0
            For i = 0 To Me.Count - 1
                waux_t = Math.Max(waux_t, Me(i).Waux)
            Next i
            Return waux_t
        End Get
    End Property

    ''' <summary>
    ''' True unless at least one entry has boolVentilazioneMeccanica set. An empty list therefore
    ''' counts as natural.
    ''' </summary>
    Public ReadOnly Property Naturale() As Boolean
        Get
            For Each v As Archivi.Edificio.clLocale_Ventilazione_Servizio In Me
                If v.boolVentilazioneMeccanica Then Return False
            Next
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Linear search that returns the first entry with the requested service, or Nothing when none
    ''' matches.
    ''' </summary>
    Public Function FindBy_Servizio(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione) As clLocale_Ventilazione_Servizio
        '-------------------------------------------------------------
        For Each vs As Archivi.Edificio.clLocale_Ventilazione_Servizio In Me
            If vs.QualeServizio = QualeServizio Then Return vs
        Next
        '-------------------------------------------------------------
        Return Nothing
    End Function

    Public Sub FromXML(ByVal xml As String)
        On Error Resume Next
        Dim reader As New Xml.XmlTextReader(New System.IO.StringReader(xml))
        ' Resolving external resources is turned off. Read then moves onto the first node so
        ' ReadXml can check the root element's name.
        reader.XmlResolver = Nothing
        reader.Read()
        ReadXml(reader)
        reader.Close()
    End Sub

    ''' <summary>
    ''' Writes the collection into a memory stream, flushes it, rewinds to position 0 and reads the
    ''' same bytes back as text. Errors are skipped, so the result may be only the text gathered
    ''' before a failure.
    ''' </summary>
    Public Function ToXML() As String
        On Error Resume Next
        Dim testoXML As String = ""
        Dim m As New System.IO.MemoryStream
        Using sw As New System.IO.StreamWriter(m)
            Dim writer As New Xml.XmlTextWriter(sw)
            WriteXml(writer)
            writer.Flush()
            m.Position = 0
            Dim sr As New System.IO.StreamReader(m)
            testoXML = sr.ReadToEnd
            sr = Nothing
        End Using
        Return testoXML
    End Function
    ''' <summary>
    ''' When the file does not exist, the current contents are written to create it, and nothing is
    ''' read. The collection keeps its in-memory state.
    ''' </summary>
    Public Sub CaricaDaXML(ByVal folderTemp As String, ByVal IDLocale As Integer, Optional ByVal GUID_scenario As String = "")
        On Error Resume Next
        Dim nomeFileXML As String = nomeFileXMLUtilizzato(folderTemp, IDLocale, GUID_scenario)
        '-------------------------------------------------------------
        If Not System.IO.File.Exists(nomeFileXML) Then
            SalvaXML(folderTemp, IDLocale, GUID_scenario)
            Return
        End If
        '-------------------------------------------------------------
        Dim sw As New System.IO.StreamReader(nomeFileXML)
        Dim reader As New Xml.XmlTextReader(sw)
        reader.XmlResolver = Nothing
        reader.Read()
        ReadXml(reader)
        reader.Close()
        sw.Close()
        sw = Nothing
    End Sub

    Public Sub SalvaXML(ByVal folderTemp As String, ByVal IDLocale As Integer, Optional ByVal GUID_scenario As String = "")
        On Error Resume Next
        ' Room ID 0 is never saved. This also means CaricaDaXML creates no file for ID 0.
        If IDLocale = 0 Then Exit Sub
        '-------------------------------------------------------------
        Dim nomeFileXML As String = nomeFileXMLUtilizzato(folderTemp, IDLocale, GUID_scenario)
        '-------------------------------------------------------------
        Dim sw As New System.IO.StreamWriter(nomeFileXML)
        Dim writer As New Xml.XmlTextWriter(sw)
        WriteXml(writer)
        ' The XML writer is closed before the underlying stream so its buffered output reaches the
        ' file.
        writer.Close()
        sw.Close()
        sw = Nothing
    End Sub
    ''' <summary>
    ''' Combines the folder with "input\" and an optional scenario prefix. For GUID "abc" and ID 5
    ''' the name is input\Locale_Collezione_Servizio_Ventilazione_abc_5.xml; with no GUID it is
    ''' input\Locale_Collezione_Servizio_Ventilazione_5.xml.
    ''' </summary>
    Public Shared Function nomeFileXMLUtilizzato(ByVal folderTemp As String, ByVal IDLocale As Integer, Optional ByVal GUID_scenario As String = "") As String
        Return IO.Path.Combine(folderTemp, "input\" & "Locale_Collezione_Servizio_Ventilazione_" & IIf(String.IsNullOrEmpty(GUID_scenario), "", GUID_scenario & "_") & IDLocale.ToString & ".xml")
    End Function

    Public Overloads Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        ' The reader must already sit on the collection's start tag. Otherwise nothing is read and
        ' the reader does not move.
        If reader.Name <> "Ventilazione_Collezione_Servizio" Then Exit Sub
        ' -----------------------------------
        reader.ReadStartElement("Ventilazione_Collezione_Servizio")
        ' The three slots must exist before Me(0) to Me(2) are assigned below.
        If Me.Count = 0 Then
            InitServizi()
        End If
        ' Accepts both the short "vser" and the long "Ventilazione_Servizio" element names. Each
        ' read entry replaces the slot that matches its QualeServizio, so the order in the file
        ' does not matter and a later duplicate overwrites an earlier one. An entry with any other
        ' service value is dropped.
        Do While reader.Name = "vser" OrElse reader.Name = "Ventilazione_Servizio"
            Dim vs As New clLocale_Ventilazione_Servizio
            vs.ReadXml(reader)
            Select Case vs.QualeServizio
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    Me(0) = vs
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    Me(1) = vs
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                    Me(2) = vs
            End Select
            vs = Nothing
        Loop
        ' The end tag is consumed only when the reader is actually on it.
        If reader.Name = "Ventilazione_Collezione_Servizio" And reader.NodeType = Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
        ' -----------------------------------
    End Sub
    Public Overloads Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Ventilazione_Collezione_Servizio")
        '-------------------------------------------------------------
        For Each vs As clLocale_Ventilazione_Servizio In Me
            vs.WriteXml(writer)
        Next
        '-------------------------------------------------------------
        writer.WriteEndElement()
        '-------------------------------------------------------------
    End Sub
End Class

''' <summary>
''' The o1 to o5 attribute names apply only to XmlSerializer-based handling. ReadXml and WriteXml
''' use full element names instead.
''' </summary>
<Serializable(), Xml.Serialization.XmlRootAttribute("LVS_Out")> Public Class clLocale_OUTPUT_INV_Ventilazione_Servizio
    Implements ICloneable
    <Xml.Serialization.XmlAttribute("o1")>
    Public Property c1 As Double
    <Xml.Serialization.XmlAttribute("o2")>
    Public Property Epsilon_ve As Double
    <Xml.Serialization.XmlAttribute("o3")>
    Public Property qve0 As Double
    <Xml.Serialization.XmlAttribute("o4")>
    Public Property qvekmn_riferimento_Totale As Double
    <Xml.Serialization.XmlAttribute("o5")>
    Public Property Aw_Indiretto As Double

    Public Sub ReadXml(reader As Xml.XmlReader)
        On Error Resume Next
        ' Accepts the short "coivs" tag or the class name. For an empty element, every property
        ' keeps its current value.
        If reader.Name <> "coivs" AndAlso reader.Name <> "clLocale_OUTPUT_INV_Ventilazione_Servizio" Then Exit Sub
        '*************
        Dim vuoto As Boolean = reader.IsEmptyElement
        reader.ReadStartElement()
        If vuoto Then Exit Sub
        '*************
        If reader.Name = "c1" Then
            c1 = Val(reader.ReadElementString("c1"))
        End If
        If reader.Name = "Epsilon_ve" Then
            Epsilon_ve = Val(reader.ReadElementString("Epsilon_ve"))
        End If
        If reader.Name = "qve0" Then
            qve0 = Val(reader.ReadElementString("qve0"))
        End If
        If reader.Name = "qvekmn_riferimento_Totale" Then
            qvekmn_riferimento_Totale = Val(reader.ReadElementString("qvekmn_riferimento_Totale"))
        End If
        If reader.Name = "Aw_Indiretto" Then
            Aw_Indiretto = Val(reader.ReadElementString("Aw_Indiretto"))
        End If
        '*************
        If reader.NodeType = Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("coivs")
        ' Zero values are not written. Because ReadXml does not reset missing fields, reading into
        ' an object that already holds values keeps them where the file had zeros.
        If c1 <> 0.0 Then writer.WriteElementString("c1", Str(c1))
        If Epsilon_ve <> 0.0 Then writer.WriteElementString("Epsilon_ve", Str(Epsilon_ve))
        If qve0 <> 0.0 Then writer.WriteElementString("qve0", Str(qve0))
        If qvekmn_riferimento_Totale <> 0.0 Then writer.WriteElementString("qvekmn_riferimento_Totale", Str(qvekmn_riferimento_Totale))
        If Aw_Indiretto <> 0.0 Then writer.WriteElementString("Aw_Indiretto", Str(Aw_Indiretto))
        '*************
        writer.WriteEndElement()
    End Sub
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' The copy is produced by the serializer helper for this exact type.
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clLocale_OUTPUT_INV_Ventilazione_Servizio))
    End Function
End Class

<Serializable()> Public Class clEdConf_OUTPUT_INV
    ' Involucro
    Public Temperatura_MediaMensile_Interna() As Double

    Sub New()
        ' Upper bound 11 gives 12 monthly values, indexed 0 to 11.
        ReDim Temperatura_MediaMensile_Interna(11)
    End Sub

    Public Sub Azzero()
        Array.Clear(Temperatura_MediaMensile_Interna, 0, 12)
    End Sub

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name <> "OUTPUT_Involucro" Then Exit Sub
        Dim vuoto As Boolean = reader.IsEmptyElement
        reader.ReadStartElement("OUTPUT_Involucro")
        If vuoto Then Exit Sub
        ' Htia, Ba, TetaA and Ha elements are read past and discarded. Only the monthly interior
        ' temperature is kept. Within each month they must come before the TMI element to be
        ' skipped.
        If reader.Name = "Htia" Then
            reader.ReadElementString("Htia")
        End If
        For m As Integer = 0 To 11
            If reader.Name = "Ba" & CStr(m) Then
                reader.ReadElementString("Ba" & CStr(m))
            End If
            If reader.Name = "TetaA" & CStr(m) Then
                reader.ReadElementString("TetaA" & CStr(m))
            End If
            If reader.Name = "Ha" & CStr(m) Then
                reader.ReadElementString("Ha" & CStr(m))
            End If
            If reader.Name = "TMI" & CStr(m) OrElse reader.Name = ("Temperatura_MediaMensile_Interna" & CStr(m)) Then
                ' Accepts either the short TMI name or the long name for month m. A month that is
                ' absent keeps its previous value.
                Temperatura_MediaMensile_Interna(m) = Val(reader.ReadElementString())
            End If
        Next
        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("OUTPUT_Involucro")
        For m As Integer = 0 To 11
            ' Only non-zero months are written, as TMI0 to TMI11.
            If Temperatura_MediaMensile_Interna(m) <> 0 Then
                writer.WriteElementString("TMI" & CStr(m), Str(Temperatura_MediaMensile_Interna(m)))
            End If
        Next
        writer.WriteEndElement()
    End Sub
End Class

<Serializable()> Public Class clZNR_Serra_OUTPUT_PRO_H
    Public Property Htue As Double
    Public Property Hvue As Double
    Public Property Hue As Double
    Public Property Htiu As Double
    Public Property Hviu As Double
    Public Property Hiu As Double
    Public Property bu As Double
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name <> "clZNR_Serra_OUTPUT_PRO_H" Then Exit Sub
        Dim vuoto As Boolean = reader.IsEmptyElement
        reader.ReadStartElement("clZNR_Serra_OUTPUT_PRO_H")
        ' All seven values are reset before reading, so any element left out by WriteXml because
        ' it was zero reads back as 0. An empty element yields all zeros, which makes a
        ' write-then-read round trip exact.
        Htue = 0 : Hvue = 0 : Hue = 0 : Htiu = 0 : Hviu = 0 : Hiu = 0 : bu = 0
        If vuoto Then Exit Sub
        If reader.Name = "Htue" Then
            Htue = Val(reader.ReadElementString("Htue"))
        End If
        If reader.Name = "Hvue" Then
            Hvue = Val(reader.ReadElementString("Hvue"))
        End If
        If reader.Name = "Hue" Then
            Hue = Val(reader.ReadElementString("Hue"))
        End If
        If reader.Name = "Htiu" Then
            Htiu = Val(reader.ReadElementString("Htiu"))
        End If
        If reader.Name = "Hviu" Then
            Hviu = Val(reader.ReadElementString("Hviu"))
        End If
        If reader.Name = "Hiu" Then
            Hiu = Val(reader.ReadElementString("Hiu"))
        End If
        If reader.Name = "bu" Then
            bu = Val(reader.ReadElementString("bu"))
        End If
        ' Reached only for a non-empty element, so a closing tag is expected here.
        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("clZNR_Serra_OUTPUT_PRO_H")
        If Htue <> 0 Then writer.WriteElementString("Htue", Str(Htue))
        If Hvue <> 0 Then writer.WriteElementString("Hvue", Str(Hvue))
        If Hue <> 0 Then writer.WriteElementString("Hue", Str(Hue))
        If Htiu <> 0 Then writer.WriteElementString("Htiu", Str(Htiu))
        If Hviu <> 0 Then writer.WriteElementString("Hviu", Str(Hviu))
        If Hiu <> 0 Then writer.WriteElementString("Hiu", Str(Hiu))
        If bu <> 0 Then writer.WriteElementString("bu", Str(bu))
        writer.WriteEndElement()
    End Sub
End Class


End Namespace
