' Holds one drawing object's geometry, style, label and thermal data, and moves it to and from XML
' and between instances. ReadXml and WriteXml handle the full element sequence of a saved drawing.
' ReadXml2 and WriteXml2 handle only a style subset, which CaricaDefault and SalvaDefault keep in
' one defaults file per object type. The reader is forward-only, so each reader must consume
' elements in exactly the order its writer emits them; optional elements are tested by name, so
' files without them still load. The geometry methods all work on the ordered Punti polyline, and
' some also on the PuntiPannello outline.
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Drawing.Drawing2D
Imports WW.Math
Imports WW.Math.Geometry
''' <summary>
''' The Serializable attribute is what lets Clone copy the whole object graph through
''' BinaryFormatter, so any field added here must hold serializable objects.
''' </summary>
<Serializable()> Public Class clClasseBaseDisegno
    Implements ICloneable
    Public Property Id As String
    Public Property AllineaH As StringAlignment = StringAlignment.Near
    Public Property AllineaV As StringAlignment = StringAlignment.Near
    Public Property Bloccato As Boolean
    Public Property Anello As String
    ''' <summary>
    ''' Written and read as plain integer text; if the conversion fails, the error is skipped and
    ''' the previous value stays.
    ''' </summary>
    Public Property Link As Integer
    Public Property nomeLink As String
    Public Property GeneratoreConnesso As Boolean

    ''' <summary>
    ''' Each port is written as its own Porta element right after CommentoSpostaY. ReadXml appends
    ''' to this list without clearing it, so reading into an object that already has ports adds to
    ''' them.
    ''' </summary>
    Public Property Porte As New List(Of clPorta)
    ''' <summary>
    ''' Offset of the comment label, persisted as CommentoSpostaX and CommentoSpostaY; the
    ''' constructor starts X at 0.2.
    ''' </summary>
    Public Property Commento_SpostaX As Single
    Public Property Commento_SpostaY As Single

    Public Property x As Single
    Public Property y As Single
    Public Property Tr As Single
    Public Property DeltaTemp As Single
    ''' <summary>
    ''' Persisted under the element name hdt through Str and Val, so its text always uses a period
    ''' whatever the current culture.
    ''' </summary>
    Public Property hDaTerra As Single
    ''' <summary>
    ''' Stored in XML under the element name TempMandata.
    ''' </summary>
    Public Property Tf As Single
    ''' <summary>
    ''' Not written by either XML writer; CaricaDefault and SalvaDefault take the type as a
    ''' parameter instead.
    ''' </summary>
    Public Property TipoOggetto As clClasseBase.E_TIPO_OGGETTO
    Public Property Rotazione As Single
    Public Property NascondiTesto As Boolean
    Public Property Livello As String


#Region "Properties"
    ''' <summary>
    ''' Saved as Left, Top, Width and Height and rebuilt on read; GetBoundingBox neither reads nor
    ''' updates it.
    ''' </summary>
    Public Property BoundingBox As RectangleF
    Public Property Font As Font
    Public Property TipoFill As HatchStyle
    Public Property Colore As Color = Color.Black
    Public Property TubiSpline As Boolean
    Public Property ColoreFill As Color

    'colore testo, non modificabile dall'utente
    Public Property ColoreTesto As Color = Color.Black

    'punti di costruzione
    Public Property Punti As New List(Of PointF)

    'punti per la creazione del pannello
    Public Property PuntiPannello As New List(Of PointF)

    'layer di appartenenza
    Public Property LayerName As String

    ''' <summary>
    ''' Written as SpessoreLinea in both the full and the defaults format.
    ''' </summary>
    Public Property SpessoreLinea As Single = 1

    'tag cad di riferimento
    Public Property Tag As String

    'l'allineamento della figura
    Public Property Allineamento As E_TIPO_ALLINEAMENTO

    'lunghezza lineare
    Public Property Lunghezza As Single

    'spessore lineare
    Public Property Spessore As Single = 1

    'è un fantasma?
    Public Property Ghost As Boolean

    'è da connettere?
    Public Property Sconnesso As Boolean

    ''' <summary>
    ''' Besides holding the text, the Commento element acts as the marker both readers check to
    ''' decide whether the whole comment group is present.
    ''' </summary>
    Public Property Commento As String = ""

    'indica se dovrà disegnare una linea che unisce il Punto alla scritta
    Public Property LineaCommento As Boolean

    Public Property ColoreLineaCommento As Color = Color.Black

    Public Property SpessoreLineaCommento As Single = 1

    ''' <summary>
    ''' Saved as the DashStyle's integer value.
    ''' </summary>
    Public Property TipoLineaCommento As Drawing2D.DashStyle = DashStyle.Solid

    'true se il commento va ruotato di 90 gradi rispetto alla normale
    Public Property RuotaCommento As Boolean

#End Region

#Region "lettura xml"


    ''' <summary>
    ''' The reader must already stand on the x element inside the object's wrapper; the method
    ''' consumes elements through hdt. Numbers go through Replace and Val because Val only accepts a
    ''' period as decimal separator: a comma culture writes "12,5", the comma becomes a period, and
    ''' Val returns 12.5.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        Dim minx, miny, width, height As Single
        Dim fontname As String
        Dim fontsize As Single
        Dim bold, italic, underline As Boolean
        Dim fontstile As FontStyle
        Dim A, R, G, B As Integer

        'dimensioni
        On Error Resume Next

        x = Val(Replace(reader.ReadElementString("x"), ",", "."))
        y = Val(Replace(reader.ReadElementString("y"), ",", "."))

        Rotazione = Val(Replace(reader.ReadElementString("Rotazione"), ",", "."))
        ' Optional: without Bloccato the object loads unlocked.
        If reader.Name = "Bloccato" Then
            Bloccato = reader.ReadElementString("Bloccato")
        Else
            Bloccato = False
        End If
        Livello = reader.ReadElementString("Livello")

        Commento_SpostaX = Val(Replace(reader.ReadElementString("CommentoSpostaX"), ",", "."))
        Commento_SpostaY = Val(Replace(reader.ReadElementString("CommentoSpostaY"), ",", "."))

        ' Reads consecutive Porta elements until a sibling with another name appears; in WriteXml
        ' output that sibling is Link. clPorta.ReadXml reads only the inner content between the
        ' tags handled here.
        Do While reader.Name = "Porta"
            Dim porta As New clPorta
            reader.ReadStartElement("Porta")
            porta.ReadXml(reader)
            reader.ReadEndElement()
            Porte.Add(porta)
            porta = Nothing
        Loop


        Link = reader.ReadElementString("Link")

        DeltaTemp = Val(Replace(reader.ReadElementString("DeltaTemp"), ",", "."))
        Tf = Val(Replace(reader.ReadElementString("TempMandata"), ",", "."))
        Tr = Val(Replace(reader.ReadElementString("Tr"), ",", "."))

        ' Container element: ReadStartElement enters it, the four children are read, and
        ' ReadEndElement leaves it; Font and the colour blocks follow the same pattern.
        reader.ReadStartElement("BoundingBox")
        minx = Val(Replace(reader.ReadElementString("Left"), ",", "."))
        miny = Val(Replace(reader.ReadElementString("Top"), ",", "."))
        width = Val(Replace(reader.ReadElementString("Width"), ",", "."))
        height = Val(Replace(reader.ReadElementString("Height"), ",", "."))
        reader.ReadEndElement()
        Me.BoundingBox = New RectangleF(minx, miny, width, height)

        reader.ReadStartElement("Font")
        fontname = reader.ReadElementString("Name")
        fontsize = (Val(Replace(reader.ReadElementString("Size"), ",", ".")))
        bold = reader.ReadElementString("Bold")
        italic = reader.ReadElementString("Italic")
        underline = reader.ReadElementString("Underline")

        ' Nothing converts to 0, which is FontStyle.Regular; the flags are then OR-ed in, so bold
        ' plus italic gives Bold Or Italic (1 Or 2 = 3).
        fontstile = Nothing
        If bold = True Then fontstile = FontStyle.Bold
        If italic Then
            fontstile = fontstile Or FontStyle.Italic
        End If
        If underline Then
            fontstile = fontstile Or FontStyle.Underline
        End If

        ' If the font cannot be built, for example with a size of 0 after a failed parse, the
        ' error is skipped and the previous Font stays.
        Me.Font = New System.Drawing.Font(fontname, fontsize, fontstile)
        reader.ReadEndElement()

        ' The stored integer text is converted to a number and then to HatchStyle.
        Me.TipoFill = CType(reader.ReadElementString("TipoFill"), System.Drawing.Drawing2D.HatchStyle)

        reader.ReadStartElement("Colore")
        ' Channels are converted from text to Integer; Color.FromArgb rejects values outside 0 to
        ' 255, and in that case Colore keeps its previous value.
        A = reader.ReadElementString("A")
        R = reader.ReadElementString("R")
        G = reader.ReadElementString("G")
        B = reader.ReadElementString("B")
        Me.Colore = Color.FromArgb(A, R, G, B)
        reader.ReadEndElement()

        reader.ReadStartElement("ColoreFill")
        A = reader.ReadElementString("A")
        R = reader.ReadElementString("R")
        G = reader.ReadElementString("G")
        B = reader.ReadElementString("B")
        Me.ColoreFill = Color.FromArgb(A, R, G, B)
        reader.ReadEndElement()


        ' Optional: files without ColoreTesto get black text.
        If reader.Name = "ColoreTesto" Then
            reader.ReadStartElement("ColoreTesto")
            A = reader.ReadElementString("A")
            R = reader.ReadElementString("R")
            G = reader.ReadElementString("G")
            B = reader.ReadElementString("B")
            Me.ColoreTesto = Color.FromArgb(A, R, G, B)
            reader.ReadEndElement()
        Else
            Me.ColoreTesto = Color.Black
        End If


        ' The list is replaced rather than appended to, so any points the object already had are
        ' discarded.
        Me.Punti = New List(Of PointF)
        reader.ReadStartElement("Punti")
        Do While reader.Name = "Punto"
            reader.ReadStartElement("Punto")
            Dim pp As New PointF
            pp.X = Val(Replace(reader.ReadElementString("X"), ",", "."))
            pp.Y = Val(Replace(reader.ReadElementString("Y"), ",", "."))
            Me.Punti.Add(pp)
            reader.ReadEndElement()
        Loop
        reader.ReadEndElement()

        Me.PuntiPannello = New List(Of PointF)
        ' PuntiP is optional; a missing block leaves PuntiPannello as the empty list created just
        ' above.
        If reader.Name = "PuntiP" Then
            reader.ReadStartElement("PuntiP")
            Do While reader.Name = "Punto"
                reader.ReadStartElement("Punto")
                Dim pp As New PointF
                pp.X = Val(Replace(reader.ReadElementString("X"), ",", "."))
                pp.Y = Val(Replace(reader.ReadElementString("Y"), ",", "."))
                Me.PuntiPannello.Add(pp)
                reader.ReadEndElement()
            Loop
            ' An empty panel list is written as a self-closing <PuntiP />, which leaves no end tag
            ' to read, so ReadEndElement runs only when the reader really stands on the PuntiP end
            ' element.
            If reader.Name = "PuntiP" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If

        Me.LayerName = reader.ReadElementString("Layer")
        Me.SpessoreLinea = Val(Replace(reader.ReadElementString("SpessoreLinea"), ",", "."))
        Me.Tag = reader.ReadElementString("Tag")
        ' Arrives as the integer the writer stored and is converted implicitly to
        ' E_TIPO_ALLINEAMENTO.
        Me.Allineamento = reader.ReadElementString("Allineamento")

        Me.Lunghezza = Val(Replace(reader.ReadElementString("Lunghezza"), ",", "."))
        Me.Spessore = Val(Replace(reader.ReadElementString("Spessore"), ",", "."))

        ' The comment group is all-or-nothing: if Commento is present, the eight elements after it
        ' are read in fixed order; otherwise the current comment settings are kept.
        If reader.Name = "Commento" Then
            Me.Commento = reader.ReadElementString("Commento")
            Me.LineaCommento = reader.ReadElementString("LineaCommento")
            Me.RuotaCommento = reader.ReadElementString("RuotaCommento")

            A = reader.ReadElementString("ColoreACommento")
            R = reader.ReadElementString("ColoreRCommento")
            G = reader.ReadElementString("ColoreGCommento")
            B = reader.ReadElementString("ColoreBCommento")
            Me.ColoreLineaCommento = Color.FromArgb(A, R, G, B)
            Me.SpessoreLineaCommento = CType(reader.ReadElementString("SpessoreLineaCommento"), Single)
            Me.TipoLineaCommento = CType(reader.ReadElementString("TipoLineaCommento"), System.Drawing.Drawing2D.DashStyle)
        End If

        ' The trailing optional fields are reset to their defaults before each check, so a missing
        ' element never leaves a value over from an earlier state.
        NascondiTesto = False
        If (reader.Name = "NascondiTesto") Then
            NascondiTesto = reader.ReadElementString("NascondiTesto")
        End If

        TubiSpline = False
        GeneratoreConnesso = False
        ' The presence of TubiSpline alone decides whether both it and GeneratoreConnesso are
        ' read.
        If reader.Name = "TubiSpline" Then
            TubiSpline = reader.ReadElementString("TubiSpline")
            GeneratoreConnesso = reader.ReadElementString("GeneratoreConnesso")

        End If

        If reader.Name = "hdt" Then
            ' Str writes a period and a leading blank for non-negative values, e.g. " 1.5"; Val
            ' ignores the blank and returns 1.5, so no comma replacement is needed.
            hDaTerra = Val(reader.ReadElementString)
        Else
            hDaTerra = 0
        End If
    End Sub

    ''' <summary>
    ''' Reads the style subset that WriteXml2 produces. Position, ports, thermal values, bounding
    ''' box, points, layer, tag and length are not in that subset and keep their current values.
    ''' Numbers use VB's implicit String-to-Single conversion, which follows the current culture, so
    ''' a defaults file reads back correctly under the culture it was written with.
    ''' </summary>
    Public Sub ReadXml2(ByVal reader As System.Xml.XmlReader)
        Dim fontname As String
        Dim fontsize As Single
        Dim bold, italic, underline As Boolean
        Dim fontstile As FontStyle
        Dim A, R, G, B As Integer

        'dimensioni
        On Error Resume Next

        Rotazione = reader.ReadElementString("Rotazione")
        If reader.Name = "Bloccato" Then
            Bloccato = reader.ReadElementString("Bloccato")
        Else
            Bloccato = False
        End If

        Commento_SpostaX = reader.ReadElementString("CommentoSpostaX")
        Commento_SpostaY = reader.ReadElementString("CommentoSpostaY")
        reader.ReadStartElement("Font")
        fontname = reader.ReadElementString("Name")
        fontsize = reader.ReadElementString("Size")
        bold = reader.ReadElementString("Bold")
        italic = reader.ReadElementString("Italic")
        underline = reader.ReadElementString("Underline")

        fontstile = Nothing
        If bold = True Then fontstile = FontStyle.Bold
        If italic Then
            fontstile = fontstile Or FontStyle.Italic
        End If
        If underline Then
            fontstile = fontstile Or FontStyle.Underline
        End If

        Me.Font = New System.Drawing.Font(fontname, fontsize, fontstile)
        reader.ReadEndElement()

        Me.TipoFill = CType(reader.ReadElementString("TipoFill"), System.Drawing.Drawing2D.HatchStyle)

        reader.ReadStartElement("Colore")
        A = reader.ReadElementString("A")
        R = reader.ReadElementString("R")
        G = reader.ReadElementString("G")
        B = reader.ReadElementString("B")
        Me.Colore = Color.FromArgb(A, R, G, B)
        reader.ReadEndElement()

        reader.ReadStartElement("ColoreFill")
        A = reader.ReadElementString("A")
        R = reader.ReadElementString("R")
        G = reader.ReadElementString("G")
        B = reader.ReadElementString("B")
        Me.ColoreFill = Color.FromArgb(A, R, G, B)
        reader.ReadEndElement()

        If reader.Name = "ColoreTesto" Then
            reader.ReadStartElement("ColoreTesto")
            A = reader.ReadElementString("A")
            R = reader.ReadElementString("R")
            G = reader.ReadElementString("G")
            B = reader.ReadElementString("B")
            Me.ColoreTesto = Color.FromArgb(A, R, G, B)
            reader.ReadEndElement()
        Else
            Me.ColoreTesto = Color.Black
        End If

        Me.SpessoreLinea = reader.ReadElementString("SpessoreLinea")
        Me.Allineamento = reader.ReadElementString("Allineamento")
        Me.Spessore = reader.ReadElementString("Spessore")

        If reader.Name = "Commento" Then
            Me.Commento = reader.ReadElementString("Commento")
            Me.LineaCommento = reader.ReadElementString("LineaCommento")
            Me.RuotaCommento = reader.ReadElementString("RuotaCommento")

            A = reader.ReadElementString("ColoreACommento")
            R = reader.ReadElementString("ColoreRCommento")
            G = reader.ReadElementString("ColoreGCommento")
            B = reader.ReadElementString("ColoreBCommento")
            Me.ColoreLineaCommento = Color.FromArgb(A, R, G, B)
            Me.SpessoreLineaCommento = CType(reader.ReadElementString("SpessoreLineaCommento"), Single)
            Me.TipoLineaCommento = CType(reader.ReadElementString("TipoLineaCommento"), System.Drawing.Drawing2D.DashStyle)
        End If

        If reader.Name = "NascondiTesto" Then
            NascondiTesto = reader.ReadElementString("NascondiTesto")
        Else
            NascondiTesto = False
        End If
        GeneratoreConnesso = False
        TubiSpline = False
        If reader.Name = "TubiSpline" Then
            TubiSpline = reader.ReadElementString("TubiSpline")
            GeneratoreConnesso = reader.ReadElementString("GeneratoreConnesso")
        End If

        If reader.Name = "hdt" Then
            hDaTerra = Val(reader.ReadElementString)
        Else
            hDaTerra = 0
        End If
    End Sub

#End Region

#Region "Scrittura xml"

    ''' <summary>
    ''' Writes the object as a flat run of child elements inside whatever element the caller has
    ''' opened; any element added here needs a matching read at the same position in ReadXml.
    ''' Numbers and booleans go through the implicit conversion to String, which uses the current
    ''' culture; that is why ReadXml replaces commas.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        Dim pp As PointF
        Dim i As Integer

        On Error Resume Next

        writer.WriteElementString("x", x)
        writer.WriteElementString("y", y)

        writer.WriteElementString("Rotazione", Rotazione)
        writer.WriteElementString("Bloccato", Bloccato)
        writer.WriteElementString("Livello", Livello)
        writer.WriteElementString("CommentoSpostaX", Commento_SpostaX)
        writer.WriteElementString("CommentoSpostaY", Commento_SpostaY)

        ' Each port gets its own Porta wrapper, and clPorta.WriteXml fills in only the content,
        ' mirroring how ReadXml unwraps it.
        For i = 0 To Porte.Count - 1
            writer.WriteStartElement("Porta")
            Porte(i).WriteXml(writer)
            writer.WriteEndElement()
        Next

        writer.WriteElementString("Link", Link)
        writer.WriteElementString("DeltaTemp", DeltaTemp)
        writer.WriteElementString("TempMandata", Tf)
        writer.WriteElementString("Tr", Tr)

        writer.WriteStartElement("BoundingBox")
        writer.WriteElementString("Left", BoundingBox.Left)
        writer.WriteElementString("Top", BoundingBox.Top)
        writer.WriteElementString("Width", BoundingBox.Width)
        writer.WriteElementString("Height", BoundingBox.Height)
        writer.WriteEndElement()

        writer.WriteStartElement("Font")
        writer.WriteElementString("Name", Font.Name)
        writer.WriteElementString("Size", Font.Size)
        writer.WriteElementString("Bold", Font.Bold)
        writer.WriteElementString("Italic", Font.Italic)
        writer.WriteElementString("Underline", Font.Underline)
        writer.WriteEndElement()
        writer.WriteElementString("TipoFill", CType(Me.TipoFill, Integer))

        writer.WriteStartElement("Colore")
        writer.WriteElementString("A", Colore.A)
        writer.WriteElementString("R", Colore.R)
        writer.WriteElementString("G", Colore.G)
        writer.WriteElementString("B", Colore.B)
        writer.WriteEndElement()

        writer.WriteStartElement("ColoreFill")
        writer.WriteElementString("A", ColoreFill.A)
        writer.WriteElementString("R", ColoreFill.R)
        writer.WriteElementString("G", ColoreFill.G)
        writer.WriteElementString("B", ColoreFill.B)
        writer.WriteEndElement()

        writer.WriteStartElement("ColoreTesto")
        writer.WriteElementString("A", ColoreTesto.A)
        writer.WriteElementString("R", ColoreTesto.R)
        writer.WriteElementString("G", ColoreTesto.G)
        writer.WriteElementString("B", ColoreTesto.B)
        writer.WriteEndElement()

        writer.WriteStartElement("Punti")
        For Each pp In Punti
            writer.WriteStartElement("Punto")
            writer.WriteElementString("X", pp.X)
            writer.WriteElementString("Y", pp.Y)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        ' Always written, even when empty; an empty list produces <PuntiP />, a case ReadXml
        ' handles.
        writer.WriteStartElement("PuntiP")
        For Each pp In PuntiPannello
            writer.WriteStartElement("Punto")
            writer.WriteElementString("X", pp.X)
            writer.WriteElementString("Y", pp.Y)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteElementString("Layer", LayerName)
        writer.WriteElementString("SpessoreLinea", SpessoreLinea)
        writer.WriteElementString("Tag", Tag)
        writer.WriteElementString("Allineamento", CType(Allineamento, Integer))
        writer.WriteElementString("Lunghezza", Lunghezza)
        writer.WriteElementString("Spessore", Spessore)
        ' Commento must remain first in the comment group, because both readers use its presence
        ' to decide whether the group follows.
        writer.WriteElementString("Commento", Commento)
        writer.WriteElementString("LineaCommento", LineaCommento)
        writer.WriteElementString("RuotaCommento", RuotaCommento)

        writer.WriteElementString("ColoreACommento", ColoreLineaCommento.A)
        writer.WriteElementString("ColoreRCommento", ColoreLineaCommento.R)
        writer.WriteElementString("ColoreGCommento", ColoreLineaCommento.G)
        writer.WriteElementString("ColoreBCommento", ColoreLineaCommento.B)

        writer.WriteElementString("SpessoreLineaCommento", SpessoreLineaCommento)
        writer.WriteElementString("TipoLineaCommento", CType(TipoLineaCommento, Integer))
        writer.WriteElementString("NascondiTesto", NascondiTesto)

        writer.WriteElementString("TubiSpline", TubiSpline)
        writer.WriteElementString("GeneratoreConnesso", GeneratoreConnesso)

        writer.WriteElementString("hdt", Str(hDaTerra))

    End Sub

    ''' <summary>
    ''' Writes the style-only subset in the order ReadXml2 expects. Geometry, ports, thermal data,
    ''' layer, tag and Lunghezza are left out, so applying a default through ReadXml2 changes style
    ''' but not position or shape.
    ''' </summary>
    Public Sub WriteXml2(ByVal writer As System.Xml.XmlWriter)
        Dim pp As PointF
        Dim i As Integer

        On Error Resume Next

        writer.WriteElementString("Rotazione", Rotazione)
        writer.WriteElementString("Bloccato", Bloccato)
        writer.WriteElementString("CommentoSpostaX", Commento_SpostaX)
        writer.WriteElementString("CommentoSpostaY", Commento_SpostaY)

        writer.WriteStartElement("Font")
        writer.WriteElementString("Name", Font.Name)
        writer.WriteElementString("Size", Font.Size)
        writer.WriteElementString("Bold", Font.Bold)
        writer.WriteElementString("Italic", Font.Italic)
        writer.WriteElementString("Underline", Font.Underline)
        writer.WriteEndElement()
        writer.WriteElementString("TipoFill", CType(Me.TipoFill, Integer))

        writer.WriteStartElement("Colore")
        writer.WriteElementString("A", Colore.A)
        writer.WriteElementString("R", Colore.R)
        writer.WriteElementString("G", Colore.G)
        writer.WriteElementString("B", Colore.B)
        writer.WriteEndElement()

        writer.WriteStartElement("ColoreFill")
        writer.WriteElementString("A", ColoreFill.A)
        writer.WriteElementString("R", ColoreFill.R)
        writer.WriteElementString("G", ColoreFill.G)
        writer.WriteElementString("B", ColoreFill.B)
        writer.WriteEndElement()

        writer.WriteStartElement("ColoreTesto")
        writer.WriteElementString("A", ColoreTesto.A)
        writer.WriteElementString("R", ColoreTesto.R)
        writer.WriteElementString("G", ColoreTesto.G)
        writer.WriteElementString("B", ColoreTesto.B)
        writer.WriteEndElement()
        writer.WriteElementString("SpessoreLinea", SpessoreLinea)
        writer.WriteElementString("Allineamento", CType(Allineamento, Integer))
        writer.WriteElementString("Spessore", Spessore)
        writer.WriteElementString("Commento", Commento)
        writer.WriteElementString("LineaCommento", LineaCommento)
        writer.WriteElementString("RuotaCommento", RuotaCommento)

        writer.WriteElementString("ColoreACommento", ColoreLineaCommento.A)
        writer.WriteElementString("ColoreRCommento", ColoreLineaCommento.R)
        writer.WriteElementString("ColoreGCommento", ColoreLineaCommento.G)
        writer.WriteElementString("ColoreBCommento", ColoreLineaCommento.B)

        writer.WriteElementString("SpessoreLineaCommento", SpessoreLineaCommento)
        writer.WriteElementString("TipoLineaCommento", CType(TipoLineaCommento, Integer))
        writer.WriteElementString("NascondiTesto", NascondiTesto)

        writer.WriteElementString("TubiSpline", TubiSpline)
        writer.WriteElementString("GeneratoreConnesso", GeneratoreConnesso)
        writer.WriteElementString("hdt", Str(hDaTerra))

    End Sub

    ''' <summary>
    ''' Returns Nothing, so no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As XmlSchema
        Return Nothing
    End Function
#End Region

    ''' <summary>
    ''' Gives every new object a usable Font (Arial, 3 points), so WriteXml can read Font.Name and
    ''' Font.Size before anything is loaded.
    ''' </summary>
    Public Sub New()
        Font = New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Point)
        Commento_SpostaX = 0.2
    End Sub

    ''' <summary>
    ''' Loads the saved style default for a type into this instance. The file name uses the enum's
    ''' integer value: a type whose value is 4 reads DefaultImpianti_4.xml in Folder_INI. With no
    ''' file the method returns with nothing changed, and only the fields ReadXml2 reads are
    ''' overwritten.
    ''' </summary>
    Public Sub CaricaDefault(ByVal tipo As clClasseBase.E_TIPO_OGGETTO)
        On Error Resume Next
        Dim filedefault As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "DefaultImpianti_" & CInt(tipo).ToString & ".xml")
        If IO.File.Exists(filedefault) = False Then Exit Sub
        Dim FS As New IO.StreamReader(filedefault)
        Dim reader As New XmlTextReader(FS)
        ' Whitespace nodes are dropped so that the reader.Name checks in ReadXml2 land on element
        ' names rather than text nodes.
        reader.XmlResolver = Nothing
        reader.WhitespaceHandling = WhitespaceHandling.None
        ' A fresh reader has no current node and an empty Name, so one Read positions it before
        ' the Default element is entered.
        If reader.Name = "" Then reader.Read()
        reader.ReadStartElement("Default")
        Call ReadXml2(reader)
        reader.ReadEndElement()
        reader.Close()
        FS.Close()
    End Sub

    ''' <summary>
    ''' Overwrites the defaults file for this type with a Default root that wraps WriteXml2's
    ''' output, using the same file name CaricaDefault builds. No XML declaration is written because
    ''' WriteStartDocument is never called.
    ''' </summary>
    Public Sub SalvaDefault(ByVal tipo As clClasseBase.E_TIPO_OGGETTO)
        On Error Resume Next
        Dim filedefault As String = IO.Path.Combine(Strumenti.Programma.Folder_INI, "DefaultImpianti_" & CInt(tipo).ToString & ".xml")

        Dim FS = New IO.StreamWriter(filedefault)
        Dim writer = New XmlTextWriter(FS)
        writer.WriteStartElement("Default")

        Call WriteXml2(writer)

        writer.WriteEndElement()
        writer.Close()
        FS.Close()
    End Sub

    ''' <summary>
    ''' Makes a deep copy by serializing this object to memory and deserializing it, so the lists,
    ''' font and ports of the copy are new instances. If serialization fails, the error is skipped,
    ''' NewObject stays Nothing, and Nothing is returned.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim objStream As New IO.MemoryStream
        Dim binFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        binFormatter.Serialize(objStream, Me)
        objStream.Seek(0, IO.SeekOrigin.Begin)
        Dim NewObject As clClasseBaseDisegno = CType(binFormatter.Deserialize(objStream), clClasseBaseDisegno)
        objStream.Close()
        Return NewObject
    End Function

    ''' <summary>
    ''' Finds the extent of Punti and PuntiPannello together and returns it through the ByRef
    ''' arguments in screen terms: x becomes oxz + x*scala and y becomes oyz - y*scala, flipping the
    ''' vertical axis. The function itself returns no value.
    ''' </summary>
    Public Function GetBoundingBox(ByRef minx As Single, ByRef maxx As Single, ByRef miny As Single, ByRef maxy As Single, ByVal oxz As Single, ByVal oyz As Single, ByVal scala As Single)
        On Error Resume Next
        ' Starting from the extreme values lets the first point set both limits; with both lists
        ' empty, the limits stay at Single.MaxValue and Single.MinValue going into the scaling.
        minx = Single.MaxValue : miny = Single.MaxValue : maxx = Single.MinValue : maxy = Single.MinValue
        Dim p As PointF

        'ricerca punti min max
        If Punti.Count > 0 Then
            For Each p In Punti
                minx = Math.Min(p.X, minx)
                maxx = Math.Max(p.X, maxx)
                miny = Math.Min(p.Y, miny)
                maxy = Math.Max(p.Y, maxy)
            Next
        End If

        If PuntiPannello.Count > 0 Then
            For Each p In PuntiPannello
                minx = Math.Min(p.X, minx)
                maxx = Math.Max(p.X, maxx)
                miny = Math.Min(p.Y, miny)
                maxy = Math.Max(p.Y, maxy)
            Next
        End If


        minx = oxz + minx * scala
        maxx = oxz + maxx * scala

        ' Because of the sign flip, miny ends up as the larger screen value: with oyz = 100, scala
        ' = 2, miny = 1 and maxy = 5, the results are miny = 98 and maxy = 90.
        miny = oyz - miny * scala
        maxy = oyz - maxy * scala

    End Function


    ''' <summary>
    ''' Tests whether (x, y) lies within 0.01 of a segment of Punti, trying segments in order and
    ''' returning True on the first hit. When aggiungiPunto is set, it also inserts a vertex into
    ''' that segment at index i + 1 and reports that index in idNuovoPunto, which is otherwise -1.
    ''' </summary>
    Public Function hitTest(ByVal x As Single, ByVal y As Single, ByVal aggiungiPunto As Boolean, ByRef idNuovoPunto As Integer) As Boolean
        Dim x1, y1, x2, y2 As Single
        Dim dmin As Single = 0.01
        Dim tplx As Boolean
        Dim tply As Boolean
        idNuovoPunto = -1
        On Error Resume Next
        'cerca se sul segmento esiste un punto con le stesse coordinate

        For i As Integer = 0 To Punti.Count - 2
            x1 = Punti(i).X
            y1 = Punti(i).Y
            x2 = Punti(i + 1).X
            y2 = Punti(i + 1).Y

            tplx = Math.Abs(x1 - x) < dmin AndAlso Math.Abs(y1 - y) < dmin
            tply = Math.Abs(x2 - x) < dmin AndAlso Math.Abs(y2 - y) < dmin

            ' A click within dmin of a segment end still counts as a hit but disables insertion.
            ' Because aggiungiPunto is the parameter itself, insertion stays disabled for every
            ' later segment in the same call.
            If aggiungiPunto AndAlso (tplx OrElse tply) Then
                aggiungiPunto = False
            End If

            ' Vertical segment: x must be within dmin of the segment's x and y must lie between
            ' the two ends. The new vertex snaps onto the segment, e.g. segment (0,0)-(0,10) and
            ' click (0.005, 4) insert (0, 4).
            If Math.Abs(x2 - x1) < dmin Then
                If Math.Abs(x - x1) < dmin AndAlso ((y >= y1 And y <= y2) OrElse (y >= y2 And y <= y1)) Then
                    If aggiungiPunto Then
                        Punti.Insert(i + 1, New PointF(x1, y))
                        idNuovoPunto = i + 1
                    End If
                    Return True
                End If
            Else
                ' Horizontal segment, handled the same way with the axes swapped; the new vertex
                ' keeps the segment's y.
                If Math.Abs(y2 - y1) < dmin Then
                    If Math.Abs(y - y1) < dmin AndAlso ((x >= x1 And x <= x2) OrElse (x >= x2 And x <= x1)) Then
                        If aggiungiPunto Then
                            Punti.Insert(i + 1, New PointF(x, y1))
                            idNuovoPunto = i + 1
                        End If
                        Return True
                    End If
                Else
                    ' Slanted segment: the point must fall inside the segment's axis-aligned box
                    ' and be within dmin of the line built from the two vertices. Here the click
                    ' point itself is inserted, not a projection of it.
                    If (x >= x1 AndAlso x <= x2) OrElse (x >= x2 AndAlso x <= x1) Then
                        If (y >= y1 AndAlso y <= y2) OrElse (y >= y2 AndAlso y <= y1) Then

                            Dim line As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
                            Dim dist As Double = line.GetDistance(New WW.Math.Point2D(x, y))
                            If dist < dmin Then
                                If aggiungiPunto Then
                                    Punti.Insert(i + 1, New PointF(x, y))
                                    idNuovoPunto = i + 1

                                End If
                                Return True
                            End If
                        End If
                    End If
                End If
            End If

        Next
        Return False
    End Function

    ''' <summary>
    ''' Finds the first segment of Punti within 0.005 of (x, y) and returns its index in idSeg and
    ''' the nearest point on it in xref and yref. On a miss, xref and yref keep the input point and
    ''' idSeg is -1; Punti is never changed.
    ''' </summary>
    Public Function hitTest(ByVal x As Single, ByVal y As Single, ByRef xref As Single, ByRef yref As Single, Optional ByRef idSeg As Integer = -1) As Boolean
        Dim x1, y1, x2, y2 As Single
        Dim dmin As Single = 0.005
        xref = x
        yref = y
        idSeg = -1
        On Error Resume Next

        For i As Integer = 0 To Punti.Count - 2
            x1 = Punti.Item(i).X
            y1 = Punti.Item(i).Y
            x2 = Punti.Item(i + 1).X
            y2 = Punti.Item(i + 1).Y

            Dim line As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
            Dim dist As Double = line.GetDistance(New WW.Math.Point2D(x, y))
            Dim p1 As WW.Math.Point2D = line.GetClosestPoint(New WW.Math.Point2D(x, y))
            ' The closest point must also lie in the segment's box widened by dmin, which keeps
            ' hits within the segment's extent. For example, with segment (0,0)-(10,0), a click at
            ' (4, 0.003) gives dist 0.003, xref = 4 and yref = 0.
            If dist < dmin AndAlso p1.X >= Math.Min(x1, x2) - dmin AndAlso p1.X <= Math.Max(x1, x2) + dmin AndAlso p1.Y >= Math.Min(y1, y2) - dmin AndAlso p1.Y <= Math.Max(y1, y2) + dmin Then
                xref = p1.X
                yref = p1.Y
                idSeg = i
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Moves the segment under (x, y) by (deltax, deltay), shifting both of its end vertices so the
    ''' neighbouring segments stretch to follow. For example, Punti (0,0),(10,0),(10,10), a click at
    ''' (5,0) and delta (0,2) give (0,2),(10,2),(10,10). It returns False with nothing moved when
    ''' hitTest finds no segment.
    ''' </summary>
    Public Function TraslaSegmento(ByVal x As Single, ByVal y As Single, ByRef deltax As Single, ByRef deltay As Single) As Boolean
        Dim xref, yref As Single
        Dim x1, y1, x2, y2 As Single
        xref = x : yref = y
        On Error Resume Next
        Dim idSeg As Integer
        Dim dmin As Single = 0.0001
        Dim xr, yr As Single
        If Me.hitTest(xref, yref, xr, yr, idSeg) = False Then Return False

        x1 = Punti.Item(idSeg).X
        y1 = Punti.Item(idSeg).Y
        x2 = Punti.Item(idSeg + 1).X
        y2 = Punti.Item(idSeg + 1).Y

        Punti.Item(idSeg) = New PointF(x1 + deltax, y1 + deltay)
        Punti.Item(idSeg + 1) = New PointF(x2 + deltax, y2 + deltay)

        Return True
    End Function

    ''' <summary>
    ''' Moves panel vertex punto by (dx, dy) and also moves every other panel vertex that sat within
    ''' 0.0001 of it, so coincident vertices, such as a closing point equal to the first, stay
    ''' together.
    ''' </summary>
    Public Sub TraslaPuntiPannello(ByVal dx As Single, ByVal dy As Single, ByVal punto As Integer)
        Dim x1, y1, x2, y2 As Single
        Dim dmin As Single = 0.0001
        On Error Resume Next

        x1 = Me.PuntiPannello(punto).X
        y1 = Me.PuntiPannello(punto).Y

        Me.PuntiPannello(punto) = New PointF(x1 + dx, y1 + dy)

        'cerca eventuali punti sovrapposti
        For i As Integer = 0 To Me.PuntiPannello.Count - 1
            ' x1 and y1 still hold the pre-move coordinates, so the comparison is against where
            ' the vertex was, not where it is now.
            If i <> punto AndAlso Math.Abs(x1 - Me.PuntiPannello(i).X) < dmin AndAlso Math.Abs(y1 - Me.PuntiPannello(i).Y) < dmin Then
                x2 = Me.PuntiPannello(i).X
                y2 = Me.PuntiPannello(i).Y

                Me.PuntiPannello(i) = New PointF(x2 + dx, y2 + dy)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shifts only the Punti vertices; PuntiPannello, BoundingBox and x, y are left as they are.
    ''' </summary>
    Public Sub Trasla(ByVal dx As Single, ByVal dy As Single)
        For i As Integer = 0 To Punti.Count - 1
            Punti(i) = New PointF(Punti(i).X + dx, Punti(i).Y + dy)
        Next
    End Sub

    ''' <summary>
    ''' Rotates (x, y) in place about (xc, yc) by angolo degrees, with positive angles turning from
    ''' +X toward +Y. For example, centre (0,0), point (1,0) and 90 degrees give about (0,1), with a
    ''' tiny rounding residue instead of an exact 0.
    ''' </summary>
    Public Shared Sub ruotaPunto(ByVal xc As Single, ByVal yc As Single, ByRef x As Single, ByRef y As Single, ByVal angolo As Single)
        Dim ipotenusa, x1, y1 As Single
        angolo = angolo * (Math.PI / 180)

        x1 = (x - xc) * Math.Cos(angolo) - (y - yc) * Math.Sin(angolo)
        y1 = (x - xc) * Math.Sin(angolo) + (y - yc) * Math.Cos(angolo)

        x = xc + x1
        y = yc + y1


    End Sub

    ''' <summary>
    ''' Rotates every Punti vertex about (xc, yc) through ruotaPunto; PuntiPannello is not rotated.
    ''' </summary>
    Public Sub ruota(ByVal xc As Single, ByVal yc As Single, ByVal angolo As Single)
        On Error Resume Next
        Dim x, y As Single

        For i As Integer = 0 To Punti.Count - 1
            x = Punti(i).X : y = Punti(i).Y
            ruotaPunto(xc, yc, x, y, angolo)
            Punti(i) = New PointF(x, y)
        Next

    End Sub

    ''' <summary>
    ''' Saved files hold these integers, so the numbers must stay as they are for stored alignments
    ''' to keep their meaning.
    ''' </summary>
    Public Enum E_TIPO_ALLINEAMENTO
        E_SINISTRA = 0
        E_CENTRO = 1
        E_DESTRA = 2
    End Enum


    ''' <summary>
    ''' Mirrors Punti and PuntiPannello across the line through (x1, y1) and (x2, y2). Each point
    ''' moves by twice its offset to the closest point on that line, ending at the same distance on
    ''' the other side. For example, across (0,0)-(0,1), the point (3,2) has closest point (0,2) and
    ''' an offset of -3, giving (-3,2).
    ''' </summary>
    Public Sub Specchia(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        On Error Resume Next
        Dim x, y As Single

        Dim line As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)

        Dim pp As WW.Math.Point2D
        Dim dx, dy As Single
        For i As Integer = 0 To Punti.Count - 1
            x = Punti(i).X : y = Punti(i).Y
            pp = line.GetClosestPoint(New WW.Math.Point2D(x, y))
            dx = pp.X - x
            dy = pp.Y - y
            pp.X += dx
            pp.Y += dy
            Punti(i) = New PointF(pp.X, pp.Y)
        Next

        'inverte sia l'array di punti che l'equivalente array pannello
        Me.Punti.Reverse()
        For i As Integer = 0 To PuntiPannello.Count - 1
            x = PuntiPannello(i).X : y = PuntiPannello(i).Y
            pp = line.GetClosestPoint(New WW.Math.Point2D(x, y))
            dx = pp.X - x
            dy = pp.Y - y
            pp.X += dx
            pp.Y += dy
            PuntiPannello(i) = New PointF(pp.X, pp.Y)
        Next
        ' A reflection reverses the winding of a polygon, and reversing the list restores the
        ' original orientation for any code that relies on vertex order.
        Me.PuntiPannello.Reverse()
    End Sub

    ''' <summary>
    ''' Copies PuntiPannello, in order, into a new Polygon2D; an empty panel list gives an empty
    ''' polygon.
    ''' </summary>
    Public Function getPoligonoPannello() As WW.Math.Geometry.Polygon2D
        On Error Resume Next
        Dim tmp As New Polygon2D
        For i As Integer = 0 To PuntiPannello.Count - 1
            tmp.Add(New WW.Math.Point2D(PuntiPannello(i).X, PuntiPannello(i).Y))
        Next

        Return tmp
    End Function

    ''' <summary>
    ''' Sums the straight-line lengths of consecutive Punti segments, e.g. (0,0),(3,4),(3,10) gives
    ''' 5 + 6 = 11. Fewer than two points give 0. The result is only returned; Lunghezza is not
    ''' updated.
    ''' </summary>
    Public Function CalcolaLunghezza() As Double
        Dim lungh As Double
        Dim dist As Double
        On Error Resume Next

        For i As Integer = 0 To Punti.Count - 2
            dist = (Punti(i + 1).X - Punti(i).X) ^ 2
            dist += (Punti(i + 1).Y - Punti(i).Y) ^ 2
            dist = Math.Sqrt(dist)
            lungh += dist
        Next

        ' A total that comes out infinite or NaN, possible with non-finite coordinates, is
        ' reported as 0.
        If Double.IsInfinity(lungh) Then lungh = 0
        If Double.IsNaN(lungh) Then lungh = 0

        Return lungh
    End Function
End Class
