' Describes a measuring segment of the thermal bridge model. It holds a polyline LineaDiCalcolo,
' two probe points PuntoA and PuntoB, and the values U and L. CreaPuntiMisuraU derives the probe
' points from the first edge of the polyline, and isOrizzontale and isVerticale classify that same
' edge. ReadXml and WriteXml map scalar properties to attributes of a Segmento element and pass
' the polyline and the two points, in that order, to their own readers and writers. Several
' attributes are optional on disk, and the reader falls back to defaults when they are absent;
' Clone deep copies through binary serialization.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports WW.Math

Namespace PontiTermici
''' <summary>
''' Needed by the BinaryFormatter in Clone; the polyline and point types must be serializable as
''' well, or Serialize throws.
''' </summary>
<Serializable()>
Public Class PonteTermicoFEM_SegmentoDiMisura
    Implements IXmlSerializable, ICloneable


    <Category("Calcolo")> _
    <Description("Indica se il calcolo della lunghezza e della trasmittanza è fatto graficamente o usando i valori impostati dall'utente")> _
    <DisplayName("Calcolo grafico")> _
    <Browsable(True)> _
    Public Property Numerico As Boolean
    <Category("Calcolo")> _
    <Description("Indica se i valori di calcolo U ed L sono interni o esterni")> _
    <Browsable(True)> _
    Public Property Tipo As E_TIPO_SEGMENTO_MISURA
    ''' <summary>
    ''' Unique for each new instance through initClasse; ReadXml replaces it and Clone keeps it
    ''' unchanged.
    ''' </summary>
    <Browsable(False)> Public Property GUID As String
    <Browsable(True)> _
    <Description("Nome del segmento di calcolo")> _
    <DisplayName("Nome")> _
    <Category("Varie")> _
    Public Property Nome As String
    <Browsable(True)> _
    <Description("Punto 1 del segmento usato per il calcolo di U")> _
    <DisplayName("P1")> _
    <Category("Calcolo")> _
    Public Property PuntoA As PonteTermicoFEM_Punto
    <Browsable(True)> _
    <Description("Punto 2 del segmento usato per il calcolo di U")> _
    <DisplayName("P2")> _
    <Category("Calcolo")> _
    Public Property PuntoB As PonteTermicoFEM_Punto
    <Browsable(True)> _
    <Description("Polilinea che rappresenta la lunghezza della struttura")> _
    <DisplayName("Polilinea L")>
    <Category("Calcolo")> _
    Public Property LineaDiCalcolo As PonteTermicoFEM_Poligono
    <Browsable(True)> _
    <Description("Trasmittanza dell'elemento strutturale indisturbato [W/mK]")> _
    <DisplayName("U [W/mK]")> _
    <Category("Calcolo")> _
    Public Property U As Double
    <Browsable(True)> _
    <Description("Lunghezza dell'elemento strutturale indisturbato [m]")> _
    <DisplayName("L [m]")> _
    <Category("Calcolo")> _
    Public Property L As Double
    ''' <summary>
    ''' Hidden from the grid, like the two NodoFondazioneParete flags below; those two are written
    ''' only when True and read back as False when absent.
    ''' </summary>
    <Browsable(False)> Public Property Secondario As Boolean
    <Browsable(False)> Public Property Selezionato As Boolean
    <Browsable(False)> Public Property Terziario As Boolean
    Public Property Verso As E_POSIZIONE
    <Browsable(False)> Public Property NodoFondazioneParete_Parete As Boolean
    <Browsable(False)> Public Property NodoFondazioneParete_Pavimento As Boolean
    Public Property Descrizione As String

#Region " Proprietà "

    ''' <summary>
    ''' Looks only at the first two vertices of LineaDiCalcolo and calls the first edge horizontal
    ''' when their y values differ by less than 0.001.
    ''' </summary>
    Public ReadOnly Property isOrizzontale() As Boolean
        Get
            'errore num
            On Error Resume Next

            'controllo che la pendenza sia vicina a zero
            Dim dx As Double = Double.NaN
            ' dx starts at NaN so that, if reading the vertices fails and this line is skipped,
            ' NaN < 0.001 yields False.
            dx = Math.Abs(Me.LineaDiCalcolo.Punti(0).y - Me.LineaDiCalcolo.Punti(1).y)

            Return dx < 0.001

        End Get
    End Property
    ''' <summary>
    ''' Same first-edge test on x, and the same NaN start gives False when the vertices cannot be
    ''' read.
    ''' </summary>
    Public ReadOnly Property isVerticale() As Boolean
        Get

            'errore num
            On Error Resume Next

            'controllo che la pendenza sia vicina a zero  
            Dim dx As Double = Double.NaN
            dx = Math.Abs(Me.LineaDiCalcolo.Punti(0).x - Me.LineaDiCalcolo.Punti(1).x)

            Return dx < 0.001

        End Get
    End Property
#End Region

#Region " Costrutture "


    Public Sub New()
        Call initClasse()
    End Sub
    ''' <summary>
    ''' Sets Verso and Tipo after initClasse, so they replace its defaults Esterno and INTERNO.
    ''' </summary>
    Public Sub New(ByVal _tipo As E_TIPO_SEGMENTO_MISURA, ByVal _verso As E_POSIZIONE)
        Call initClasse()
        Me.Verso = _verso
        Me.Tipo = _tipo
    End Sub
    ''' <summary>
    ''' ReadXml fills LineaDiCalcolo, PuntoA and PuntoB in place, so they must already exist.
    ''' </summary>
    Private Sub initClasse()
        Me.PuntoA = New PonteTermicoFEM_Punto
        Me.PuntoB = New PonteTermicoFEM_Punto
        Me.GUID = System.Guid.NewGuid.ToString
        Me.Nome = ""
        Me.LineaDiCalcolo = New PonteTermicoFEM_Poligono
        Me.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
        Me.Verso = E_POSIZIONE.Esterno
    End Sub


#End Region

#Region " Funzioni "
    ''' <summary>
    ''' Places PuntoA and PuntoB on a line at right angles to the first polyline edge, crossing it
    ''' at DistanzaDaA from the first vertex. Reading Punti(1) before the error handler starts lets
    ''' a too-short polyline fail to the caller. P1 lies delta behind the edge and P2 lies delta
    ''' beyond |Lunghezza|, and the sign of Lunghezza picks the side. With edge (0,0)-(10,0),
    ''' DistanzaDaA 2, Lunghezza 0.5 and delta 0.2: tangent (1,0), base (2,0), normal (0,1), P1
    ''' (2,-0.2), P2 (2,0.7).
    ''' </summary>
    Public Sub CreaPuntiMisuraU(ByVal DistanzaDaA As Double, ByVal Lunghezza As Double, Optional ByVal delta As Double = 0.2)

        'verifica che la polilinea abbia almeno due vertici
        Dim secondoVertice As Object = Me.LineaDiCalcolo.Punti(1)

        'errore numerico
        On Error Resume Next

        'calcolo la tangente
        Dim vettoreTangente As New WW.Math.Vector2D(Me.LineaDiCalcolo.Punti(1).x - Me.LineaDiCalcolo.Punti(0).x, Me.LineaDiCalcolo.Punti(1).y - Me.LineaDiCalcolo.Punti(0).y)
        ' Normalizing turns DistanzaDaA, delta and Lunghezza into lengths in coordinate units,
        ' independent of the edge length.
        vettoreTangente.Normalize()

        'calcolo il primo punto 
        Dim x As Double = Me.LineaDiCalcolo.Punti(0).x + vettoreTangente.X * DistanzaDaA
        Dim y As Double = Me.LineaDiCalcolo.Punti(0).y + vettoreTangente.Y * DistanzaDaA

        'calcolo la normale
        Dim vettoreNormale As New WW.Math.Vector2D(-vettoreTangente.Y, vettoreTangente.X)

        'ruota il braccio di misura in senso antiorario di 90°
        vettoreNormale *= Math.Sign(Lunghezza)

        'calcolo il punto 1
        x -= vettoreNormale.X * delta
        ' Steps back by delta against the normal, so P1 lies just outside the edge on the side
        ' opposite the measuring direction.
        y -= vettoreNormale.Y * delta

        'rende positivo lunghezza al fine di poter calcolare il punto 2
        Lunghezza = Math.Abs(Lunghezza)

        'crea il punto 1
        Me.PuntoA = New PonteTermicoFEM_Punto(x, y, "P1")
        ' Moves forward by 2·delta + Lunghezza, crossing the edge, covering the measuring length
        ' and ending delta past it. Lunghezza was made positive above because its sign is already
        ' in the normal; a Lunghezza of 0 zeroes the normal and puts both points on the edge.
        x += vettoreNormale.X * (2 * delta + Lunghezza)
        y += vettoreNormale.Y * (2 * delta + Lunghezza)

        'crea il punto 2
        Me.PuntoB = New PonteTermicoFEM_Punto(x, y, "P2")

    End Sub
#End Region

#Region " Overrides "

    ''' <summary>
    ''' Two-line label with the type name, such as "Segmento di misura" followed by "Tipo=INTERNO".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim ris As String = ""
        ris = "Segmento di misura"
        ris &= ControlChars.NewLine
        ris &= "Tipo="
        ris &= Me.Tipo.ToString
        Return ris
    End Function

#End Region

#Region " Serialization-Deserialization "

    ''' <summary>
    ''' Acts only when the reader is on a Segmento element; a line that fails is skipped and its
    ''' property keeps its previous value.
    ''' </summary>
    Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        'crea il segmento di calcolo
        On Error Resume Next
        If reader.Name = "Segmento" Then
            Me.GUID = reader.GetAttribute("GUID")
            Me.Nome = reader.GetAttribute("Nome")
            Me.Tipo = reader.GetAttribute("Tipo")
            Me.Numerico = reader.GetAttribute("Numerico")
            Me.L = Val(reader.GetAttribute("L"))
            Me.U = Val(reader.GetAttribute("U"))
            Me.Secondario = reader.GetAttribute("Secondario")
            ' Terziario, Verso and Desc have no else branch, so on a new object their absence
            ' leaves False, Esterno and no description.
            If reader.MoveToAttribute("Terziario") Then Me.Terziario = reader.GetAttribute("Terziario")
            If reader.MoveToAttribute("Verso") Then Me.Verso = reader.GetAttribute("Verso")
            If reader.MoveToAttribute("Desc") Then Me.Descrizione = reader.GetAttribute("Desc")


            'serializzazione giunzione parete fondazione
            If reader.MoveToAttribute("f") Then Me.NodoFondazioneParete_Parete = reader.GetAttribute("f") Else Me.NodoFondazioneParete_Parete = False
            ' WriteXml omits f and f1 when False, so both branches read their absence back as
            ' False.
            If reader.MoveToAttribute("f1") Then Me.NodoFondazioneParete_Pavimento = reader.GetAttribute("f1") Else Me.NodoFondazioneParete_Pavimento = False
            ' Returns from the attribute reached by MoveToAttribute to the element and consumes
            ' the start tag.
            reader.ReadStartElement("Segmento")
            ' Children are read in the order WriteXml writes them: polyline, then PuntoA, then
            ' PuntoB.
            Me.LineaDiCalcolo.ReadXml(reader)
            Me.PuntoA.ReadXml(reader)
            Me.PuntoB.ReadXml(reader)
            ' The end tag is consumed without checking the node type, so the three child reads
            ' must leave the reader exactly on it.
            reader.ReadEndElement()

        End If
    End Sub
    ''' <summary>
    ''' Terziario and Verso are always written, while Desc, f and f1 appear only when non-empty or
    ''' True, matching the fallbacks in ReadXml.
    ''' </summary>
    Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Segmento")
        writer.WriteAttributeString("GUID", Me.GUID)
        writer.WriteAttributeString("Nome", Me.Nome)
        writer.WriteAttributeString("Tipo", Me.Tipo)
        writer.WriteAttributeString("Numerico", Me.Numerico)
        ' Str writes a period and a leading space for positive numbers, which Trim removes, so Val
        ' reads the same value on any locale.
        writer.WriteAttributeString("L", Str(Me.L).Trim)
        writer.WriteAttributeString("U", Str(Me.U).Trim)
        writer.WriteAttributeString("Secondario", Me.Secondario)
        writer.WriteAttributeString("Terziario", Me.Terziario)
        writer.WriteAttributeString("Verso", Me.Verso)
        If Me.Descrizione <> "" Then
            writer.WriteAttributeString("Desc", Me.Descrizione)
        End If
        If Me.NodoFondazioneParete_Parete Then
            writer.WriteAttributeString("f", Me.NodoFondazioneParete_Parete)
        End If
        If Me.NodoFondazioneParete_Pavimento Then
            writer.WriteAttributeString("f1", Me.NodoFondazioneParete_Pavimento)
        End If
        Me.LineaDiCalcolo.WriteXml(writer)
        Me.PuntoA.WriteXml(writer)
        Me.PuntoB.WriteXml(writer)
        writer.WriteEndElement()

    End Sub
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Deep copy through an in-memory BinaryFormatter that gives the clone its own polyline and
    ''' points. The GUID is copied as is because initClasse does not run on deserialization.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim memoryStream As New System.IO.MemoryStream
        Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        binaryFormatter.Serialize(memoryStream, Me)
        memoryStream.Seek(0, IO.SeekOrigin.Begin)
        Dim ris As PonteTermicoFEM_SegmentoDiMisura = binaryFormatter.Deserialize(memoryStream)
        memoryStream.Close()
        Return ris
    End Function
#End Region

End Class
End Namespace
