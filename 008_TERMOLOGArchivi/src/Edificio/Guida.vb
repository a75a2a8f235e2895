' Models one snap guide line from (X1,Y1) to (X2,Y2) with a kind, colour, dash style and a
' Primitiva for its drawing. The second constructor builds a vertical or horizontal guide at one
' coordinate. Trasla shifts a guide along the axis it marks, and Clone copies it while keeping the
' same GUID. ReadXml and WriteXml store the fields as child elements in a fixed order, with the
' Primitiva's XML placed between GUID and Colore; Guide wraps each of these in an outer Guida
' element.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Namespace Edificio
    '''<summary>
    ''' Rappresenta una linea di snap (aggancio) che può essere 
    ''' verticale, orizzontale o obliqua .
    ''' Normalmente le guide sono referenziate ad un ambito
    ''' quindi appaiono solo nel giusto piano
    '''</summary>
    <XmlRoot("Guida")>
    <Serializable()>
    Public Class Guida
        Implements ICloneable ' Necessario per la duplicazione

        Enum eTipo
            verticale
            orizzontale
            obliqua
            ' named by part 016 (IG)
            Costruzione = 3
        End Enum

        <XmlElement("x1")>
        Public Property Grafica As Primitiva

        <XmlAttribute("x2")>
        Public Property Nome As String

        <XmlAttribute("x3")>
        Public Property X1 As Single

        <XmlAttribute("x4")>
        Public Property Y1 As Single

        <XmlAttribute("x5")>
        Public Property X2 As Single

        <XmlAttribute("x6")>
        Public Property Y2 As Single

        <XmlAttribute("x7")>
        Public Property Tipo As eTipo

        ''' <summary>
        ''' Attribute-based serialization skips Colore, but WriteXml stores it as a string and
        ''' ReadXml restores it through ConvertiColore.
        ''' </summary>
        <XmlIgnore()>
        Public Property Colore As System.Drawing.Color = Drawing.Color.RoyalBlue

        <XmlAttribute("x9")>
        Public Property DashStyle As System.Drawing.Drawing2D.DashStyle

        <XmlAttribute("x10")>
        Public Property GUID As String

        Public Sub New()
            Me.GUID = System.Guid.NewGuid.ToString
            Me.Grafica = New Primitiva(Primitiva.ETIPO.GUIDA, False, False)
        End Sub
        ''' <summary>
        ''' Only the coordinate on the guide's axis is set: New Guida(120, True) gives X1 = X2 = 120
        ''' and leaves Y1 and Y2 at 0.
        ''' </summary>
        Public Sub New(valore As Single, verticale As Boolean)
            If verticale Then
                X1 = valore
                X2 = valore
                Tipo = eTipo.verticale
            Else
                Y1 = valore
                Y2 = valore
                Tipo = eTipo.orizzontale
            End If

            Me.GUID = System.Guid.NewGuid.ToString
            Me.Grafica = New Primitiva(Primitiva.ETIPO.GUIDA, False, False)

        End Sub

        ''' <summary>
        ''' The copy keeps the source's GUID and is given the same Grafica value rather than a newly
        ''' built Primitiva, so it carries the same identity as the original.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim dest As New Guida
            With dest
                .Nome = Nome
                .X1 = X1
                .Y1 = Y1
                .X2 = X2
                .Y2 = Y2
                .Tipo = Tipo
                .Colore = Colore
                .DashStyle = DashStyle
                .GUID = Me.GUID
                .Grafica = Me.Grafica
            End With

            Return dest
        End Function

        '''<summary>
        ''' Trasla la guida di un certo delta
        ''' il delta è espresso in mm e può avere segno anche 
        ''' negativo
        '''</summary>
        Public Sub Trasla(delta As Single)
            ' Only horizontal and vertical guides move: a horizontal guide at Y = 100 with delta
            ' -25 ends at Y = 75, while obliqua and Costruzione guides stay where they are.
            If Tipo = Guida.eTipo.orizzontale Then
                Y1 += delta
                Y2 += delta
            ElseIf Tipo = Guida.eTipo.verticale Then
                X1 += delta
                X2 += delta
            End If
        End Sub


        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            ' The reading order must match WriteXml element for element; under On Error Resume
            ' Next a failed read only skips that field.
            On Error Resume Next
            reader.ReadStartElement("Guida")
            Me.Nome = reader.ReadElementString("Nome")
            Me.X1 = Val(reader.ReadElementString("X1"))
            Me.Y1 = Val(reader.ReadElementString("Y1"))
            Me.X2 = Val(reader.ReadElementString("X2"))
            Me.Y2 = Val(reader.ReadElementString("Y2"))
            Me.Tipo = reader.ReadElementString("Tipo")
            Me.GUID = reader.ReadElementString("GUID")

            Me.Grafica.ReadXml(reader)

            Me.Colore = Strumenti.ControlliStringhe.ConvertiColore(reader.ReadElementString("Colore"))

            Me.DashStyle = reader.ReadElementString("DashStyle")
            reader.ReadEndElement()
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            If Nome = "" Then
                Nome = ""
            End If
            writer.WriteStartElement("Guida")
            writer.WriteElementString("Nome", Me.Nome)
            writer.WriteElementString("X1", Str(Me.X1))
            writer.WriteElementString("Y1", Str(Me.Y1))
            writer.WriteElementString("X2", Str(Me.X2))
            writer.WriteElementString("Y2", Str(Me.Y2))
            ' Tipo here, and DashStyle below, are written through implicit enum-to-string
            ' conversion, and ReadXml reads them back through the reverse conversion.
            writer.WriteElementString("Tipo", Me.Tipo)
            writer.WriteElementString("GUID", Me.GUID)

            Me.Grafica.WriteXml(writer)

            writer.WriteElementString("Colore", Strumenti.ControlliStringhe.ConvertToString(Me.Colore))

            writer.WriteElementString("DashStyle", Me.DashStyle)

            writer.WriteEndElement()
        End Sub
    End Class

End Namespace
