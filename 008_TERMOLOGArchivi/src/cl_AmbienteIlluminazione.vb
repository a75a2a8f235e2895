Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra.Serializzatore

''' <summary>
''' Instances are stored in two separate ways. The XmlSerializer path uses the short names x1, x2
''' and so on that are declared on the properties. ReadXml and WriteXml use long, descriptive
''' element names instead. The class does not implement IXmlSerializable, so the serializer never
''' calls those two methods.
''' </summary>
<Serializable()>
<XmlRoot("AmbienteIll")>
Public Class cl_AmbienteIlluminazione
    Implements ICloneable
    <XmlAttribute("x1")> Public Property Nome As String = ""
    ''' <summary>
    ''' The constructor presets this to a new GUID string, and a stored value overwrites it when one
    ''' is read. A record loaded without a GUID element therefore keeps a fresh identifier.
    ''' </summary>
    <XmlAttribute("x2")> Public Property GUID As String = ""
    <XmlAttribute("x3")> Public Property GUID_UI As String = ""

    <XmlAttribute("x4")> Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE
    <XmlAttribute("x5")> Public Property SubClassificazione As clProgetto.E_SUBCLASSIFICAZIONE
    <XmlAttribute("x6")> Public Property cmbTipologiaAmbiente As Integer
    <XmlAttribute("x7")> Public Property SUtile As Double
    <XmlAttribute("x8")> Public Property Note As String

    ''' <summary>
    ''' Its fields are read and written one by one inside this class's ReadXml and WriteXml, so a
    ''' new input field needs matching lines in both methods.
    ''' </summary>
    <XmlElement("x9")> Public Property inpILL As New cl_INPUT_Illuminazione

    <XmlArray("x10")> <XmlArrayItem("x")> Public Property collContributiIlluminazione As New cl_CollezioneContributoIlluminazione
    ''' <summary>
    ''' Neither storage format keeps the two output objects. ReadXml leaves the current ones in
    ''' place, and an instance created by the serializer gets new ones from these initializers.
    ''' </summary>
    <XmlIgnore> Public Property outILL_Interna As New cl_OUTPUT_Illuminazione_Interna
    <XmlIgnore> Public Property outILL_Esterna As New cl_OUTPUT_Illuminazione_Esterna

    Public Sub New()
        GUID = System.Guid.NewGuid().ToString()
    End Sub

    ''' <summary>
    ''' Acts only when the reader is positioned on an AmbienteIlluminazione start tag and does
    ''' nothing otherwise. Each child is matched against the reader's current name in the same fixed
    ''' order that WriteXml emits. An absent element is simply skipped, but one that appears out of
    ''' order is not consumed, and the later checks stop matching. Because of On Error Resume Next,
    ''' any read that fails moves on to the next statement instead of raising.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "AmbienteIlluminazione" Then
            reader.ReadStartElement("AmbienteIlluminazione")
            If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
            If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
            If reader.Name = "GUID_UI" Then GUID_UI = reader.ReadElementString("GUID_UI")

            ' Val parses the leading number with a dot as the decimal separator regardless of
            ' culture, which matches the Str output of WriteXml. For example, " 12.5" reads back
            ' as 12.5, and text with no leading number gives 0.
            If reader.Name = "Classificazione" Then Classificazione = Val(reader.ReadElementString("Classificazione"))
            If reader.Name = "SubClassificazione" Then SubClassificazione = Val(reader.ReadElementString("SubClassificazione"))
            If reader.Name = "cmbTipologiaAmbiente" Then cmbTipologiaAmbiente = Val(reader.ReadElementString("cmbTipologiaAmbiente"))
            If reader.Name = "SUtile" Then SUtile = Val(reader.ReadElementString("SUtile"))
            If reader.Name = "Note" Then Note = reader.ReadElementString("Note")

            If reader.Name = "PotenzaTotaleIlluminazioneArtificiale" Then inpILL.PotenzaTotaleIlluminazioneArtificiale = Val(reader.ReadElementString("PotenzaTotaleIlluminazioneArtificiale"))
            If reader.Name = "TipoIlluminamentoAmbiente" Then inpILL.TipoIlluminamentoAmbiente = Val(reader.ReadElementString("TipoIlluminamentoAmbiente"))
            If reader.Name = "TipoSistemaControlloLuceArtificiale" Then inpILL.TipoSistemaControlloLuceArtificiale = Val(reader.ReadElementString("TipoSistemaControlloLuceArtificiale"))
            If reader.Name = "TipoSistemaControlloPresenza" Then inpILL.TipoSistemaControlloPresenza = Val(reader.ReadElementString("TipoSistemaControlloPresenza"))
            ' Boolean fields are read as text and converted implicitly, so the "True" or "False"
            ' written by CStr comes back as the same value.
            If reader.Name = "boolAccensioneContemporaneaApparecchi" Then inpILL.boolAccensioneContemporaneaApparecchi = reader.ReadElementString("boolAccensioneContemporaneaApparecchi")
            If reader.Name = "TipoVetroSerramenti" Then inpILL.TipoVetroSerramenti = Val(reader.ReadElementString("TipoVetroSerramenti"))
            If reader.Name = "FattoreIlluminamentoCostante" Then inpILL.FattoreIlluminamentoCostante = Val(reader.ReadElementString("FattoreIlluminamentoCostante"))
            If reader.Name = "ill_UsaCENED2" Then inpILL.ill_UsaCENED2 = reader.ReadElementString("ill_UsaCENED2")

            If reader.Name = "impostafaPersonale" Then inpILL.impostafaPersonale = reader.ReadElementString("impostafaPersonale")
            If reader.Name = "faPersonale" Then inpILL.faPersonale = Val(reader.ReadElementString("faPersonale"))

            If reader.Name = "impostaWpPersonale" Then inpILL.impostaWpPersonale = reader.ReadElementString("impostaWpPersonale")
            If reader.Name = "WpPersonale" Then inpILL.WpPersonale = Val(reader.ReadElementString("WpPersonale"))


            ' The existing contributions are cleared only when this wrapper element is present.
            ' Each child is read by cl_ContributoIlluminazione.ReadXml, which consumes its own
            ' start and end tags, so the loop moves forward.
            If reader.Name = "ContributiIlluminazione" Then
                collContributiIlluminazione.Clear()
                reader.ReadStartElement("ContributiIlluminazione")
                While reader.Name = "ContributoIlluminazione"
                    Dim newContributo As New cl_ContributoIlluminazione
                    newContributo.ReadXml(reader)
                    collContributiIlluminazione.Add(newContributo)
                End While
                ' The wrapper's end tag is consumed only when the reader sits on it. An empty
                ' wrapper written as a single self-closing tag has already been passed by
                ' ReadStartElement.
                If reader.Name = "ContributiIlluminazione" Then reader.ReadEndElement()
            End If

            ' Consumes the record's end tag, leaving the caller's reader on whatever follows.
            reader.ReadEndElement() ' chiude il record
        End If
    End Sub
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("AmbienteIlluminazione")
        writer.WriteElementString("Nome", Nome)
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("GUID_UI", GUID_UI)

        ' Str writes numbers with a dot as the decimal separator and a leading space for
        ' non-negative values, so 12.5 becomes " 12.5". Val accepts that leading space when
        ' reading.
        writer.WriteElementString("Classificazione", Str(Classificazione))
        writer.WriteElementString("SubClassificazione", Str(SubClassificazione))
        writer.WriteElementString("cmbTipologiaAmbiente", Str(cmbTipologiaAmbiente))
        writer.WriteElementString("SUtile", Str(SUtile))
        writer.WriteElementString("Note", Note)


        writer.WriteElementString("PotenzaTotaleIlluminazioneArtificiale", Str(inpILL.PotenzaTotaleIlluminazioneArtificiale))
        writer.WriteElementString("TipoIlluminamentoAmbiente", Str(inpILL.TipoIlluminamentoAmbiente))
        writer.WriteElementString("TipoSistemaControlloLuceArtificiale", Str(inpILL.TipoSistemaControlloLuceArtificiale))
        writer.WriteElementString("TipoSistemaControlloPresenza", Str(inpILL.TipoSistemaControlloPresenza))
        writer.WriteElementString("boolAccensioneContemporaneaApparecchi", Str(inpILL.boolAccensioneContemporaneaApparecchi))
        writer.WriteElementString("TipoVetroSerramenti", Str(inpILL.TipoVetroSerramenti))
        writer.WriteElementString("FattoreIlluminamentoCostante", Str(inpILL.FattoreIlluminamentoCostante))
        writer.WriteElementString("ill_UsaCENED2", CStr(inpILL.ill_UsaCENED2))


        writer.WriteElementString("impostafaPersonale", CStr(inpILL.impostafaPersonale))
        writer.WriteElementString("faPersonale", Str(inpILL.faPersonale))
        writer.WriteElementString("impostaWpPersonale", CStr(inpILL.impostaWpPersonale))
        writer.WriteElementString("WpPersonale", Str(inpILL.WpPersonale))


        ' The wrapper is written even for an empty collection, so ReadXml still finds it and
        ' clears the list on load.
        writer.WriteStartElement("ContributiIlluminazione")
        For i As Integer = 0 To collContributiIlluminazione.Count - 1
            collContributiIlluminazione(i).WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteEndElement() ' chiude il record

    End Sub

    ''' <summary>
    ''' The copy comes from Serializzatore.Clone, given this exact type. If that call raises, the
    ''' error is swallowed and the function returns Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return Serializzatore.Clone(Me, GetType(cl_AmbienteIlluminazione))
    End Function
End Class
<Serializable()>
<XmlRoot("AmbientiIll")>
Public Class cl_CollezioneAmbienteIlluminazione
    Inherits List(Of cl_AmbienteIlluminazione)
    Implements ICloneable

    Public Overloads Sub Add(item As cl_AmbienteIlluminazione)
        MyBase.Add(item)
    End Sub
    ''' <summary>
    ''' Because it is declared Shadows, this indexer is used only when the collection is accessed
    ''' through this type. Through a List reference, the base indexer runs with the same effect.
    ''' </summary>
    Default Public Shadows Property Item(ByVal index As Integer) As cl_AmbienteIlluminazione
        Get
            Return MyBase.Item(index)
        End Get
        Set(value As cl_AmbienteIlluminazione)
            MyBase.Item(index) = value
        End Set
    End Property
    Public Overloads Function Remove(ByVal item As cl_AmbienteIlluminazione) As Boolean
        Return MyBase.Remove(item)
    End Function
    ''' <summary>
    ''' A linear scan that returns the first entry whose GUID is equal. With duplicate GUIDs, the
    ''' later entries are never found. It returns Nothing for an empty list or when nothing matches.
    ''' </summary>
    Public Function Find(GUID As String) As cl_AmbienteIlluminazione
        For i = 0 To Count - 1
            If Me(i).GUID = GUID Then Return Me(i)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' An index outside 0 to Count - 1 raises inside Me(indice), and On Error Resume Next swallows
    ''' it, so nothing is removed. Removal is by value, so if the same object appears twice, the
    ''' earlier occurrence goes.
    ''' </summary>
    Public Overloads Sub Remove(indice As Integer)
        On Error Resume Next
        Remove(Me(indice))
    End Sub
    Public Sub New()
        MyBase.New
    End Sub
    ''' <summary>
    ''' Builds a new collection holding the Clone result of each element, in the same order.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim newCollezioneAmbienteIll As New cl_CollezioneAmbienteIlluminazione
        For Each elemento As cl_AmbienteIlluminazione In Me
            newCollezioneAmbienteIll.Add(elemento.Clone)
        Next
        Return newCollezioneAmbienteIll
    End Function
End Class
''' <summary>
''' Holds four integer IDs and six parallel arrays of 12 Double values, indexed 0 to 11. The owning
''' contribution marks this object XmlIgnore, so it is not stored with it.
''' </summary>
<Serializable()>
<XmlRoot("ContributoIll_Out")>
Public Class cl_ContributoIlluminazione_OUTPUT
    <XmlAttribute("x1")> Public Property OstruzioneEsternaPeggiore_ID As Integer = 0
    <XmlAttribute("x2")> Public Property AggettoHPeggiore_ID As Integer = 0
    <XmlAttribute("x3")> Public Property AggettoV_SX_Peggiore_ID As Integer = 0
    <XmlAttribute("x4")> Public Property AggettoV_DX_Peggiore_ID As Integer = 0

    <XmlElement("x5")> Public Fhor(0 To 11) As Double
    <XmlElement("x6")> Public Fov(0 To 11) As Double
    <XmlElement("x7")> Public Ffin(0 To 11) As Double
    <XmlElement("x8")> Public Ffin_SX(0 To 11) As Double
    <XmlElement("x9")> Public Ffin_DX(0 To 11) As Double
    <XmlElement("x10")> Public Fshob(0 To 11) As Double
    ''' <summary>
    ''' Sets the four IDs to 0 and zeroes all 12 entries of each array in place. The same array
    ''' objects are kept, so any reference already held to them sees the zeros.
    ''' </summary>
    Public Sub Azzera()
        OstruzioneEsternaPeggiore_ID = 0
        AggettoHPeggiore_ID = 0
        AggettoV_SX_Peggiore_ID = 0
        AggettoV_DX_Peggiore_ID = 0
        Array.Clear(Fhor, 0, 12)
        Array.Clear(Fov, 0, 12)
        Array.Clear(Ffin, 0, 12)
        Array.Clear(Ffin_SX, 0, 12)
        Array.Clear(Ffin_DX, 0, 12)
        Array.Clear(Fshob, 0, 12)
    End Sub
End Class
<Serializable()>
<XmlRoot("ContributoIll")>
Public Class cl_ContributoIlluminazione
    Implements ICloneable
    <XmlAttribute("x1")> Public Property GUID As String = ""
    <XmlAttribute("x2")> Public Property IDStruttura As Integer
    ''' <summary>
    ''' Defaults to 1 for a new contribution, and ReadXml replaces it when the element is present.
    ''' </summary>
    <XmlAttribute("x3")> Public Property NElementi As Integer = 1
    <XmlAttribute("x4")> Public Property AreaNetta As Double
    <XmlAttribute("x5")> Public Property gamma As Double
    <XmlAttribute("x6")> Public Property beta As Double
    <XmlArray("x7")> <XmlArrayItem("x")> Public Property collApporti As New clCollezioneApportiSolari
    ''' <summary>
    ''' Excluded from both storage formats, and ReadXml leaves the existing instance untouched.
    ''' </summary>
    <XmlIgnore> Public Property OUT As New cl_ContributoIlluminazione_OUTPUT

    ''' <summary>
    ''' Follows the same fixed-order matching as the environment's ReadXml. It acts only on a
    ''' ContributoIlluminazione start tag and swallows read errors.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "ContributoIlluminazione" Then
            reader.ReadStartElement("ContributoIlluminazione")
            If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
            If reader.Name = "IDStruttura" Then IDStruttura = Val(reader.ReadElementString("IDStruttura"))
            If reader.Name = "NElementi" Then NElementi = Val(reader.ReadElementString("NElementi"))
            If reader.Name = "AreaNetta" Then AreaNetta = Val(reader.ReadElementString("AreaNetta"))
            If reader.Name = "gamma" Then gamma = Val(reader.ReadElementString("gamma"))
            If reader.Name = "beta" Then beta = Val(reader.ReadElementString("beta"))

            ' collApporti is replaced with a new empty collection whether or not an Apporti
            ' element follows. Reading a record without Apporti therefore drops any earlier
            ' entries.
            Dim newApporto As New clApportoSolare
            collApporti = New clCollezioneApportiSolari
            If reader.Name = "Apporti" Then
                reader.ReadStartElement("Apporti")
                While reader.Name = "Apporto"
                    ' The Apporto wrapper tags are handled here, and only the inner content is
                    ' read by clApportoSolare.ReadXml. This mirrors WriteXml, which wraps each
                    ' app.WriteXml call in the same tags.
                    reader.ReadStartElement("Apporto")
                    newApporto = New clApportoSolare
                    newApporto.ReadXml(reader)
                    reader.ReadEndElement()
                    collApporti.Add(newApporto)
                    newApporto = Nothing
                End While
                If reader.Name = "Apporti" Then reader.ReadEndElement()
            End If
            reader.ReadEndElement() ' chiude il record
        End If
    End Sub
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("ContributoIlluminazione")
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("IDStruttura", Str(IDStruttura))
        writer.WriteElementString("NElementi", Str(NElementi))
        writer.WriteElementString("AreaNetta", Str(AreaNetta))
        writer.WriteElementString("gamma", Str(gamma))
        writer.WriteElementString("beta", Str(beta))
        ' The Apporti wrapper is written even when collApporti is Nothing or empty. This leaves an
        ' empty wrapper, from which ReadXml rebuilds an empty collection.
        writer.WriteStartElement("Apporti")
        If Not collApporti Is Nothing Then
            For Each app As clApportoSolare In collApporti
                writer.WriteStartElement("Apporto")
                app.WriteXml(writer)
                writer.WriteEndElement()
            Next
        End If
        writer.WriteEndElement()
        writer.WriteEndElement() ' chiude il record

    End Sub
    ''' <summary>
    ''' The copy comes from Serializzatore.Clone, given this type. If that call fails, the swallowed
    ''' error makes the function return Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Return Serializzatore.Clone(Me, GetType(cl_ContributoIlluminazione))
    End Function

End Class
