' Models sky obstacles as outlines in an azimuth/altitude plane, checks whether a sun position
' falls inside any of them, and merges their outlines into one union. clOstacoli owns the list of
' clOstacolo records and saves or loads it as one "Ostacoli" XML element, while each clOstacolo
' writes and reads its own "Ostacolo" element. Both classes are Serializable because Clone
' deep-copies them through a BinaryFormatter round trip. Reading depends on elements arriving in
' the order WriteXml emits them, since each optional field is consumed only while the reader sits
' on it.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports WW.Math
Imports WW.Math.Geometry
Imports System.Xml.Serialization
Imports System.Xml
Namespace Solare
<Serializable()> Public Class clOstacoli
    Implements ICloneable

    ''' <summary>
    ''' Deep copy: serializes the whole object graph, including every clOstacolo and its polygon,
    ''' into memory and deserializes a fresh graph. Rewinding the stream first is required,
    ''' otherwise Deserialize would start at the end of the data.
    ''' </summary>
    Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
        Dim stream As New MemoryStream
        Dim formatter As New BinaryFormatter
        formatter.Serialize(stream, Me)
        stream.Seek(0, SeekOrigin.Begin)
        Dim objectCopy As clOstacoli = formatter.Deserialize(stream)
        stream.Close()

        Return objectCopy
    End Function
    ''' <summary>
    ''' clOstacoli does not declare IXmlSerializable, so these XML methods are called directly by
    ''' salva and carica.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Children are appended to the current list, so loading into a non-empty collection adds to
    ''' it. Each clOstacolo.ReadXml consumes its own end tag, which leaves the reader on the next
    ''' sibling for the loop test.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error GoTo 0
        reader.ReadStartElement("Ostacoli")
        Do While reader.Name = "Ostacolo"
            Dim z As New clOstacolo
            z.ReadXml(reader)
            Ostacoli.Add(z)

        Loop
        ' An empty list is written as a self-closing <Ostacoli />, which has no end tag;
        ' ReadStartElement already moved past it, so the end is read only when the reader is
        ' actually on it.
        If reader.Name = "Ostacoli" Then reader.ReadEndElement()

    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        ' With Resume Next, a statement that throws is skipped and writing carries on with the
        ' next statement.
        On Error Resume Next
        writer.WriteStartElement("Ostacoli")
        For Each ogg In Ostacoli
            ogg.WriteXml(writer)
        Next
        writer.WriteEndElement()

    End Sub
    ''' <summary>
    ''' Set in New, so it is not Nothing on a newly built instance.
    ''' </summary>
    Public Property Ostacoli As List(Of clOstacolo)
    Public Sub New()
        Ostacoli = New List(Of clOstacolo)
    End Sub

    ''' <summary>
    ''' Returns True as soon as any obstacle contains the point (x = azimuth, y = altitude); with no
    ''' obstacles it returns False. Each vertex's y is raised by 45 before testing, so an obstacle
    ''' vertex at y = 10 sits at altitude 55 here.
    ''' </summary>
    Public Function hitTest(azimutSole As Double, altezzaSole As Double) As Boolean
        On Error Resume Next
        Dim dd As New Point2D(azimutSole, altezzaSole)
        For Each v In Ostacoli
            Dim gg As New Polygon2D
            For t As Integer = 0 To v.Poligono.Count - 1
                gg.Add(New Point2D(v.Poligono.Item(t).x, v.Poligono.Item(t).y + 45))
            Next t
            ' Reversing when the signed area is negative gives every polygon the same winding
            ' before IsInside.
            If gg.GetArea < 0 Then gg.Reverse()
            If gg.IsInside(dd) = True Then
                Return True

            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Folds each obstacle into a running union: ss holds just the current polygon and uu the
    ''' result so far, and with no obstacles an empty list is returned. It applies the same +45
    ''' shift and winding fix as hitTest, so both work in the same space.
    ''' </summary>
    Public Function GetUnion() As List(Of Polygon2D)
        On Error Resume Next
        Dim uu As New List(Of Polygon2D)
        Dim ss As New List(Of Polygon2D)
        For Each v In Ostacoli
            Dim gg As New Polygon2D
            For t As Integer = 0 To v.Poligono.Count - 1
                gg.Add(New Point2D(v.Poligono.Item(t).x, v.Poligono.Item(t).y + 45))
            Next t
            If gg.GetArea < 0 Then gg.Reverse()
            ss.Clear()
            ss.Add(gg)
            uu = Polygon2D.GetUnion(ss, uu)

        Next
        Return uu

    End Function
    ''' <summary>
    ''' StreamWriter creates or overwrites the file. The flush happens before the writer closes, so
    ''' buffered XML reaches the stream first.
    ''' </summary>
    Public Sub salva(filename As String)
        On Error GoTo 0
        Dim writer As New StreamWriter(filename)
        Dim wXml As New XmlTextWriter(writer)
        WriteXml(wXml)
        wXml.Flush()
        wXml.Close()
        writer.Close()
    End Sub
    ''' <summary>
    ''' Loaded obstacles are added to the current list. With the resolver set to Nothing, external
    ''' resources referenced by the file are not fetched. The Finally block closes both readers even
    ''' when ReadXml throws.
    ''' </summary>
    Public Sub carica(filename As String)
        Dim writer As New StreamReader(filename)
        Dim wXml As New XmlTextReader(writer)
        wXml.XmlResolver = Nothing
        Try
            ReadXml(wXml)
        Finally
            wXml.Close()
            writer.Close()
        End Try
    End Sub
End Class
''' <summary>
''' One obstacle: its outline plus drawing attributes, flags, two 12-entry angle tables and building
''' dimensions, serialized through IXmlSerializable.
''' </summary>
<Serializable()> Public Class clOstacolo
    Implements ICloneable
    Implements Xml.Serialization.IXmlSerializable
    Enum E_TIPO
        POLIGONO = 0
        RETTANGOLO = 1
        ' named by part 028
        Filtro = 2
        ' named by part 028: the rectangle drawn from an angle (frmOstacolo2) and the building obstacle (frmOstacoloEdificio)
        Rettangolo_a_Angolo = 3
        E_TIPO_EDIFICIO = 4
    End Enum
    Public Shadows Function Clone() As Object Implements System.ICloneable.Clone
        Dim stream As New MemoryStream
        Dim formatter As New BinaryFormatter
        formatter.Serialize(stream, Me)
        stream.Seek(0, SeekOrigin.Begin)
        Dim objectCopy As clOstacolo = formatter.Deserialize(stream)
        stream.Close()

        Return objectCopy
    End Function
    ''' <summary>
    ''' Every instance gets a new GUID, so two obstacles built this way have different identifiers.
    ''' </summary>
    Public Sub New()
        Beta = 90
        Poligono = New Geometria.Poligono
        Opacità = 50
        Spessore = 1
        Colore = Color.Black
        ColoreSfondo = Color.Yellow
        Descrizione = ""
        GUID = System.Guid.NewGuid.ToString
        Tipo = E_TIPO.POLIGONO
        MostraTesto = False
    End Sub

    ''' <summary>
    ''' The polygon is cloned, so later edits to the caller's polygon do not change this obstacle.
    ''' </summary>
    Public Sub New(_poligono As Geometria.Poligono, _Descrizione As String)
        Beta = 90
        Poligono = _poligono.Clone
        Opacità = 50
        Spessore = 2
        Colore = Color.Black
        ColoreSfondo = Color.FromArgb(CType(147, Integer), CType(154, Integer), CType(163, Integer))
        Descrizione = _Descrizione
        GUID = System.Guid.NewGuid.ToString
        Tipo = E_TIPO.POLIGONO
        MostraTesto = False
    End Sub
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Absent optional elements get 0 or False here, not the constructor defaults, so a file
    ''' without Opacita loads with opacity 0 rather than 50.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        reader.ReadStartElement("Ostacolo")
        Me.Poligono = New Geometria.Poligono
        Me.Poligono.ReadXml(reader)
        Dim aA As Integer
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        If reader.Name = "ColoreA" Then aA = reader.ReadElementString("ColoreA")
        If reader.Name = "ColoreR" Then r = reader.ReadElementString("ColoreR")

        If reader.Name = "ColoreG" Then g = reader.ReadElementString("ColoreG")
        If reader.Name = "ColoreB" Then b = reader.ReadElementString("ColoreB")
        ' aA, r, g and b keep their values into the background block, so a background component
        ' missing from the file takes the foreground's value.
        Me.Colore = Color.FromArgb(aA, r, g, b)

        If reader.Name = "ColoreSfondoA" Then aA = reader.ReadElementString("ColoreSfondoA")
        If reader.Name = "ColoreSfondoR" Then r = reader.ReadElementString("ColoreSfondoR")

        If reader.Name = "ColoreSfondoG" Then g = reader.ReadElementString("ColoreSfondoG")
        If reader.Name = "ColoreSfondoB" Then b = reader.ReadElementString("ColoreSfondoB")
        Me.ColoreSfondo = Color.FromArgb(aA, r, g, b)
        If reader.Name = "Descrizione" Then Me.Descrizione = reader.ReadElementString("Descrizione")
        If reader.Name = "Opacita" Then
            Me.Opacità = Val(reader.ReadElementString("Opacita"))
        Else
            Me.Opacità = 0


        End If
        If reader.Name = "Spessore" Then
            Me.Spessore = reader.ReadElementString("Spessore")
        Else
            Me.Spessore = 0
        End If
        If reader.Name = "Beta" Then
            Me.Beta = Val(reader.ReadElementString("Beta"))
        Else
            Me.Beta = 0
        End If
        ' If GUID is absent, the value set by the constructor stays.
        If reader.Name = "GUID" Then Me.GUID = reader.ReadElementString("GUID")
        If reader.Name = "Bloccato" Then
            Me.Bloccato = reader.ReadElementString("Bloccato")
        Else
            Me.Bloccato = False

        End If
        If reader.Name = "Tipo" Then
            Me.Tipo = reader.ReadElementString("Tipo")
        Else
            Me.Tipo = E_TIPO.POLIGONO

        End If
        If reader.Name = "MostraTesto" Then
            Me.MostraTesto = reader.ReadElementString("MostraTesto")
        Else
            Me.MostraTesto = False
        End If
        Dim i As Integer
        ' Child names use a 1-based suffix mapped to 0-based indices, so angoloRicomparsa_3 fills
        ' index 2. If the block is absent, the array keeps its current contents.
        If reader.Name = "angoloRicomparsa" Then
            reader.ReadStartElement("angoloRicomparsa")


            For i = 0 To 11
                Me.p_angoloRicomparsa(i) = Val(reader.ReadElementString("angoloRicomparsa_" & i + 1))

            Next
            reader.ReadEndElement()
        End If
        If reader.Name = "angoloScomparsa" Then
            reader.ReadStartElement("angoloScomparsa")


            For i = 0 To 11
                Me.p_angoloScomparsa(i) = Val(reader.ReadElementString("angoloScomparsa_" & i + 1))

            Next
            reader.ReadEndElement()
        End If
        ' Edificio has no else branch, so when the element is absent the flag keeps its prior
        ' value.
        If reader.Name = "Edificio" Then
            Me.Edificio = reader.ReadElementString("Edificio")
        End If
        If reader.Name = "Larghezza" Then
            Me.Larghezza = Val(reader.ReadElementString("Larghezza"))
        Else
            Me.Larghezza = 0
        End If
        If reader.Name = "Altezza" Then
            Me.Altezza = Val(reader.ReadElementString("Altezza"))
        Else
            Me.Altezza = 0
        End If
        If reader.Name = "AngoloSud" Then
            Me.AngoloSud = Val(reader.ReadElementString("AngoloSud"))
        Else
            Me.AngoloSud = 0
        End If
        If reader.Name = "Distanza" Then
            Me.Distanza = Val(reader.ReadElementString("Distanza"))
        Else
            Me.Distanza = 0
        End If

        ' Consumes the Ostacolo end tag so the caller's loop sees the next sibling.
        reader.ReadEndElement()
    End Sub
    ''' <summary>
    ''' Numbers are written with Str and read back with Val, both of which always use a period as
    ''' the decimal separator, so files do not depend on the current culture. Colors are stored as
    ''' four separate byte elements.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Ostacolo")
        Me.Poligono.WriteXml(writer)
        writer.WriteElementString("ColoreA", Me.Colore.A)
        writer.WriteElementString("ColoreR", Me.Colore.R)
        writer.WriteElementString("ColoreG", Me.Colore.G)
        writer.WriteElementString("ColoreB", Me.Colore.B)

        writer.WriteElementString("ColoreSfondoA", Me.ColoreSfondo.A)
        writer.WriteElementString("ColoreSfondoR", Me.ColoreSfondo.R)
        writer.WriteElementString("ColoreSfondoG", Me.ColoreSfondo.G)
        writer.WriteElementString("ColoreSfondoB", Me.ColoreSfondo.B)

        If Me.Descrizione <> "" Then writer.WriteElementString("Descrizione", Me.Descrizione)
        ' Opacita, Spessore and Beta are omitted when zero, and ReadXml restores them as 0.
        If Me.Opacità <> 0 Then
            writer.WriteElementString("Opacita", Str(Me.Opacità))
        End If
        If Me.Spessore <> 0 Then writer.WriteElementString("Spessore", Me.Spessore)
        If Me.Beta <> 0 Then
            writer.WriteElementString("Beta", Str(Me.Beta))
        End If
        writer.WriteElementString("GUID", Me.GUID)
        ' Bloccato and MostraTesto are written only when True, and an absent element reads back as
        ' False.
        If Me.Bloccato = True Then writer.WriteElementString("Bloccato", Me.Bloccato)
        writer.WriteElementString("Tipo", Me.Tipo)
        If Me.MostraTesto = True Then writer.WriteElementString("MostraTesto", Me.MostraTesto)
        Dim I As Integer
        writer.WriteStartElement("angoloRicomparsa")
        For I = 0 To 11
            writer.WriteElementString("angoloRicomparsa_" & I + 1, Str(Me.p_angoloRicomparsa(I)))
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("angoloScomparsa")
        For I = 0 To 11
            writer.WriteElementString("angoloScomparsa_" & I + 1, Str(Me.p_angoloScomparsa(I)))
        Next
        writer.WriteEndElement()
        ' Edificio is written only when True; on reading, an absent element leaves the flag
        ' unchanged.
        If Me.Edificio Then writer.WriteElementString("Edificio", Me.Edificio)
        ' Larghezza, Altezza and Distanza are written only when positive, AngoloSud only when
        ' non-zero; an omitted value reads back as 0.
        If Me.Larghezza > 0 Then writer.WriteElementString("Larghezza", Str(Me.Larghezza))
        If Me.Altezza > 0 Then writer.WriteElementString("Altezza", Str(Me.Altezza))
        If Me.AngoloSud <> 0 Then writer.WriteElementString("AngoloSud", Str(Me.AngoloSud))
        If Me.Distanza > 0 Then writer.WriteElementString("Distanza", Str(Me.Distanza))


        writer.WriteEndElement()

    End Sub
    Public Property Tipo As E_TIPO
    Public Property GUID As String
    Public Property Poligono As Geometria.Poligono
    ''' <summary>
    ''' WriteXml does not write this property, so it survives Clone but not a save and load.
    ''' </summary>
    Public Property PoligonoCircolare As Geometria.Poligono
    Public Property Descrizione As String
    Public Property Colore As Color
    Public Property ColoreSfondo As Color
    Public Property Spessore As Single
    Public Property Opacità As Single
    Public Property Bloccato As Boolean
    Public Property Edificio As Boolean
    Public Property Altezza As Double
    Public Property Larghezza As Double

    Public Property Distanza As Double
    Public Property AngoloSud As Double
    ''' <summary>
    ''' Default property, so an instance indexed directly as obj(i) reads or writes this table. The
    ''' index must be 0 to 11; values are stored as Double and returned as Single.
    ''' </summary>
    Default Public Property angoloRicomparsa(mese As Integer) As Single
        Get
            Return p_angoloRicomparsa(mese)

        End Get
        Set(value As Single)
            p_angoloRicomparsa(mese) = value
        End Set
    End Property
    Public Property angoloScomparsa(mese As Integer) As Single
        Get
            Return p_angoloScomparsa(mese)

        End Get
        Set(value As Single)
            p_angoloScomparsa(mese) = value
        End Set
    End Property
    ''' <summary>
    ''' Fixed 12-slot arrays (0 to 11), created with each instance and filled by the indexed
    ''' properties and ReadXml.
    ''' </summary>
    Private p_angoloRicomparsa(11) As Double
    Private p_angoloScomparsa(11) As Double
    Public Property MostraTesto As Boolean
    Public Property Beta As Double
End Class
End Namespace
