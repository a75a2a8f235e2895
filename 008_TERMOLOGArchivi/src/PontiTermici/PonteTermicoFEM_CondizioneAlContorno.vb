' Models one boundary condition of a two-dimensional finite-element thermal bridge. It is an edge
' from PuntoA to PuntoB that carries an imposed temperature, a surface resistance, a position and
' several flags. The ComponentModel attributes decide which properties a property grid shows,
' under which category and label, and which ones it keeps read-only. ReadXml and WriteXml map the
' scalars to attributes of a CC element and pass the two end points, in the same order both ways,
' to PonteTermicoFEM_Punto as child elements. Clone builds an independent deep copy by binary
' serialization, and GetIntersezione lets a caller test the edge against another segment.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports WW.Math

Namespace PontiTermici
''' <summary>
''' Required by the BinaryFormatter in Clone; every object reachable from the fields, the two points
''' included, must be serializable too or Serialize throws.
''' </summary>
<Serializable()>
Public Class PonteTermicoFEM_CondizioneAlContorno
    Implements IXmlSerializable, ICloneable

    '' un lato del triangolo che rappresenta la condizione al contorno

    <Browsable(False)> Public Property GUID As String
    <Category("Varie")>
    <Description("Descrizione facoltativa della condizione al contorno")>
    <DisplayName("Descrizione")>
    <Browsable(True)>
    Public Property NomeCondizione As String
    <Category("Geometria")>
    <Description("Punto geometrico iniziale")>
    <DisplayName("Punto A")>
    <Browsable(True)>
    <TypeConverter(GetType(PuntoTypeConverter))>
    Public Property PuntoA As PonteTermicoFEM_Punto
    <Category("Geometria")>
    <Description("Punto geometrico finale")>
    <DisplayName("Punto B")>
    <Browsable(True)>
    <TypeConverter(GetType(PuntoTypeConverter))>
    Public Property PuntoB As PonteTermicoFEM_Punto
    <Category("Geometria")>
    <Description("Calcolo muffa")>
    <DisplayName("Muffa")>
    <Browsable(True)>
    Public Property Muffa As Boolean

    ''' <summary>
    ''' True when the end points differ in y by less than 0.001; for example y values 1.0000 and
    ''' 1.0005 differ by 0.0005 and count as horizontal.
    ''' </summary>
    Public ReadOnly Property isOrizzontale() As Boolean
        Get
            'errore num
            On Error Resume Next

            'controllo che la pendenza sia vicina a zero
            Dim dx As Double = Math.Abs(Me.PuntoA.y - Me.PuntoB.y)

            Return dx < 0.001

        End Get
    End Property
    ''' <summary>
    ''' Same tolerance test as isOrizzontale, applied to the x coordinates.
    ''' </summary>
    Public ReadOnly Property isVerticale() As Boolean
        Get

            'errore num
            On Error Resume Next

            'controllo che la pendenza sia vicina a zero  
            Dim dx As Double = Math.Abs(Me.PuntoA.x - Me.PuntoB.x)

            Return dx < 0.001

        End Get
    End Property

    ''' <summary>
    ''' Hidden from the grid; both constructors set it, with TEMPERATURA as the default.
    ''' </summary>
    <Browsable(False)> Public Property Tipo As E_TIPO_CONDIZIONE_AL_CONTORNO
    <Category("Calcolo")>
    <Description("Temperatura imposta [°C]")>
    <DisplayName("Temperatura [°C]")>
    <Browsable(True)>
    Public Property Temperatura As Double
    <Category("Calcolo")>
    <Description("Resistenza superficiale [W/mK]")>
    <DisplayName("Resistenza superf. [W/mK]")>
    <Browsable(True)>
    Public Property RSuperficiale As Double
    ''' <summary>
    ''' Hidden from the grid; starts at 0 and is carried only through the U attribute in XML.
    ''' </summary>
    <Browsable(False)> Public Property U As Double
    <Category("Calcolo")>
    <Description("Posizione della condizione al contorno")>
    <DisplayName("Posizione")>
    <Browsable(True)>
    <[ReadOnly](True)>
    Public Property Posizione As E_POSIZIONE
    <Category("Calcolo")>
    <Description("Direzione del flusso")>
    <DisplayName("Direzione")>
    <Browsable(False)>
    Public Property DirezioneFlusso As E_DIREZIONE_FLUSSO
    <Category("Calcolo")>
    <Description("Lastra di vetro")>
    <DisplayName("Vetro")>
    <Browsable(True)>
    <[ReadOnly](True)>
    Public Property Vetro As Boolean
    Public Property Telaio As Boolean
    Public Property Selezionato As Boolean

    Public Sub New()
        Call initClasse()
    End Sub
    ''' <summary>
    ''' Runs initClasse first so the points, GUID and other defaults exist, then overwrites only the
    ''' five values passed.
    ''' </summary>
    Public Sub New(ByVal _T As Double, ByVal _r As Double, ByVal _nome As String, ByVal _posizione As E_POSIZIONE, Optional ByVal _tipo As E_TIPO_CONDIZIONE_AL_CONTORNO = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        Call initClasse()
        Me.Temperatura = _T
        Me.RSuperficiale = _r
        Me.NomeCondizione = _nome
        Me.Tipo = _tipo
        Me.Posizione = _posizione
    End Sub
    ''' <summary>
    ''' Shared by both constructors. ReadXml fills PuntoA and PuntoB in place and does not create
    ''' them, so these instances must exist before loading.
    ''' </summary>
    Private Sub initClasse()
        Me.PuntoA = New PonteTermicoFEM_Punto
        Me.PuntoB = New PonteTermicoFEM_Punto
        Me.GUID = System.Guid.NewGuid.ToString
        Me.NomeCondizione = ""
        Me.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
        Me.Temperatura = 20
        Me.RSuperficiale = 0.13
        Me.Posizione = E_POSIZIONE.Interno
        Me.Vetro = False
        Me.U = 0
        Me.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
    End Sub


    ''' <summary>
    ''' Builds one Segment2D for the probe and one for this edge and asks WW.Math whether they
    ''' cross. On a hit it returns RSuperficiale. Otherwise execution reaches End Function and
    ''' returns the Double default 0, so a result of 0 can mean no crossing or a zero resistance.
    ''' </summary>
    Public Function GetIntersezione(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Dim r As WW.Math.Geometry.Segment2D = New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
        Dim rFinder As WW.Math.Geometry.Segment2D = New WW.Math.Geometry.Segment2D(Me.PuntoA.x, Me.PuntoA.y, Me.PuntoB.x, Me.PuntoB.y)
        If WW.Math.Geometry.Segment2D.Intersects(rFinder, r) Then
            Return Me.RSuperficiale
        End If
    End Function
    ''' <summary>
    ''' Produces a multi-line summary with temperature at one decimal and resistance at three; 20
    ''' and 0.13 become "20.0" and "0.130", with separators set by the current culture because of
    ''' the N format.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim ris As String = ""
        ris = "Condizione al contorno"
        ris &= ControlChars.NewLine
        ris &= "Temperatura="
        ris &= Temperatura.ToString("N1")
        ris &= "°C"
        ris &= ControlChars.NewLine
        ris &= "Resistenza superficiale="
        ris &= RSuperficiale.ToString("N3")
        ris &= "m²K/W"
        ris &= ControlChars.NewLine
        ris &= "Posizione="
        ris &= Posizione.ToString
        Return ris
    End Function

#Region " Serialization-Deserialization "

    ''' <summary>
    ''' Acts only when the reader is on a CC element. Under On Error Resume Next, a line that fails
    ''' is skipped and its property keeps its previous value.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "CC" Then
            Me.GUID = reader.GetAttribute("GUID")
            Me.NomeCondizione = reader.GetAttribute("Nome")
            ' WriteXml stores Tipo and Posizione as the enum's numeric text, and implicit
            ' conversion turns that text back into the enum.
            Me.Tipo = reader.GetAttribute("Tipo")
            ' Val reads only a period as decimal separator, which matches the Str output of
            ' WriteXml, so values load the same under any locale.
            Me.RSuperficiale = Val(reader.GetAttribute("RSuperficiale"))
            Me.Temperatura = Val(reader.GetAttribute("Temperatura"))
            Me.U = Val(reader.GetAttribute("U"))
            Me.Posizione = reader.GetAttribute("Posizione")
            Me.Vetro = reader.GetAttribute("v")
            ' Reset first so that a reused object does not keep an old Telaio when the t attribute
            ' is missing and its conversion is skipped.
            Me.Telaio = False
            Me.Telaio = reader.GetAttribute("t")
            ' The d and m attributes are tested with MoveToAttribute so that files without them
            ' load NON_SPECIFICATO and False instead of stale values.
            If reader.MoveToAttribute("d") Then Me.DirezioneFlusso = reader.GetAttribute("d") Else Me.DirezioneFlusso = E_DIREZIONE_FLUSSO.NON_SPECIFICATO
            If reader.MoveToAttribute("m") Then Me.Muffa = reader.GetAttribute("m") Else Me.Muffa = False
            ' ReadStartElement first returns from any attribute reached by MoveToAttribute to the
            ' element, then consumes the CC start tag so the reader sits on the first point.
            reader.ReadStartElement("CC")
            ' Points are read in the order WriteXml writes them; swapping either side would
            ' exchange A and B.
            Me.PuntoA.ReadXml(reader)
            Me.PuntoB.ReadXml(reader)
            ' The end tag is consumed only when the point reads leave the reader on it.
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

        End If
    End Sub
    ''' <summary>
    ''' Attribute names here must stay in step with ReadXml. d and m are always written, so files
    ''' from this method never take the default branches on reload.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("CC")
        writer.WriteAttributeString("GUID", Me.GUID)
        writer.WriteAttributeString("Nome", Me.NomeCondizione)
        writer.WriteAttributeString("Tipo", Me.Tipo)
        ' Str always uses a period and puts a space before positive numbers, which Trim removes;
        ' 0.13 is written as "0.13" on every locale.
        writer.WriteAttributeString("RSuperficiale", Str(Me.RSuperficiale).Trim)
        writer.WriteAttributeString("Temperatura", Str(Me.Temperatura).Trim)
        writer.WriteAttributeString("U", Str(Me.U).Trim)
        writer.WriteAttributeString("Posizione", Me.Posizione)
        ' Booleans become "True" or "False" and enums their numeric value through implicit string
        ' conversion.
        writer.WriteAttributeString("v", Me.Vetro)
        writer.WriteAttributeString("t", Me.Telaio)
        writer.WriteAttributeString("d", Me.DirezioneFlusso)
        writer.WriteAttributeString("m", Me.Muffa)

        Me.PuntoA.WriteXml(writer)
        Me.PuntoB.WriteXml(writer)
        writer.WriteEndElement()

    End Sub
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Round-trips the whole object graph through an in-memory BinaryFormatter, so the copy gets
    ''' new point instances. It keeps the same GUID because deserialization does not run initClasse.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim memoryStream As New System.IO.MemoryStream
        Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ' Rewinding is required; without it Deserialize would start reading at the end of the
        ' stream.
        binaryFormatter.Serialize(memoryStream, Me)
        memoryStream.Seek(0, IO.SeekOrigin.Begin)
        Dim ris As PonteTermicoFEM_CondizioneAlContorno = binaryFormatter.Deserialize(memoryStream)
        memoryStream.Close()
        Return ris
    End Function
#End Region

End Class
End Namespace
