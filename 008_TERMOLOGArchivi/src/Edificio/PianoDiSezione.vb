' Models the section planes used to cut a building model. Each PianoDiSezione holds a plane type,
' an offset distance, an origin, direction cosines, a normal and display flags. CalcolaPiano
' derives the normal, and for axis-aligned types the origin, from Tipo and Distanza. Two storage
' formats exist: XmlSerializer attributes map the properties to short names "s1".."s18", while
' ReadXml/WriteXml use a compact "sez" element. PianiDiSezione wraps the list in a "sezs" element
' whose "num" attribute tells the reader how many "sez" children to consume, and it proposes
' unique "A - A" style names.
Namespace Edificio
<Serializable()>
<System.Xml.Serialization.XmlRootAttribute("Sezione")>
Public Class PianoDiSezione
    Implements ICloneable
    ''' <summary>
    ''' The first four members take 0 to 3 implicitly and the rest are numbered explicitly from 4,
    ''' so the values are contiguous. WriteXml stores Tipo as its integer, so these numbers must not
    ''' change.
    ''' </summary>
    Public Enum E_TIPO_SEZIONE
        XY
        XZ
        ZY
        GENERICO
        ' named by part 016 (IG)
        ALT_Zcost = 4
        INCLINATA = 5
        Orizzontale = 6
        PARALLELA_X = 7
        PARALLELA_Y = 8
        TAGLIO_IMPOSTATO = 9
        TAGLIO_ORIZZONTALE = 10
        TAGLIO_VERTICALE = 11
        Verticale = 12
        Vista_3D = 13
        VP_Ycost = 14
        AP_Xcost = 15
        SP_XYcost = 16
    End Enum

    ''' <summary>
    ''' indica se e' attivo o meno
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(attributeName:="s1")>
    Public Property Attivo As Boolean
    ''' <summary>
    ''' For XY, XZ and ZY, CalcolaPiano copies this value onto the matching origin coordinate. The
    ''' constructor defaults it to 5.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(attributeName:="s2")>
    Public Property Distanza As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s3")>
    Public Property Nome As String
    <System.Xml.Serialization.XmlAttribute(attributeName:="s4")>
    Public Property GUID As String
    <System.Xml.Serialization.XmlAttribute(attributeName:="s5")>
    Public Property Tipo As E_TIPO_SEZIONE
    <System.Xml.Serialization.XmlAttribute(attributeName:="s6")>
    Public Property OrigineX As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s7")>
    Public Property OrigineY As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s8")>
    Public Property OrigineZ As Single
    ''' <summary>
    ''' Direction cosines of the plane. Flippa negates them, and for GENERICO CalcolaPiano builds
    ''' the normal from CosX and CosY.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(attributeName:="s9")>
    Public Property CosX As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s10")>
    Public Property CosY As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s11")>
    Public Property CosZ As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s12")>
    Public Property nomeAuto As Boolean
    <System.Xml.Serialization.XmlAttribute(attributeName:="s13")>
    Public Property Selezionato As Boolean
    <System.Xml.Serialization.XmlAttribute(attributeName:="s14")>
    Public Property Inverti As Boolean
    ''' <summary>
    ''' Normal components set by CalcolaPiano; they are persisted, so a loaded plane keeps its
    ''' normal without recomputation.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(attributeName:="s15")>
    Public Property Nx As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s16")>
    Public Property Ny As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s17")>
    Public Property Nz As Single
    <System.Xml.Serialization.XmlAttribute(attributeName:="s18")>
    Public Property Protetto As Boolean

    ''' <summary>
    ''' Defaults describe a horizontal XY plane at distance 5. The new GUID is overwritten when the
    ''' object is filled by Clone or ReadXml.
    ''' </summary>
    Public Sub New()
        On Error Resume Next
        Nome = "Sezione orizzontale"
        GUID = System.Guid.NewGuid.ToString
        Attivo = True ' attivo subito: se no poi è difficoltoso modificare poligoni su sezioni disattivate
        nomeAuto = True
        Distanza = 5
        Tipo = E_TIPO_SEZIONE.XY
    End Sub


    ''' <summary>
    ''' Example: Tipo XY with Distanza 5 gives normal (0,0,1) and OrigineZ 5. Types numbered 4 and
    ''' above match no case and leave the normal and origin untouched.
    ''' </summary>
    Public Sub CalcolaPiano()

        Select Case Tipo
            Case E_TIPO_SEZIONE.GENERICO
                ' Asse Z: entrante nello schermo, asse x: verso destra, asse y: verso alto
                Nx = -CosY
                Ny = CosX
                Nz = 0
            Case E_TIPO_SEZIONE.XY
                Nx = 0
                Ny = 0
                Nz = 1
                OrigineZ = Distanza
            Case E_TIPO_SEZIONE.XZ
                Nx = 0
                Ny = 1
                Nz = 0
                OrigineY = Distanza
            Case E_TIPO_SEZIONE.ZY
                Nx = 1
                Ny = 0
                Nz = 0
                OrigineX = Distanza
        End Select

    End Sub

    ''' <summary>
    ''' Tipo 0, Distanza 5 gives "Sezione XY - d=5.00m". The "N2" format follows the current
    ''' culture's separators, and Nome itself is not changed.
    ''' </summary>
    Public Function getNome() As String
        On Error Resume Next
        Dim S As String = "Sezione {0} - d={1}m"
        S = String.Format(S, Tipo.ToString, Distanza.ToString("N2"))
        Return S
    End Function

    ''' <summary>
    ''' Only the cosines are negated; Nx..Nz change only when CalcolaPiano runs again, and only for
    ''' GENERICO.
    ''' </summary>
    Public Sub Flippa()
        CosX = -CosX
        CosY = -CosY
        CosZ = -CosZ
    End Sub

    Public Sub ReadXml(reader As Xml.XmlReader)
        ' On any other node nothing is read and the reader is not advanced.
        If reader.Name = "sez" Then

            Nome = reader.GetAttribute("n")
            ' Booleans and Tipo are converted implicitly from the attribute text, so
            ' "True"/"False" and the enum integer written by WriteXml are expected. Val always
            ' reads "." as the decimal separator, matching Str in WriteXml.
            Attivo = reader.GetAttribute("a")
            GUID = reader.GetAttribute("g")
            Distanza = Val(reader.GetAttribute("p"))
            Tipo = reader.GetAttribute("t")
            OrigineX = Val(reader.GetAttribute("ox"))
            OrigineY = Val(reader.GetAttribute("oy"))
            OrigineZ = Val(reader.GetAttribute("oz"))
            CosX = Val(reader.GetAttribute("vx"))
            CosY = Val(reader.GetAttribute("vy"))
            CosZ = Val(reader.GetAttribute("vz"))
            nomeAuto = reader.GetAttribute("na")
            Selezionato = reader.GetAttribute("s")
            Inverti = reader.GetAttribute("i")
            Nx = Val(reader.GetAttribute("Nx"))
            Ny = Val(reader.GetAttribute("Ny"))
            Nz = Val(reader.GetAttribute("Nz"))

            ' Elements without "pr" load with Protetto False.
            If reader.MoveToAttribute("pr") Then
                Protetto = reader.GetAttribute("pr")
            Else
                Protetto = False
            End If

            ' Moves past the self-closing "sez" element so the next call starts on the following
            ' sibling.
            reader.Read()
        End If
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("sez")
        writer.WriteAttributeString("n", Nome)
        writer.WriteAttributeString("a", Attivo)
        writer.WriteAttributeString("g", GUID)
        ' Str writes a culture-independent number with a leading space for non-negative values,
        ' which Trim removes.
        writer.WriteAttributeString("p", Str(Distanza).Trim)
        writer.WriteAttributeString("t", Tipo)
        writer.WriteAttributeString("ox", Str(OrigineX).Trim)
        writer.WriteAttributeString("oy", Str(OrigineY).Trim)
        writer.WriteAttributeString("oz", Str(OrigineZ).Trim)
        writer.WriteAttributeString("vx", Str(CosX).Trim)
        writer.WriteAttributeString("vy", Str(CosY).Trim)
        writer.WriteAttributeString("vz", Str(CosZ).Trim)
        writer.WriteAttributeString("na", nomeAuto)
        writer.WriteAttributeString("s", Selezionato)
        writer.WriteAttributeString("i", Inverti)
        writer.WriteAttributeString("Nx", Str(Nx).Trim)
        writer.WriteAttributeString("Ny", Str(Ny).Trim)
        writer.WriteAttributeString("Nz", Str(Nz).Trim)
        writer.WriteAttributeString("pr", Protetto)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Every property is copied, GUID included, so the copy keeps the original's identity.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim sezione As New PianoDiSezione
        With sezione
            .Attivo = Attivo
            .GUID = GUID
            .Nome = Nome
            .Distanza = Distanza
            .Tipo = Tipo
            .nomeAuto = nomeAuto
            .OrigineX = OrigineX
            .OrigineY = OrigineY
            .OrigineZ = OrigineZ
            .CosX = CosX
            .CosY = CosY
            .CosZ = CosZ
            .Selezionato = Selezionato
            .Inverti = Inverti
            .Nx = Nx
            .Ny = Ny
            .Nz = Nz
            .Protetto = Protetto
        End With
        Return sezione
    End Function
End Class

<Serializable()>
<System.Xml.Serialization.XmlRootAttribute("Sezioni")>
Public Class PianiDiSezione
    Inherits List(Of PianoDiSezione)
    Implements ICloneable

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Exactly "num" sections are read and added, one per call to PianoDiSezione.ReadXml, which
    ''' advances the reader itself.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "sezs" Then

            Dim i As Integer
            Dim num As Integer = reader.GetAttribute("num")

            reader.ReadStartElement("sezs")
            For i = 1 To num
                Dim sezione As New PianoDiSezione
                sezione.ReadXml(reader)
                Me.Add(sezione)
            Next

            ' After the children, these steps move the reader past the closing "sezs" tag so the
            ' caller continues after the list.
            If reader.NodeType = Xml.XmlNodeType.Element Then reader.Read()
            If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

        End If
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        ' An empty list writes no element at all; ReadXml then finds no "sezs" and leaves the list
        ' empty.
        If Me.Count = 0 Then Exit Sub

        writer.WriteStartElement("sezs")
        writer.WriteAttributeString("num", Me.Count.ToString)

        For Each sz As PianoDiSezione In Me
            sz.WriteXml(writer)
        Next

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Proposes a name not used by any other section, with np excluded by GUID and names compared
    ''' case-insensitively. Each pass checks the current candidate and, on a clash, moves to
    ''' Chr(64+i). Trace with others named "A - A" and "B - B": i=1 clashes and keeps "A - A", i=2
    ''' gives "B - B", i=3 gives "C - C", and i=4 finds no clash and returns it. An empty list
    ''' returns "A - A".
    ''' </summary>
    Public Function getNome(np As PianoDiSezione) As Object
        Dim f As String
        Dim g As String
        Dim post As Boolean
        f = "A - A"
        g = f
        f = "{0} - {0}"
        post = False
        If Me.Count > 0 Then
            For i As Integer = 1 To 100
                post = False
                For j As Integer = 0 To Me.Count - 1
                    If Me(j).GUID <> np.GUID Then
                        If Me(j).Nome.Equals(g, StringComparison.CurrentCultureIgnoreCase) Then
                            g = String.Format(f, Chr(64 + i), Chr(64 + i))
                            post = True
                            Exit For
                        End If
                    End If
                Next
                If post = False Then Exit For
            Next
        End If
        Return g
    End Function

    ''' <summary>
    ''' Each element is copied through PianoDiSezione.Clone, so the new list shares no section
    ''' objects with this one.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim newSezioni As New PianiDiSezione
        Dim newSezione As PianoDiSezione
        Dim i As Integer

        For i = 0 To Me.Count - 1
            newSezione = Me(i).Clone
            newSezioni.Add(newSezione)
        Next
        Return newSezioni
    End Function
End Class

End Namespace
