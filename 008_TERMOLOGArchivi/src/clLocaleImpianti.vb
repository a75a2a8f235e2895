' Holds a shape defined by a list of points, along with its colours, fill, layer, identifiers and
' numeric values, and converts it to and from XML through IXmlSerializable. WriteXml always emits
' every element in one fixed sequence, and ReadXml consumes that same sequence. Several elements
' are optional on read: ReadXml checks reader.Name before reading them, so documents that lack
' them still load with defaults. Both methods run under On Error Resume Next, so a failing step is
' skipped and the next one runs. Clone returns a copy whose point list is separate from the
' source's.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
<Serializable()> _
Public Class clLocaleImpianti
    Implements IXmlSerializable
    Implements ICloneable

    Public Property TipoFill As Drawing.Drawing2D.HatchStyle
    Public Property Colore As Drawing.Color
    Public Property ColoreFill As Drawing.Color
    ''' <summary>
    ''' Vertex order is kept as written and read back.
    ''' </summary>
    Public Property Punti As List(Of PointF)
    Public Property LayerName As String

    Public Property SpessoreLinea As Single

    Public Property GUID As String

    Public Property NomeLocale As String
    Public Property NomeZona As String

    Public Property GUIDLivello As String
    Public Property Watt As Single
    Public Property FiT As Single
    Public Property FiV As Single
    Public Property Firh As Single
    Public Property NRicambiAria As Single
    Public Property GUIDGrafica As String
    Public Property TempEsterna As Single
    Public Property TempInterna As Single
    Public Property Volume As Single
    Public Property Area As Single
    Public Property HNetta As Double

    Public Property Importato As Boolean


    Public Property DistanzaSnap As Double
    Public Property HaDistanzaSnap As Boolean

    Public Property GrigliaInterna As Boolean
    Public Property GrigliaInterna_Passo As Double
    Public Property GrigliaInterna_P1 As PointF
    Public Property GrigliaInterna_P2 As PointF

    Public Property Unita As String
    Public Property GUIDUnita As String

    Public Property UnitaAperta As Boolean
    Public Property Zonaperta As Boolean
    ''' <summary>
    ''' Each new instance gets its own GUID, an empty point list, a grid step of 5 and both grid
    ''' points at the origin. ReadXml replaces the GUID with the stored one.
    ''' </summary>
    Public Sub New()
        Punti = New List(Of PointF)

        Me.GrigliaInterna_Passo = 5
        Me.Unita = ""
        Me.GUIDUnita = ""

        Me.GUID = System.Guid.NewGuid.ToString

        Me.GrigliaInterna_P1 = New Drawing.PointF(0, 0)
        Me.GrigliaInterna_P2 = New Drawing.PointF(0, 0)
    End Sub

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return (Nothing)
    End Function

    ''' <summary>
    ''' The elements must arrive in WriteXml's order. Numbers go through Replace of "," with "."
    ''' before Val, because Val only accepts a dot as the decimal mark. For example, "12,5" becomes
    ''' "12.5" and gives 12.5, whereas Val("12,5") would give 12.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        ' A missing required element or a bad conversion raises an error. Execution then continues
        ' at the next statement, so that property keeps its previous value.
        On Error Resume Next

        ' This is cleared first so that a document without GUIDGrafica leaves it empty rather than
        ' holding an older value.
        Me.GUIDGrafica = ""
        Me.GUID = reader.ReadElementString("GUID")
        If reader.Name = "GUIDGrafica" Then Me.GUIDGrafica = reader.ReadElementString("GUIDGrafica")

        Me.NomeLocale = reader.ReadElementString("NomeLocale")
        Me.NomeZona = reader.ReadElementString("NomeZona")

        If reader.Name = "Unita" Then
            Me.Unita = reader.ReadElementString("Unita")
        Else
            Me.Unita = ""
        End If

        If reader.Name = "GUIDUnita" Then
            Me.GUIDUnita = reader.ReadElementString("GUIDUnita")
        Else
            Me.GUIDUnita = ""
        End If
        ' zap and uap are read without a name check, and the text, such as "True", is converted
        ' implicitly to Boolean.
        If reader.Name = "zap" Then
            Me.Zonaperta = reader.ReadElementString
        Else
            Me.Zonaperta = False
        End If
        If reader.Name = "uap" Then
            Me.UnitaAperta = reader.ReadElementString()
        Else
            Me.UnitaAperta = False
        End If

        Me.GUIDLivello = reader.ReadElementString("GUIDLivello")
        Me.Watt = Val(Replace(reader.ReadElementString("Watt"), ",", "."))
        Me.NRicambiAria = Val(Replace(reader.ReadElementString("NRicambiAria"), ",", "."))
        Me.TempEsterna = Val(Replace(reader.ReadElementString("TempEsterna"), ",", "."))
        Me.TempInterna = Val(Replace(reader.ReadElementString("TempInterna"), ",", "."))
        Me.Volume = Val(Replace(reader.ReadElementString("Volume"), ",", "."))
        If reader.Name = "d" Then Me.DistanzaSnap = Val(Replace(reader.ReadElementString("d"), ",", "."))
        If reader.Name = "d2" Then Me.HaDistanzaSnap = CBool(reader.ReadElementString("d2"))

        Dim C As Integer
        Dim r As Integer
        Dim G As Integer
        Dim B As Integer
        ' Only "gri" is checked by name. The following five elements (gri2, gri1_x, gri1_y,
        ' gri2_x, gri2_y) are read by position in WriteXml's order. Val needs no comma replacement
        ' here because WriteXml writes these values with Str, which always uses a dot.
        If reader.Name = "gri" Then

            Me.GrigliaInterna = CBool(reader.ReadElementString())
            Me.GrigliaInterna_Passo = Val(reader.ReadElementString())
            Dim pX As Double
            Dim pY As Double
            pX = Val(reader.ReadElementString())
            pY = Val(reader.ReadElementString())
            Me.GrigliaInterna_P1 = New Drawing.PointF(pX, pY)

            pX = Val(reader.ReadElementString())
            pY = Val(reader.ReadElementString())
            Me.GrigliaInterna_P2 = New Drawing.PointF(pX, pY)

        End If

        ' The hatch style is stored as its integer value and cast back.
        Me.TipoFill = CInt(reader.ReadElementString("TipoFill"))

        reader.ReadStartElement("Colore")
        ' The channel texts are converted implicitly to Integer. They came from Color byte
        ' properties, so each lies within the 0 to 255 range that FromArgb requires.
        C = reader.ReadElementString("A")
        r = reader.ReadElementString("R")
        G = reader.ReadElementString("G")
        B = reader.ReadElementString("B")

        Me.Colore = Drawing.Color.FromArgb(C, r, G, B)

        reader.ReadEndElement()

        reader.ReadStartElement("ColoreFill")
        C = reader.ReadElementString("A")
        r = reader.ReadElementString("R")
        G = reader.ReadElementString("G")
        B = reader.ReadElementString("B")
        Me.ColoreFill = Drawing.Color.FromArgb(C, r, G, B)
        reader.ReadEndElement()

        ' The list is cleared so that reading into an existing instance replaces its points
        ' instead of appending to them.
        Me.Punti.Clear()
        reader.ReadStartElement("Punti")
        ' Punto children are read until the current element has a different name. For an empty
        ' list the writer produces a self-closing Punti element, so after ReadStartElement the
        ' reader already sits on Layer and the loop does not run.
        Do Until reader.Name <> "Punto"
            reader.ReadStartElement("Punto")
            Dim P As PointF = New Drawing.PointF()
            P.X = Val(Replace(reader.ReadElementString("X"), ",", "."))
            P.Y = Val(Replace(reader.ReadElementString("Y"), ",", "."))
            Me.Punti.Add(P)
            reader.ReadEndElement()
        Loop

        ' The end tag exists only when Punti had children. Checking the name avoids reading an end
        ' element that is not there.
        If reader.Name = "Punti" Then reader.ReadEndElement()

        Me.LayerName = reader.ReadElementString("Layer")

        Me.SpessoreLinea = Val(Replace(reader.ReadElementString("SpessoreLinea"), ",", "."))
        Me.Area = Val(Replace(reader.ReadElementString("Area"), ",", "."))
        ' The four elements pFit, pFiV, pFirh and pImportato are read together only when pFit is
        ' present. They were written with Str, so plain Val is enough.
        If reader.Name = "pFit" Then
            Me.FiT = Val(reader.ReadElementString("pFit"))
            Me.FiV = Val(reader.ReadElementString("pFiV"))
            Me.Firh = Val(reader.ReadElementString("pFirh"))
            Me.Importato = CBool(reader.ReadElementString("pImportato"))
        End If
        If reader.Name = "Hnetta" Then
            Me.HNetta = Val(reader.ReadElementString("Hnetta"))
        End If
    End Sub

    ''' <summary>
    ''' Optional elements are written too, and in the exact order ReadXml expects. Non-string values
    ''' are converted implicitly with the current culture, which can produce a comma decimal that
    ''' ReadXml then replaces. Str, used for the grid values, pFit, pFiV, pFirh and Hnetta, always
    ''' writes a dot and adds a leading space for non-negative numbers; for example Str(5) gives "
    ''' 5", which Val reads back as 5.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteElementString("GUID", Me.GUID)
        writer.WriteElementString("GUIDGrafica", Me.GUIDGrafica)
        writer.WriteElementString("NomeLocale", Me.NomeLocale)
        writer.WriteElementString("NomeZona", Me.NomeZona)
        writer.WriteElementString("Unita", Me.Unita)
        writer.WriteElementString("GUIDUnita", Me.GUIDUnita)
        writer.WriteElementString("zap", Me.Zonaperta)
        writer.WriteElementString("uap", Me.UnitaAperta)
        writer.WriteElementString("GUIDLivello", Me.GUIDLivello)
        writer.WriteElementString("Watt", Me.Watt)
        writer.WriteElementString("NRicambiAria", Me.NRicambiAria)
        writer.WriteElementString("TempEsterna", Me.TempEsterna)
        writer.WriteElementString("TempInterna", Me.TempInterna)
        writer.WriteElementString("Volume", Me.Volume)
        writer.WriteElementString("d", Me.DistanzaSnap)
        writer.WriteElementString("d2", Me.HaDistanzaSnap)

        writer.WriteElementString("gri", Me.GrigliaInterna)
        writer.WriteElementString("gri2", Str(Me.GrigliaInterna_Passo))
        writer.WriteElementString("gri1_x", Str(Me.GrigliaInterna_P1.X))
        writer.WriteElementString("gri1_y", Str(Me.GrigliaInterna_P1.Y))
        writer.WriteElementString("gri2_x", Str(Me.GrigliaInterna_P2.X))
        writer.WriteElementString("gri2_y", Str(Me.GrigliaInterna_P2.Y))
        writer.WriteElementString("TipoFill", Me.TipoFill)

        writer.WriteStartElement("Colore")
        writer.WriteElementString("A", Me.Colore.A)
        writer.WriteElementString("R", Me.Colore.R)
        writer.WriteElementString("G", Me.Colore.G)
        writer.WriteElementString("B", Me.Colore.B)
        writer.WriteEndElement()

        writer.WriteStartElement("ColoreFill")
        writer.WriteElementString("A", Me.ColoreFill.A)
        writer.WriteElementString("R", Me.ColoreFill.R)
        writer.WriteElementString("G", Me.ColoreFill.G)
        writer.WriteElementString("B", Me.ColoreFill.B)
        writer.WriteEndElement()

        ' With no points this produces an empty Punti element, which ReadXml handles.
        writer.WriteStartElement("Punti")
        For Each P As Drawing.PointF In Me.Punti
            writer.WriteStartElement("Punto")
            writer.WriteElementString("X", P.X)
            writer.WriteElementString("Y", P.Y)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteElementString("Layer", Me.LayerName)

        writer.WriteElementString("SpessoreLinea", Me.SpessoreLinea)

        writer.WriteElementString("Area", Me.Area)
        writer.WriteElementString("pFit", Str(Me.FiT))
        writer.WriteElementString("pFiV", Str(Me.FiV))
        writer.WriteElementString("pFirh", Str(Me.Firh))
        writer.WriteElementString("pImportato", Me.Importato)

        writer.WriteElementString("Hnetta", Str(Me.HNetta))

    End Sub

    ''' <summary>
    ''' MemberwiseClone copies every property. PointF and Color are structures, so they are copied
    ''' by value, but the list reference would be shared. A new list built from the old one lets
    ''' either object change its points without affecting the other. A Nothing list stays Nothing in
    ''' the copy.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim S As clLocaleImpianti = DirectCast(Me.MemberwiseClone(), clLocaleImpianti)
        If Me.Punti IsNot Nothing Then S.Punti = New List(Of PointF)(Me.Punti)
        Return S
    End Function
End Class
