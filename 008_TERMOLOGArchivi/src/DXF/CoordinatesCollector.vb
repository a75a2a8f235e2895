' Gathers the wireframe geometry that the CAD library's drawing pass hands to this graphics
' factory, turning each straight segment into a LineaDXF and each single-line or multiline text
' into a TestoDXF, kept in two public lists. Every X, Y and font size is multiplied by the scale
' given to the constructor. Path callbacks either split polylines into consecutive segments
' through WritePolylines or, for TEXT entities, record one text through WriteText. Each text,
' multiline text and WritePolylines call advances the progress bar of the status form passed in,
' so that form must exist before drawing starts.
Imports TERMOLOG.Archivi
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model
Imports WW.Math
Imports System.Xml.Serialization
Imports System.Drawing.Drawing2D
Imports WW.Math.Geometry
Imports WW.Cad.Base
Imports WW.Cad.Util

Namespace Global.TERMOLOG.Archivi.DXF
<Serializable()> _
Public Class CoordinatesCollector
    Inherits BaseWireframeGraphicsFactory

    ''' <summary>
    ''' One straight segment in scaled 2D coordinates; the short XML names l1 to l7 are the
    ''' serialized form, so renaming them changes what is written and read.
    ''' </summary>
    <Serializable(), _
    XmlRoot("LineaDXF")> _
    Public Structure LineaDXF
        <XmlElement("l1")> _
        Public p1 As PointF
        <XmlElement("l2")> _
        Public p2 As PointF
        <XmlElement("l3")> _
        Public Colore As System.Drawing.Color
        <XmlAttribute("l4")> _
        Public Spessore As Single
        <XmlAttribute("l5")> _
        Public TipoLinea As DashStyle
        <XmlAttribute("l6")> _
        Public Layer As String
        ''' <summary>
        ''' Not assigned anywhere in this class, so segments built here keep the structure default
        ''' of False.
        ''' </summary>
        <XmlAttribute("l7")> _
        Public Vista As Boolean

        ''' <summary>
        ''' Punto1 and Punto2 store the values as given, without the p_scala multiplication the
        ''' collector applies.
        ''' </summary>
        Public Sub Punto1(ByVal x As Single, ByVal y As Single)
            p1 = New PointF(x, y)
        End Sub

        Public Sub Punto2(ByVal x As Single, ByVal y As Single)
            p2 = New PointF(x, y)
        End Sub

    End Structure

    <Serializable(), _
    XmlRoot("TestoDXF")> _
    Public Structure TestoDXF
        <XmlElement("t1")> _
        Public p As PointF
        <XmlElement("t2")> _
        Public Colore As System.Drawing.Color
        <XmlElement("t3")> _
        Public Font As System.Drawing.Font
        <XmlAttribute("t4")> _
        Public Layer As String
        ''' <summary>
        ''' StringAlignment is reused for both axes: Near is left or top, Center is middle, Far is
        ''' right or bottom.
        ''' </summary>
        <XmlAttribute("t5")> _
        Public AllineaV As StringAlignment
        <XmlAttribute("t6")> _
        Public AllineaH As StringAlignment
        <XmlAttribute("t7")> _
        Public Testo As String
        ''' <summary>
        ''' Copied straight from the entity's Rotation with no unit conversion.
        ''' </summary>
        <XmlAttribute("t8")> _
        Public Rotazione As Single   'rotazione del testo
        Public Sub Punto(ByVal x As Single, ByVal y As Single)
            p = New PointF(x, y)
        End Sub
      
    End Structure

    ''' <summary>
    ''' Multiplier applied to every coordinate and font size; the default of 1 leaves drawing units
    ''' unchanged.
    ''' </summary>
    Private Property p_scala As Single
    ''' <summary>
    ''' Both lists are appended in callback order and never cleared here, so drawing twice with one
    ''' instance accumulates both drawings.
    ''' </summary>
    Property ListaLinee As New List(Of LineaDXF)
    Property ListaTesti As New List(Of TestoDXF)

    Private Property _frm As Strumenti.frmStatus

    Public Sub New(ByVal Ox As Single, ByVal Oy As Single, ByVal frm As Strumenti.frmStatus, Optional ByVal scala As Single = 1)
        p_scala = scala
        _frm = frm
    End Sub


    ''' <summary>
    ''' No error trap here, so a failure inside WriteMText reaches the drawing caller.
    ''' </summary>
    Public Overrides Sub CreateMText(ByVal text As WW.Cad.Model.Entities.DxfMText, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe)
        WriteMText(text)
    End Sub

    Public Overrides Sub CreateDot(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color, ByVal forText As Boolean, ByVal position As WW.Math.Vector4D)
        Dim pos2D As Point3D = position 'lo trasformo in punto 2D
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failure inside WriteText abandons that call and the text is not
    ''' recorded, while drawing continues.
    ''' </summary>
    Public Overrides Sub CreateText(ByVal text As WW.Cad.Model.Entities.DxfText, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color)
On Error Resume Next
        WriteText(text)
    End Sub
    Public Overrides Sub CreateLine(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color, ByVal forText As Boolean, ByVal start As WW.Math.Vector4D, ByVal [end] As WW.Math.Vector4D)
        ' Only X and Y of the converted points are used; Z is dropped.
        Dim P1 As Point3D = start 'lo trasformo in punto 2D
        Dim p2 As Point3D = [end] 'lo trasformo in punto 2D

        Dim sgr As New LineaDXF
        With sgr
            ' Width is fixed at 1 and style at solid whatever the entity's linetype; only colour
            ' comes from the callback. With p_scala 2, a start of (10, 5) is stored as (20, 10).
            .Spessore = 1
            .p1 = New PointF(p1.X * p_scala, p1.Y * p_scala)
            .p2 = New PointF(p2.X * p_scala, p2.Y * p_scala)
            .Colore = color
            .TipoLinea = DashStyle.Solid
            .Layer = entity.Layer.Name
        End With
        ListaLinee.Add(sgr)
    End Sub


    Public Overrides Sub CreatePath(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal colori As System.Drawing.Color, ByVal forText As Boolean, ByVal polylines As System.Collections.Generic.IList(Of WW.Math.Geometry.Polyline4D), ByVal fill As Boolean)

     On Error Resume Next
        ' A path of more than 1000 polylines is skipped whole and only logged to debug output;
        ' exactly 1000 is still processed.
        If polylines.Count > 1000 Then
            Debug.WriteLine(String.Format("L'entità contiene più di 1000 polilinee, saltata"))
        Else
            ' A TEXT entity reaching this callback is recorded once as text at its alignment point
            ' instead of as the polylines of its outline.
            If entity.EntityType = "TEXT" Then
                WriteText(entity) 'creo il testo
            Else
                WritePolylines(polylines, fill, colori, entity.Layer.Name)
            End If

        End If


    End Sub

    Public Overrides Sub CreateShape(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color, ByVal forText As Boolean, ByVal shape As WW.Cad.Drawing.IShape4D)

        ' Use the same implementation as BaseWireframeGraphicsFactory.
        MyBase.CreateShape(entity, drawContext, color, forText, shape)

        ' After the base implementation runs, TEXT entities are additionally recorded as text.
        If entity.EntityType = "TEXT" Then
            WriteText(entity) 'creo il testo
        End If

    End Sub

    ''' <summary>
    ''' Same routing as CreatePath but without the 1000-polyline limit.
    ''' </summary>
    Public Overrides Sub CreatePathAsOne(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal colori As System.Drawing.Color, ByVal forText As Boolean, ByVal polylines As System.Collections.Generic.IList(Of WW.Math.Geometry.Polyline4D), ByVal fill As Boolean)
'modifica del 05-11-2020
On Error Resume Next
       
        If entity.EntityType = "TEXT" Then
            WriteText(entity) 'creo il testo
        Else
            WritePolylines(polylines, fill, colori, entity.Layer.Name)
        End If

    End Sub


#Region "Funzioni e scritture"

    ''' <summary>
    ''' Builds a pixel-unit font from the style's family and the entity height, then a second font
    ''' at height times p_scala; height 2.5 with scale 4 gives size 10.
    ''' </summary>
    Private Sub WriteText(ByVal Entity As WW.Cad.Model.Entities.DxfText)

        _frm.ProgressBar1.Increment(1)

        Dim f As New Font(Entity.Style.FontFamily, CType(Entity.Height, Single), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim sgr As New TestoDXF
        ' Position comes from AlignmentPoint1, scaled like line coordinates.
        sgr.p = New PointF(Entity.AlignmentPoint1.X * p_scala, Entity.AlignmentPoint1.Y * p_scala)
        sgr.Colore = Entity.Color.ToSystemDrawingColor()
        sgr.Layer = Entity.Layer.Name

        sgr.Rotazione = Entity.Rotation

        ' Left maps to Near, Center to Center, Right to Far; any other value falls back to Near.
        Select Case Entity.HorizontalAlignment
            Case TextHorizontalAlignment.Center
                sgr.AllineaH = StringAlignment.Center
            Case TextHorizontalAlignment.Left
                sgr.AllineaH = StringAlignment.Near
            Case TextHorizontalAlignment.Right
                sgr.AllineaH = StringAlignment.Far
            Case Else
                sgr.AllineaH = StringAlignment.Near
        End Select

        ' Middle maps to Center, Baseline to Far and Bottom to Near; Top and any other value fall
        ' back to Near.
        Select Case Entity.VerticalAlignment
            Case TextVerticalAlignment.Middle
                sgr.AllineaV = StringAlignment.Center
            Case TextVerticalAlignment.Baseline
                sgr.AllineaV = StringAlignment.Far
            Case TextVerticalAlignment.Bottom
                sgr.AllineaV = StringAlignment.Near
            Case Else
                sgr.AllineaV = StringAlignment.Near
        End Select

        sgr.Font = New Font(f.Name, f.Size * p_scala, f.Style)
        sgr.Testo = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Entity.Text, True)
        ListaTesti.Add(sgr)

    End Sub
    ''' <summary>
    ''' Same record as WriteText, but position comes from InsertionPoint and both alignments from
    ''' the single AttachmentPoint.
    ''' </summary>
    Private Sub WriteMText(ByVal Entity As WW.Cad.Model.Entities.DxfMText)

        _frm.ProgressBar1.Increment(1)

        Dim f As New Font(Entity.Style.FontFamily, CType(Entity.Height, Single), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim sgr As New TestoDXF
        sgr.p = New PointF(Entity.InsertionPoint.X * p_scala, Entity.InsertionPoint.Y * p_scala)
        sgr.Colore = Entity.Color.ToSystemDrawingColor()
        sgr.Layer = Entity.Layer.Name

        sgr.Rotazione = Entity.Rotation

        ' The column of the attachment point picks the horizontal alignment: BottomRight gives Far
        ' here.
        Select Case Entity.AttachmentPoint
            Case AttachmentPoint.TopCenter, AttachmentPoint.MiddleCenter, AttachmentPoint.BottomCenter
                sgr.AllineaH = StringAlignment.Center
            Case AttachmentPoint.TopLeft, AttachmentPoint.MiddleLeft, AttachmentPoint.BottomLeft
                sgr.AllineaH = StringAlignment.Near
            Case AttachmentPoint.TopRight, AttachmentPoint.MiddleRight, AttachmentPoint.BottomRight
                sgr.AllineaH = StringAlignment.Far
            Case Else
                sgr.AllineaH = StringAlignment.Near
        End Select

        ' The row picks the vertical alignment: Bottom gives Far, Top gives Near, so BottomRight
        ' ends as Far on both axes.
        Select Case Entity.AttachmentPoint
            Case AttachmentPoint.MiddleLeft, AttachmentPoint.MiddleCenter, AttachmentPoint.MiddleRight
                sgr.AllineaV = StringAlignment.Center
            Case AttachmentPoint.BottomLeft, AttachmentPoint.BottomCenter, AttachmentPoint.BottomRight
                sgr.AllineaV = StringAlignment.Far
            Case AttachmentPoint.TopLeft, AttachmentPoint.TopCenter, AttachmentPoint.TopRight
                sgr.AllineaV = StringAlignment.Near
            Case Else
                sgr.AllineaV = StringAlignment.Near
        End Select

        sgr.Font = New Font(f.Name, f.Size * p_scala, f.Style)
        ' The temporary font only supplied name and style; the stored record holds the scaled font
        ' built above.
        f.Dispose()
        ' Uses SimplifiedText rather than the Text property.
        sgr.Testo = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Entity.SimplifiedText, True)
        ListaTesti.Add(sgr)

    End Sub

    ''' <summary>
    ''' A polyline of n points gives n-1 segments, plus a closing one when Closed: a closed 4-point
    ''' polyline gives 4. Polylines with fewer than two points give no open segments.
    ''' </summary>
    Public Sub WritePolylines(ByVal polylines As IList(Of Polyline4D), ByVal fill As Boolean, ByVal colore As System.Drawing.Color, ByVal layer As String)

On Error Resume Next
        _frm.ProgressBar1.Increment(1)

        ' An empty layer name records nothing, though the progress bar has already advanced.
        If layer = "" Then Exit Sub
        Dim j As Integer


        Dim t As Polyline4D
        Dim p1 As Point3D
        Dim p2 As Point3D
        For Each t In polylines
            For j = 0 To t.Count - 2
                p1 = t(j)
                p2 = t(j + 1)

                Dim sgr As New LineaDXF

                With sgr
                    .Spessore = 1
                    .p1 = New PointF(p1.X * p_scala, p1.Y * p_scala)
                    .p2 = New PointF(p2.X * p_scala, p2.Y * p_scala)
                    .Colore = colore
                    .TipoLinea = DashStyle.Solid
                    .Layer = layer
                End With

                ListaLinee.Add(sgr)

            Next
            ' The closing segment joins the first point to the last, stored from first to last.
            If t.Closed Then
                p1 = t(0)
                p2 = t(t.Count - 1)


                Dim sgr As New LineaDXF
                With sgr
                    .Spessore = 1
                    .p1 = New PointF(p1.X * p_scala, p1.Y * p_scala)
                    .p2 = New PointF(p2.X * p_scala, p2.Y * p_scala)
                    .Colore = colore
                    .TipoLinea = DashStyle.Solid
                    .Layer = layer
                End With

                ListaLinee.Add(sgr)

            End If
        Next

    End Sub


#End Region

End Class

''' <summary>
''' Plain text with a position; the collectors in this file never create it, and no scaling is
''' applied.
''' </summary>
<Serializable()> _
Public Class TestiDXF
    Public testo As String
    Public x As Single
    Public y As Single

    Public Sub New(ByVal tesxto As String, ByVal ics As Single, ByVal ips As Single)
        testo = tesxto
        x = ics
        y = ips
    End Sub
End Class
End Namespace
