' Holds a list of points plus a bounding box, which can be deep-copied and saved to or loaded from
' XML by XmlSerializer. WriteXml writes a PuntiGeometrici element holding the four bounding-box
' values and then one Punto element per point. ReadXml expects exactly that element order. The
' bounding box is never computed from the points; callers set it, or ReadXml restores it.
Imports Bralerex.XCAD2D.D2D
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema


Namespace Global.Bralerex.XCAD2D
Public Class PuntiGeometrici
    Inherits List(Of PointF)

    Implements IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' Kept separately from the points, so adding or removing points leaves it unchanged.
    ''' </summary>
    Private pBoundingBox As New RectangleF

    Property BoundingBox() As System.Drawing.RectangleF
        Get
            Return pBoundingBox
        End Get
        Set(ByVal value As System.Drawing.RectangleF)
            pBoundingBox = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new list holding the same bounding box and the points in the same order, so editing
    ''' one list does not change the other.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone
        Dim ris As New PuntiGeometrici
        ris.BoundingBox = New RectangleF(BoundingBox.X, BoundingBox.Y, BoundingBox.Width, BoundingBox.Height)
        For Each oP As PointF In Me
            ris.Add(New PointF(oP.X, oP.Y))
        Next
        Return ris

    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' On any other element nothing is consumed and the list keeps its current points.
        If reader.Name = "PuntiGeometrici" Then
            reader.ReadStartElement("PuntiGeometrici")
            ' When the serializer's own element encloses the one written by WriteXml, step into
            ' the inner element as well.
            Dim bInterno As Boolean = False
            reader.MoveToContent()
            If reader.Name = "PuntiGeometrici" Then
                reader.ReadStartElement("PuntiGeometrici")
                bInterno = True
            End If
            Dim mePunto As PointF
            ' ReadElementString throws if the current element has a different name, so these four
            ' must come first and in this order. Val reads only a leading number, so "12.5" gives
            ' 12.5 and "abc" gives 0.
            Dim dLeft As Double = Val(reader.ReadElementString("BoundingBox_Left"))
            Dim dTop As Double = Val(reader.ReadElementString("BoundingBox_Top"))
            Dim dWidth As Double = Val(reader.ReadElementString("BoundingBox_Width"))
            Dim dHeight As Double = Val(reader.ReadElementString("BoundingBox_Height"))

            pBoundingBox = New RectangleF(dLeft, dTop, dWidth, dHeight)

            ' Points are appended to any already in the list, and the loop stops at the first
            ' element not named Punto.
            While reader.Name = "Punto"
                reader.ReadStartElement("Punto")
                mePunto = New PointF
                mePunto.X = Val(reader.ReadElementString("X"))
                mePunto.Y = Val(reader.ReadElementString("Y"))
                Me.Add(mePunto)
                reader.ReadEndElement()
            End While

            reader.ReadEndElement()
            If bInterno Then reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        ' An empty list writes no element at all, so its bounding box is not saved.
        If Me.Count = 0 Then Exit Sub

        writer.WriteStartElement("PuntiGeometrici")
        ' Str always uses a period for decimals and adds a leading space to non-negative values,
        ' and Val skips that space when reading back.
        writer.WriteElementString("BoundingBox_Left", Str(pBoundingBox.Left))
        writer.WriteElementString("BoundingBox_Top", Str(pBoundingBox.Top))
        writer.WriteElementString("BoundingBox_Width", Str(pBoundingBox.Width))
        writer.WriteElementString("BoundingBox_Height", Str(pBoundingBox.Height))

        For Each oP As PointF In Me
            writer.WriteStartElement("Punto")
            writer.WriteElementString("X", Str(oP.X))
            writer.WriteElementString("Y", Str(oP.Y))
            writer.WriteEndElement()
        Next

        writer.WriteEndElement()


    End Sub
End Class
End Namespace
