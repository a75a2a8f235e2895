' Customises the shapes created while a map is imported into a Nevron drawing. Polylines get a
' stroke built from attributes of their map feature. Each point feature is turned into a text
' shape on the drawing's "dxf2shp_text" layer. The other feature types are left as created. The
' drawing passed to the constructor is kept only so OnPointCreated can find that layer.
Imports Nevron
Imports Nevron.Diagram.Maps
Imports Nevron.Diagram
Imports Nevron.GraphicsCore

Namespace TERMOLOG.RetiGas
Public Class NCustomShapeCreatedListener
    Inherits NShapeCreatedListener

    Private ndrawing As NDrawingDocument

    Public Sub New(ndrawing As Nevron.Diagram.NDrawingDocument)
        MyBase.New()
        Me.ndrawing = ndrawing
    End Sub


    Public Overrides Function OnMultiPolylineCreated(ByVal element As NDiagramElement, ByVal mapFeature As NMapFeature) As Boolean
        Return True
    End Function

    Public Overrides Function OnPolylineCreated(ByVal element As NDiagramElement, ByVal mapFeature As NMapFeature) As Boolean


        'Check what type of diagram element we just created in order to specify its particular properties
        Dim line As NShape = TryCast(element, NShape)
        ' Elements that are not shapes are accepted unchanged.
        If line Is Nothing Then Return True

        Dim spessore As Single
        Dim colore As Color
        Dim tipoLinea As Integer
        With mapFeature
            ' Stroke width is stored in hundredths, so an attribute of 25 gives 0.25; the colour
            ' comes from separate alpha, red, green and blue attributes.
            spessore = .GetAttributeValue("Spessore") / 100
            colore = Color.FromArgb(.GetAttributeValue("ColoreA"), .GetAttributeValue("ColoreR"), .GetAttributeValue("ColoreG"), .GetAttributeValue("ColoreB"))
            tipoLinea = .GetAttributeValue("TipoLinea")
        End With
        line.Style.StrokeStyle = New NStrokeStyle(spessore, colore, tipoLinea)

        Return True
    End Function

    Public Overrides Function OnPolygonCreated(ByVal element As NDiagramElement, ByVal mapFeature As NMapFeature) As Boolean
        Return True
    End Function


    Public Overrides Function OnPolygonLabelCreated(ByVal label As NMapPolygonLabel, ByVal mapFeature As NMapFeature) As Boolean
        Return True
    End Function


    Public Overrides Function OnMultiPolygonCreated(ByVal element As NDiagramElement, ByVal mapFeature As NMapFeature) As Boolean
        ' Delegates to OnPolygonCreated so multipolygons and polygons are always treated alike.
        Return OnPolygonCreated(element, mapFeature)
    End Function

    Public Overrides Function OnMultiPointCreated(ByVal element As NDiagramElement, ByVal mapFeature As NMapFeature) As Boolean
        Return True
    End Function

    Public Overrides Function OnPointCreated(ByVal pointLabel As NMapPointLabel, ByVal mapFeature As NMapFeature) As Boolean
        pointLabel.ShapeType = CType(0, PointShape)

        ' The drawing must already contain a layer with this name, since the new text shape is
        ' added to it.
        Dim TEXTLayer As NLayer = ndrawing.Layers.GetChildByName("dxf2shp_text")

        ' CR/LF pairs in the feature text become <br> markers; the shape is 1 by 1 unit at the
        ' label's position and keeps those bounds because AutoUpdateModelBounds is off.
        Dim ts As New NTextShape(mapFeature.GetAttributeValue("Testo").ToString().Replace(vbCrLf, "<br>"), pointLabel.Bounds.Location.X, pointLabel.Bounds.Location.Y, 1, 1)

        ts.AutoUpdateModelBounds = False

        ts.Style = New NStyle()

        ts.Style.TextStyle = New NTextStyle(New Font(mapFeature.GetAttributeValue("FontName").ToString(), 1, FontStyle.Regular, GraphicsUnit.Millimeter))

        ts.Style.TextStyle.StringFormatStyle = New NStringFormatStyle(StringFormatType.GenericTypographic, HorzAlign.Center, VertAlign.Center)
        TEXTLayer.AddChild(ts)

        Return False

    End Function
End Class
End Namespace
