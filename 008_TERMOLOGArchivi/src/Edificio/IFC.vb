' Stores two groups of settings as XML: the options for IFC import, and the list of lights in a
' scene. IFC is mapped to XML attributes i1 to i12, and also has hand-written ReadXml/WriteXml
' methods that use a fixed sequence of child elements. Luci is a List(Of Luce) written as one
' "luci" element with a "num" count, followed by one "luc" element per light. Luci.ReadXml reads
' exactly that many lights by calling Luce.ReadXml. Luci.Clone deep-copies by cloning each Luce,
' and Luci.getNome builds a display name that no light in the list already uses.
Imports System.Drawing
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace Edificio

#Region "IFC"
    <Serializable()>
    <XmlRoot("IFC")> Public Class IFC
        Implements ICloneable
        ''' <summary>
        ''' XmlSerializer uses these short attribute names as the stored keys, so renaming one stops
        ''' existing XML from mapping back to its property. A missing attribute keeps the value from
        ''' the initializer, such as True for i5 and i8, or 0.2 for i9.
        ''' </summary>
        <XmlAttribute("i1")> Public Property EliminaMateriali As Boolean
        <XmlAttribute("i2")> Public Property SovraScriviMateriali As Boolean
        <XmlAttribute("i3")> Public Property UsaDizionarioMateriali As Boolean
        <XmlAttribute("i4")> Public Property ImportaSNullo As Boolean
        <XmlAttribute("i5")> Public Property ImportaSoloLaGeometria As Boolean = True
        <XmlAttribute("i6")> Public Property Raccorda As Boolean
        <XmlAttribute("i7")> Public Property Spezza As Boolean
        <XmlAttribute("i8")> Public Property Associa As Boolean = True
        <XmlAttribute("i9")> Public Property LCatturaIntersezione As Single = 0.2

        <XmlAttribute("i10")> Public Property ImportaStratigrafie As Boolean
        <XmlAttribute("i11")> Public Property Importa_ViewIFC As Boolean
        <XmlAttribute("i12")> Public Property nomeFile As String = ""

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Passes itself and the IFC type to the external serializer helper, so the copy is
            ' whatever that helper produces for the IFC type.
            Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(IFC))
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader)
            ' A step that fails is skipped and the next statement runs, so a property whose
            ' element can't be read keeps its current value.
            On Error Resume Next

            If reader.Name = "IFC" Then
                ' ReadElementString needs the named element to be the current node, so these
                ' elements must come in exactly the order WriteXml writes them.
                reader.ReadStartElement("IFC")

                ' Option Strict is off, so the element text is converted to Boolean implicitly;
                ' WriteXml writes "True" or "False".
                Me.EliminaMateriali = reader.ReadElementString("EliminaMateriali")
                Me.SovraScriviMateriali = reader.ReadElementString("SovraScriviMateriali")
                ' This property is stored under the element name "UsaMaterialiCheTrovi", not its
                ' own name, and WriteXml uses the same name.
                Me.UsaDizionarioMateriali = reader.ReadElementString("UsaMaterialiCheTrovi")
                Me.ImportaSNullo = reader.ReadElementString("ImportaSNullo")
                Me.ImportaSoloLaGeometria = reader.ReadElementString("ImportaSoloLaGeometria")
                Me.Raccorda = reader.ReadElementString("Raccorda")
                Me.Spezza = reader.ReadElementString("Spezza")
                ' Str always writes "." as the decimal separator and Val always reads it, so the
                ' value survives any culture. For example, 0.2 is written as " .2" and Val reads
                ' it back as 0.2.
                Me.LCatturaIntersezione = Val(reader.ReadElementString("LCatturaIntersezione"))
                Me.Associa = reader.ReadElementString("Associa")

                ' The last three elements are optional and are read only when present, so XML
                ' without them still loads and these properties keep their current values.
                If reader.Name = "ImportaStratigrafie" Then
                    Me.ImportaStratigrafie = reader.ReadElementString("ImportaStratigrafie")
                End If
                If reader.Name = "Importa_ViewIFC" Then
                    Me.Importa_ViewIFC = reader.ReadElementString("Importa_ViewIFC")
                End If
                If reader.Name = "nomeFile" Then
                    Me.nomeFile = reader.ReadElementString("nomeFile")
                End If

                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter)
            On Error Resume Next

            ' WriteXml writes its own IFC wrapper element, which ReadXml requires as the current
            ' node before it reads anything.
            writer.WriteStartElement("IFC")
            writer.WriteElementString("EliminaMateriali", Me.EliminaMateriali)
            writer.WriteElementString("SovraScriviMateriali", Me.SovraScriviMateriali)
            writer.WriteElementString("UsaMaterialiCheTrovi", Me.UsaDizionarioMateriali)
            writer.WriteElementString("ImportaSNullo", Me.ImportaSNullo)
            writer.WriteElementString("ImportaSoloLaGeometria", Me.ImportaSoloLaGeometria)
            writer.WriteElementString("Raccorda", Me.Raccorda)
            writer.WriteElementString("Spezza", Me.Spezza)
            writer.WriteElementString("LCatturaIntersezione", Str(Me.LCatturaIntersezione))
            writer.WriteElementString("Associa", Me.Associa)
            writer.WriteElementString("ImportaStratigrafie", Me.ImportaStratigrafie)
            writer.WriteElementString("Importa_ViewIFC", Me.Importa_ViewIFC)
            writer.WriteElementString("nomeFile", Me.nomeFile)

            writer.WriteEndElement()
        End Sub
    End Class
#End Region

#Region "Luci"
    ''' <summary>
    ''' One light, stored as a single empty "luc" element that carries every value as a short
    ''' attribute.
    ''' </summary>
    <Serializable()>
    Public Class Luce
        Implements IXmlSerializable
        Implements ICloneable
        ''' <summary>
        ''' indica se la luce è attiva nella scena corrente 
        ''' </summary>
        Public Property Attiva As Boolean
        ''' <summary>
        ''' data di creazione della luce 
        ''' </summary>
        Public Property Data As DateTime
        ''' <summary>
        ''' indica la distanza alla quale si attiva la luce. Una distanza &lt; 0 definiste una luce globale
        ''' </summary>
        Public Property Distanza As Single
        ''' <summary>
        ''' nome della luce 
        ''' </summary>
        Public Property Nome As String
        ''' <summary>
        ''' identionabile della luce 
        ''' </summary>
        Public Property GUID As String

        ''' <summary>
        ''' è uno delle costanti dichiarate in eyeshot 
        ''' </summary>
        Public Property Tipo As Integer

        ''' <summary>
        ''' indica le coordinate dove la luce è collocata. 
        ''' </summary>
        Public Property OrigineX As Single
        Public Property OrigineY As Single
        Public Property OrigineZ As Single
        ''' <summary>
        ''' indica gli angoli in cui la luce è puntata 
        ''' </summary>
        Public Property CosX As Single
        Public Property CosY As Single
        Public Property CosZ As Single
        ''' <summary>
        ''' indica il colore e l'intensità della luce 
        ''' </summary>
        Public Property Colore As Color
        ''' <summary>
        ''' quando le luci vengono aggiunte per default hanno un nome standard, poi viene attaccato il tipo e il colore. 
        ''' </summary>
        Public Property nomeAuto As Boolean

        ''' <summary>
        ''' Each new instance gets a fresh GUID. Data is not set, so it stays at DateTime's default,
        ''' year 1, January 1, hour 0, which WriteXml and ReadXml handle without trouble.
        ''' </summary>
        Public Sub New()
            On Error Resume Next

            Me.Nome = "Luce standard"
            Me.GUID = System.Guid.NewGuid.ToString()
            Me.nomeAuto = True
            Me.Distanza = 5.0
            Me.Colore = Color.Silver
            Me.Attiva = True
            Me.Tipo = 0

        End Sub
        Public Function getNome() As String
            On Error Resume Next

            Dim o As String = "Luce {0} - colore={1}"
            ' For example, Tipo 0 with Colore Silver gives "Luce 0 - colore=Silver". A colour
            ' built with FromArgb gives its hexadecimal name instead of a colour name.
            o = String.Format(o, Me.Tipo.ToString, Me.Colore.Name)
            getNome = o

        End Function

        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' There is no On Error Resume Next here, so exceptions reach the caller. If the reader
            ' is not on a "luc" node, nothing is read and the reader does not move.
            If reader.Name = "luc" Then
                Me.Nome = reader.GetAttribute("n")
                Me.Attiva = reader.GetAttribute("a")
                Me.GUID = reader.GetAttribute("g")
                Me.Distanza = Val(reader.GetAttribute("p"))
                Me.Tipo = reader.GetAttribute("t")

                Me.OrigineX = Val(reader.GetAttribute("ox"))
                Me.OrigineY = Val(reader.GetAttribute("oy"))
                Me.OrigineZ = Val(reader.GetAttribute("oz"))

                Me.CosX = Val(reader.GetAttribute("vx"))
                Me.CosY = Val(reader.GetAttribute("vy"))
                Me.CosZ = Val(reader.GetAttribute("vz"))

                Dim ca As Integer = Val(reader.GetAttribute("ca"))
                Dim cr As Integer = Val(reader.GetAttribute("cr"))
                Dim cg As Integer = Val(reader.GetAttribute("cg"))
                Dim cb As Integer = Val(reader.GetAttribute("cb"))

                ' A stored alpha of 0 is read as 255, and an all-zero RGB is read as 192,192,192.
                ' For example, ca=0 cr=0 cg=0 cb=0 comes back as opaque 192,192,192.
                If ca = 0 Then ca = 255
                If cr = 0 AndAlso cg = 0 AndAlso cb = 0 Then
                    cr = 192
                    cg = 192
                    cb = 192
                End If

                Me.Colore = Color.FromArgb(ca, cr, cg, cb)
                Me.nomeAuto = reader.GetAttribute("na")

                ' Only the day, month, year and hour are stored, so a round trip cuts Data to the
                ' hour: 14:35 comes back as 14:00. The DateTime constructor throws if any part is
                ' out of range.
                Dim dd As Integer = reader.GetAttribute("dd")
                Dim dm As Integer = reader.GetAttribute("dm")
                Dim dy As Integer = reader.GetAttribute("dy")
                Dim dh As Integer = reader.GetAttribute("dh")

                Me.Data = New DateTime(dy, dm, dd, dh, 0, 0)
                ' Moves past the empty "luc" element so the next sibling becomes current, which
                ' the loop in Luci.ReadXml depends on.
                reader.Read()
            End If
        End Sub
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("luc")
            writer.WriteAttributeString("n", Me.Nome)
            writer.WriteAttributeString("a", Me.Attiva)
            writer.WriteAttributeString("g", Me.GUID)
            ' Str puts a leading space before non-negative numbers, and Trim removes it. For
            ' example, Str(5) is " 5" and is written as "5".
            writer.WriteAttributeString("p", Str(Me.Distanza).Trim)
            writer.WriteAttributeString("t", Me.Tipo)

            writer.WriteAttributeString("ox", Str(Me.OrigineX).Trim)
            writer.WriteAttributeString("oy", Str(Me.OrigineY).Trim)
            writer.WriteAttributeString("oz", Str(Me.OrigineZ).Trim)

            writer.WriteAttributeString("vx", Str(Me.CosX).Trim)
            writer.WriteAttributeString("vy", Str(Me.CosY).Trim)
            writer.WriteAttributeString("vz", Str(Me.CosZ).Trim)

            writer.WriteAttributeString("ca", Str(Me.Colore.A).Trim)
            writer.WriteAttributeString("cr", Str(Me.Colore.R).Trim)
            writer.WriteAttributeString("cg", Str(Me.Colore.G).Trim)
            writer.WriteAttributeString("cb", Str(Me.Colore.B).Trim)
            writer.WriteAttributeString("na", Me.nomeAuto)

            writer.WriteAttributeString("dd", Me.Data.Day)
            writer.WriteAttributeString("dm", Me.Data.Month)
            writer.WriteAttributeString("dy", Me.Data.Year)
            writer.WriteAttributeString("dh", Me.Data.Hour)

            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            ' The constructor's fresh GUID is overwritten below, so the clone shares the
            ' original's identity.
            Dim np As New Luce

            ' Copies all fourteen properties. Color and DateTime are structures, so the copy does
            ' not share them with the original.
            With np
                .Attiva = Me.Attiva
                .GUID = Me.GUID
                .Nome = Me.Nome
                .Distanza = Me.Distanza
                .Tipo = Me.Tipo
                .nomeAuto = Me.nomeAuto

                .OrigineX = Me.OrigineX
                .OrigineY = Me.OrigineY
                .OrigineZ = Me.OrigineZ
                .CosX = Me.CosX
                .CosY = Me.CosY
                .CosZ = Me.CosZ
                .Colore = Me.Colore

                .Data = Me.Data
            End With

            Clone = np

        End Function
    End Class

    ''' <summary>
    ''' The scene's lights. The list order is the order in which the lights are written and read.
    ''' </summary>
    <Serializable()>
    Public Class Luci
        Inherits System.Collections.Generic.List(Of Luce)
        Implements IXmlSerializable
        Implements ICloneable

        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' This handler also catches exceptions raised inside Luce.ReadXml, and execution then
            ' resumes at the next statement, so a partly read light is still added.
            On Error Resume Next
            If reader.Name = "luci" AndAlso reader.NodeType = XmlNodeType.Element Then
                ' The loop runs exactly "num" times. It never looks for the closing tag, so "num"
                ' must match the number of "luc" children.
                Dim nElem As Integer = reader.GetAttribute("num")
                reader.ReadStartElement("luci")

                For c As Integer = 1 To nElem
                    Dim np As New Luce
                    np.ReadXml(reader)
                    Me.Add(np)
                Next

                ' After the lights, skips one leftover element if there is one, then consumes the
                ' closing luci tag if it is current.
                If reader.NodeType = XmlNodeType.Element Then
                    reader.Read()
                End If
                If reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            ' An empty list writes no element at all. ReadXml then finds no "luci" node and leaves
            ' the list unchanged.
            If Me.Count <> 0 Then
                writer.WriteStartElement("luci")
                writer.WriteAttributeString("num", Me.Count.ToString)
                For Each ln As Luce In Me
                    ln.WriteXml(writer)
                Next
                writer.WriteEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Starts from the light's default name. While that name, or the current numbered version
        ''' of it, matches a light in the list (ignoring case, current culture), it tries "(1)",
        ''' "(2)", and so on. For example, with the base name and "(1)" both taken, it returns
        ''' "(2)". After 100 matches it returns "(100)" without checking it.
        ''' </summary>
        Public Function getNome(np As Luce) As Object
            Dim ns As String = np.getNome
            getNome = ns
            Dim o As String = "{0} ({1})"
            Dim trovato As Boolean = False
            If Me.Count > 0 Then
                For cout As Integer = 1 To 100
                    trovato = False
                    For i As Integer = 0 To Me.Count - 1
                        If Me.Item(i).Nome.Equals(getNome, StringComparison.CurrentCultureIgnoreCase) Then
                            getNome = String.Format(o, ns, cout.ToString)
                            trovato = True
                            Exit For
                        End If
                    Next
                    If Not trovato Then Exit For
                Next
            End If
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone

            On Error Resume Next
            Dim np As New Luci, c2 As Luce
            ' Each element is cloned through Luce.Clone, so the new list holds separate Luce
            ' objects with the same GUIDs. The Object result is converted to Luce implicitly.
            For c As Integer = 0 To Me.Count - 1
                c2 = Me(c).Clone
                np.Add(c2)
            Next
            Clone = np

        End Function
    End Class
#End Region

End Namespace
