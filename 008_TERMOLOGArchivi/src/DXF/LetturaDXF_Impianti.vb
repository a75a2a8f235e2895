' Stores a drawing made of coloured line segments and text labels, each tagged with a layer name,
' plus a layer list, a scale factor and an optional bitmap rectangle, and round-trips all of it
' through XML and cloning. WriteXml emits elements in a fixed sequence (file name, scale, layers,
' lines, optional texts, bitmap fields), and ReadXml consumes them positionally in that same
' sequence, so the two methods must change together. Both use On Error Resume Next, so a malformed
' element skips only the failing statement and reading continues from wherever the reader stands.
' Clone builds a copy whose layers and fonts are separate objects, so edits to one instance do not
' reach the other.
Option Explicit On
Option Strict On

Imports System
Imports System.Windows
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace DXF
Public Class SfondoDXFImpianti
    Implements IXmlSerializable, ICloneable

    ''' <summary>
    ''' Backing field for FileName; it is set only by ReadXml and Clone, so after the public
    ''' constructor it is Nothing.
    ''' </summary>
    Private p_nomefile As String

#Region "Inizio Strutture dati"

    ''' <summary>
    ''' Starts as Nothing; WriteXml reads its Count directly, so it must be assigned before
    ''' serializing.
    ''' </summary>
    Public Property ListaLinee As List(Of LineaDXF)
    Public Property ListTesti As List(Of TestoDXF)
    ''' <summary>
    ''' A value type, so copying a LineaDXF or a list of them copies every field; Clone relies on
    ''' this.
    ''' </summary>
    Structure LineaDXF
        Public p1 As PointF
        Public p2 As PointF

        Public Colore As Color

        Public Spessore As Single
        Public TipoLinea As DashStyle
        Public Layer As String

        ''' <summary>
        ''' Not written to the XML, and ReadXml starts from a new structure, so every line read back
        ''' has Vista = False.
        ''' </summary>
        Public Vista As Boolean
    End Structure
    Structure TestoDXF
        Public p As PointF
        Public Colore As Color
        ''' <summary>
        ''' A reference type held inside the structure, so a plain copy of a TestoDXF shares the
        ''' same Font object.
        ''' </summary>
        Public Font As Font
        Public Layer As String
        Public AllineaV As StringAlignment
        Public AllineaH As StringAlignment
        Public Testo As String
        ''' <summary>
        ''' Not written to the XML, so texts read back have Rotazione 0.
        ''' </summary>
        Public Rotazione As Single
    End Structure


    ''' <summary>
    ''' Serialized before the lines; each entry carries only Nome and Visibile.
    ''' </summary>
    Public Property ListaLayerDXF As List(Of LayerDXFImpianti)


    Public Property BMPSize As RectangleF ''misure in pollici della figura
    Public Property IsBMP As Boolean
    ''' <summary>
    ''' Written with CStr and read with CSng, both of which follow the current culture, so 1.5
    ''' becomes "1,5" under an Italian culture and must be read back under a compatible one.
    ''' </summary>
    Public Property Scala As Single

#End Region

    Public ReadOnly Property FileName As String
        Get
            Return Me.p_nomefile
        End Get
    End Property

#Region "Metodi privati"

#End Region

#Region "Costruttori"
    Public Sub New()

    End Sub

#End Region

#Region "Metodi di serializzazione nell'XML DiTemper"
    Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' A failed conversion leaves that field at its default, and the next read runs against the
        ' reader's current position.
        On Error Resume Next

        ' ReadElementString throws if the current element has another name, so reordering either
        ' this method or WriteXml breaks loading.
        Me.p_nomefile = reader.ReadElementString("NomeFile")
        Me.Scala = CSng(reader.ReadElementString("Scala"))

        'legge gli layer...
        Me.ListaLayerDXF = New List(Of LayerDXFImpianti)
        reader.ReadStartElement("Layers")
        ' The loop stops on the Layers end tag because its name differs from Layer.
        While reader.Name = "Layer"
            reader.ReadStartElement("Layer")
            Dim L As New LayerDXFImpianti
            L.Nome = reader.ReadElementString("Nome")
            L.Visibile = CBool(reader.ReadElementString("Visibile"))
            Me.ListaLayerDXF.Add(L)
            reader.ReadEndElement()
        End While
        reader.ReadEndElement()

        Me.ListaLinee = New List(Of LineaDXF)
        reader.ReadStartElement("Linee")
        While reader.Name = "Linea"
            Dim Linea As New LineaDXF
            reader.ReadStartElement("Linea")

            ' Colour channels are stored as four separate integers; Color.FromArgb throws for any
            ' value outside 0 to 255.
            Dim lColA, lColR, lColG, lColB As Integer
            lColA = CInt(reader.ReadElementString("ColoreA"))
            lColR = CInt(reader.ReadElementString("ColoreR"))
            lColG = CInt(reader.ReadElementString("ColoreG"))
            lColB = CInt(reader.ReadElementString("ColoreB"))

            Linea.Colore = Color.FromArgb(lColA, lColR, lColG, lColB)

            Linea.Layer = reader.ReadElementString("Layer")
            Linea.Spessore = CSng(reader.ReadElementString("Spessore"))
            ' DashStyle is stored as its integer value, so 1 maps back to DashStyle.Dash.
            Linea.TipoLinea = CType(CInt(reader.ReadElementString("TipoLinea")), DashStyle)

            Linea.p1 = New PointF

            Linea.p1.X = CSng(reader.ReadElementString("p1x"))
            Linea.p1.Y = CSng(reader.ReadElementString("p1y"))

            Linea.p2 = New PointF
            Linea.p2.X = CSng(reader.ReadElementString("p2x"))
            Linea.p2.Y = CSng(reader.ReadElementString("p2y"))

            reader.ReadEndElement()

            Me.ListaLinee.Add(Linea)
        End While
        reader.ReadEndElement()


        Me.ListTesti = New List(Of TestoDXF)
        ' The Testi block is optional; when the next element is not Testi, ListTesti stays an
        ' empty list.
        If reader.Name = "Testi" Then
            reader.ReadStartElement("Testi")

            Dim lStr As String

            ' Item elements may be named Testi as well as Testo; the first name found decides the
            ' name expected for every item in the block.
            If reader.Name = "Testi" Then lStr = "Testi" Else lStr = "Testo"

            ' The NodeType check keeps the block's own end tag, also named Testi, from being taken
            ' as another item.
            While reader.Name = lStr AndAlso reader.NodeType = System.Xml.XmlNodeType.Element
                Dim iTesto As New TestoDXF

                reader.ReadStartElement(lStr) 'leggo senza ReadElementString perché mi ritrovo con l'errore dopo che s'è letto nodo di coordinate penso perché legge in anticipo... questo evita l'errore

                Dim lColA, lColR, lColG, lColB As Integer
                lColA = CInt(reader.ReadElementString("ColoreA"))
                lColR = CInt(reader.ReadElementString("ColoreR"))
                lColG = CInt(reader.ReadElementString("ColoreG"))
                lColB = CInt(reader.ReadElementString("ColoreB"))

                iTesto.Colore = Color.FromArgb(lColA, lColR, lColG, lColB)

                Dim iLayer, iText, iFontName As String
                iLayer = reader.ReadElementString("Layer")
                iTesto.Layer = iLayer
                iText = reader.ReadElementString("Testo")
                iTesto.Testo = iText
                iFontName = reader.ReadElementString("FontName")

                Dim iFontSize As Single
                iFontSize = CSng(reader.ReadElementString("FontSize"))

                Dim iFontBold, iFontItalic, iFontUnderline As Boolean
                iFontBold = CBool(reader.ReadElementString("FontBold"))
                iFontItalic = CBool(reader.ReadElementString("FontItalic"))
                iFontUnderline = CBool(reader.ReadElementString("FontUnderline"))
                Dim lStile As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
                ' Regular is zero, so Bold replaces it and the other flags are OR-ed on: bold plus
                ' underline gives Bold Or Underline, italic alone gives Italic.
                If iFontBold = True Then lStile = System.Drawing.FontStyle.Bold
                If iFontItalic = True Then lStile = lStile Or System.Drawing.FontStyle.Italic
                If iFontUnderline = True Then lStile = lStile Or System.Drawing.FontStyle.Underline
                iTesto.Font = New Font(iFontName, iFontSize, lStile)
                iTesto.AllineaH = CType(CInt(reader.ReadElementString("AllineaH")), StringAlignment)
                iTesto.AllineaV = CType(CInt(reader.ReadElementString("AllineaV")), StringAlignment)

                Dim pos As PointF
                pos.X = CSng(reader.ReadElementString("p1x"))
                pos.Y = CSng(reader.ReadElementString("p1y"))
                iTesto.p = pos

                reader.ReadEndElement()

                Me.ListTesti.Add(iTesto)
            End While
            ' Here only the block's closing tag carries this name, so this consumes it in both
            ' naming cases.
            If reader.Name = "Testi" Then reader.ReadEndElement()
        End If

        'legge se è bmp e la dimensione reale
        If reader.Name = "iIsBMP" Then
            Me.IsBMP = CBool(reader.ReadElementString("iIsBMP"))

            Dim lLeft, lTop, lWidth, lHeight As Single
            lLeft = CSng(reader.ReadElementString("BMPSize_Left"))
            lTop = CSng(reader.ReadElementString("BMPSize_Top"))
            lWidth = CSng(reader.ReadElementString("BMPSize_Width"))
            lHeight = CSng(reader.ReadElementString("BMPSize_Height"))
            Me.BMPSize = New RectangleF(lLeft, lTop, lWidth, lHeight)
        Else
            Me.IsBMP = False
        End If

        Exit Sub


    End Sub
    Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        ' Elements go out in the exact order ReadXml expects them.
        writer.WriteElementString("NomeFile", Me.p_nomefile)

        writer.WriteElementString("Scala", CStr(Me.Scala))

        'scrive gli layer
        writer.WriteStartElement("Layers")
        For i As Integer = 0 To Me.ListaLayerDXF.Count - 1
            Dim L As LayerDXFImpianti = Me.ListaLayerDXF(i)
            writer.WriteStartElement("Layer")
            writer.WriteElementString("Nome", L.Nome)
            writer.WriteElementString("Visibile", CStr(L.Visibile))
            writer.WriteEndElement()
            L = Nothing
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("Linee")

        For i As Integer = 0 To Me.ListaLinee.Count - 1
            Dim Linea As LineaDXF = Me.ListaLinee(i)

            writer.WriteStartElement("Linea")

            ' Channels are written separately so ReadXml can rebuild the colour; a named colour
            ' such as Color.Red comes back as an unnamed ARGB colour with the same channels.
            writer.WriteElementString("ColoreA", CStr(Linea.Colore.A))
            writer.WriteElementString("ColoreR", CStr(Linea.Colore.R))
            writer.WriteElementString("ColoreG", CStr(Linea.Colore.G))
            writer.WriteElementString("ColoreB", CStr(Linea.Colore.B))


            writer.WriteElementString("Layer", Linea.Layer)
            writer.WriteElementString("Spessore", CStr(Linea.Spessore))
            writer.WriteElementString("TipoLinea", CStr(CType(Linea.TipoLinea, Integer)))

            writer.WriteElementString("p1x", CStr(Linea.p1.X))
            writer.WriteElementString("p1y", CStr(Linea.p1.Y))

            writer.WriteElementString("p2x", CStr(Linea.p2.X))
            writer.WriteElementString("p2y", CStr(Linea.p2.Y))

            writer.WriteEndElement()

            ' Resets only the local copy of the structure; the list element is untouched.
            Linea = Nothing
        Next

        writer.WriteEndElement()

        ' The whole Testi block is left out when ListTesti is Nothing, which ReadXml accepts as
        ' the optional case.
        If Me.ListTesti IsNot Nothing Then
            writer.WriteStartElement("Testi")

            For i As Integer = 0 To Me.ListTesti.Count - 1
                Dim iTesto As TestoDXF = Me.ListTesti(i)

                writer.WriteStartElement("Testo")

                writer.WriteElementString("ColoreA", CStr(iTesto.Colore.A))
                writer.WriteElementString("ColoreR", CStr(iTesto.Colore.R))
                writer.WriteElementString("ColoreG", CStr(iTesto.Colore.G))
                writer.WriteElementString("ColoreB", CStr(iTesto.Colore.B))

                writer.WriteElementString("Layer", iTesto.Layer)
                writer.WriteElementString("Testo", iTesto.Testo)

                ' Only the name, size and three style flags are stored, and ReadXml rebuilds the
                ' font from exactly these.
                writer.WriteElementString("FontName", CStr(iTesto.Font.Name))
                writer.WriteElementString("FontSize", CStr(iTesto.Font.Size))
                writer.WriteElementString("FontBold", CStr(iTesto.Font.Bold))
                writer.WriteElementString("FontItalic", CStr(iTesto.Font.Italic))
                writer.WriteElementString("FontUnderline", CStr(iTesto.Font.Underline))
                writer.WriteElementString("AllineaH", CStr(CType(iTesto.AllineaH, Integer)))
                writer.WriteElementString("AllineaV", CStr(CType(iTesto.AllineaV, Integer)))

                writer.WriteElementString("p1x", CStr(iTesto.p.X))
                writer.WriteElementString("p1y", CStr(iTesto.p.Y))

                writer.WriteEndElement()

                iTesto = Nothing
            Next

            writer.WriteEndElement()

        End If

        ' The bitmap fields are written even when IsBMP is False, so ReadXml always finds them.
        writer.WriteElementString("iIsBMP", CStr(Me.IsBMP))
        writer.WriteElementString("BMPSize_Left", CStr(Me.BMPSize.Left))
        writer.WriteElementString("BMPSize_Top", CStr(Me.BMPSize.Top))
        writer.WriteElementString("BMPSize_Width", CStr(Me.BMPSize.Width))
        writer.WriteElementString("BMPSize_Height", CStr(Me.BMPSize.Height))
    End Sub
#End Region

    ''' <summary>
    ''' Scalar fields are copied directly, each layer is cloned, the lines are copied by value and
    ''' each text's Font is cloned; lists that are Nothing stay Nothing in the copy.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim copia As New SfondoDXFImpianti
        copia.p_nomefile = Me.p_nomefile
        copia.Scala = Me.Scala
        copia.IsBMP = Me.IsBMP
        copia.BMPSize = Me.BMPSize

        If Me.ListaLayerDXF IsNot Nothing Then
            copia.ListaLayerDXF = New List(Of LayerDXFImpianti)
            For Each L As LayerDXFImpianti In Me.ListaLayerDXF
                ' Nothing entries are kept as Nothing so the copy has the same count and
                ' positions.
                If L Is Nothing Then copia.ListaLayerDXF.Add(Nothing) Else copia.ListaLayerDXF.Add(CType(L.Clone(), LayerDXFImpianti))
            Next
        End If

        ' LineaDXF holds only value types and a string, so copying the list is enough to make it
        ' independent.
        If Me.ListaLinee IsNot Nothing Then copia.ListaLinee = New List(Of LineaDXF)(Me.ListaLinee)

        If Me.ListTesti IsNot Nothing Then
            copia.ListTesti = New List(Of TestoDXF)
            For Each iTesto As TestoDXF In Me.ListTesti
                Dim nuovoTesto As TestoDXF = iTesto
                ' Without this, both instances would share one Font, and disposing it in one would
                ' affect the other.
                If nuovoTesto.Font IsNot Nothing Then nuovoTesto.Font = CType(nuovoTesto.Font.Clone(), Font)
                copia.ListTesti.Add(nuovoTesto)
            Next
        End If

        Clone = copia

        Exit Function
    End Function

End Class

''' <summary>
''' Holds the name and visibility of one layer; Clone returns a field-by-field copy.
''' </summary>
Public Class LayerDXFImpianti
    Implements ICloneable


    Public Property Nome As String
    Public Property Visibile As Boolean
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim copia As New LayerDXFImpianti
        copia.Nome = Me.Nome
        copia.Visibile = Me.Visibile

        Clone = copia

        Exit Function

    End Function

End Class

End Namespace
