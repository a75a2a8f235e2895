' Measures the extent of a drawing in unscaled drawing units by acting as a graphics factory that
' only tracks minimum and maximum X and Y. Every callback folds its points into the four bounds;
' the flag p_fatto is False until the first point arrives, which then sets all four bounds at
' once. Dots, line endpoints, every polyline vertex and the alignment point of text count, while
' colour, fill and layer are ignored. Read MinX, MaxX, MinY and MaxY after the drawing pass.
Imports TERMOLOG.Archivi
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model
Imports WW.Math
Imports WW.Math.Geometry

Namespace Global.TERMOLOG.Archivi.DXF

<Serializable()> _
Public Class CoordinatesCollectorSimple
    Inherits BaseWireframeGraphicsFactory

    ''' <summary>
    ''' The bounds are settable, but a value set before drawing is overwritten by the first point,
    ''' because p_fatto is still False then.
    ''' </summary>
    Public Property MinX() As Single
        Get
            Return p_MinX
        End Get
        Set(ByVal value As Single)
            p_MinX = value
        End Set
    End Property
    Private p_MinX As Single
    Public Property MaxX() As Single
        Get
            Return p_MaxX
        End Get
        Set(ByVal value As Single)
            p_MaxX = value
        End Set
    End Property
    Private p_MaxX As Single
    Public Property MinY() As Single
        Get
            Return p_MinY
        End Get
        Set(ByVal value As Single)
            p_MinY = value
        End Set
    End Property
    Private p_MinY As Single
    Public Property MaxY() As Single
        Get
            Return p_MaxY
        End Get
        Set(ByVal value As Single)
            p_MaxY = value
        End Set
    End Property
    Private p_MaxY As Single
    ''' <summary>
    ''' Nothing is initialised, so the bounds start at 0 and p_fatto at False.
    ''' </summary>
    Public Sub New(ByVal Ox As Single, ByVal Oy As Single)

    End Sub


    Public Overrides Sub CreateDot(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color, ByVal forText As Boolean, ByVal position As WW.Math.Vector4D)
        Dim pos2D As Point3D = position 'lo trasformo in punto 2D
        ' The Not p_fatto term forces assignment on the first point: a first dot at (3, -2) sets
        ' both minimum and maximum to (3, -2), even though the initial MinX of 0 is below 3.
        If p_MinX > pos2D.X Or Not p_fatto Then p_MinX = pos2D.X
        If p_MaxX < pos2D.X Or Not p_fatto Then p_MaxX = pos2D.X
        If p_MinY > pos2D.Y Or Not p_fatto Then p_MinY = pos2D.Y
        If p_MaxY < pos2D.Y Or Not p_fatto Then p_MaxY = pos2D.Y
        p_fatto = True

    End Sub

    ''' <summary>
    ''' Never reset, so reusing an instance for a second drawing extends the earlier box instead of
    ''' starting a new one.
    ''' </summary>
    Private p_fatto As Boolean

    Public Overrides Sub CreateLine(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color, ByVal forText As Boolean, ByVal start As WW.Math.Vector4D, ByVal [end] As WW.Math.Vector4D)
        Dim P1 As Point3D = start 'lo trasformo in punto 2D
        Dim p2 As Point3D = [end] 'lo trasformo in punto 2D

        If p_MinX > P1.X Or Not p_fatto Then p_MinX = P1.X
        If p_MaxX < P1.X Or Not p_fatto Then p_MaxX = P1.X
        If p_MinY > P1.Y Or Not p_fatto Then p_MinY = P1.Y
        If p_MaxY < P1.Y Or Not p_fatto Then p_MaxY = P1.Y
        p_fatto = True

        ' p_fatto is already True from the start point, so the end point can only widen the box:
        ' start (0, 0) and end (5, -3) give X 0 to 5 and Y -3 to 0.
        If p_MinX > p2.X Or Not p_fatto Then p_MinX = p2.X
        If p_MaxX < p2.X Or Not p_fatto Then p_MaxX = p2.X
        If p_MinY > p2.Y Or Not p_fatto Then p_MinY = p2.Y
        If p_MaxY < p2.Y Or Not p_fatto Then p_MaxY = p2.Y
        p_fatto = True

    End Sub


    ''' <summary>
    ''' Declared without Overrides, so this is a separate
    ''' method from the base class path callback. It runs only when called directly.
    ''' </summary>
    Public Sub CreatePath(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color, ByVal forText As Boolean, ByVal polylines As System.Collections.Generic.IList(Of WW.Math.Geometry.Polyline4D), ByVal fill As Boolean)

        Dim colore As System.Drawing.Color
        colore = color

        WritePolylines(polylines, fill, colore, entity.Layer.Name)

    End Sub

    ''' <summary>
    ''' A TEXT entity adds only its alignment point; other entities add all polyline vertices.
    ''' </summary>
    Public Sub CreatePathAsOne(ByVal entity As WW.Cad.Model.Entities.DxfEntity, ByVal drawContext As WW.Cad.Drawing.DrawContext.Wireframe, ByVal color As System.Drawing.Color, ByVal forText As Boolean, ByVal polylines As System.Collections.Generic.IList(Of WW.Math.Geometry.Polyline4D), ByVal fill As Boolean)
        'modifica del 05-11-2020

        Dim colore As System.Drawing.Color
        colore = color

        If entity.EntityType = "TEXT" Then
            WriteText(entity) 'creo il testo
        Else
            WritePolylines(polylines, fill, colore, entity.Layer.Name)
        End If

    End Sub


    ''' <summary>
    ''' Only AlignmentPoint1 is counted, so the extent of the glyphs themselves is not part of the
    ''' box.
    ''' </summary>
    Private Sub WriteText(ByVal Entity As WW.Cad.Model.Entities.DxfText)
        If p_MinX > Entity.AlignmentPoint1.X Or Not p_fatto Then p_MinX = Entity.AlignmentPoint1.X
        If p_MaxX < Entity.AlignmentPoint1.X Or Not p_fatto Then p_MaxX = Entity.AlignmentPoint1.X
        If p_MinY > Entity.AlignmentPoint1.Y Or Not p_fatto Then p_MinY = Entity.AlignmentPoint1.Y
        If p_MaxY < Entity.AlignmentPoint1.Y Or Not p_fatto Then p_MaxY = Entity.AlignmentPoint1.Y
        p_fatto = True

    End Sub
    ''' <summary>
    ''' Every vertex, index 0 to Count-1, is counted, so closure adds no point; fill, colour and
    ''' layer are accepted but not used.
    ''' </summary>
    Public Sub WritePolylines(ByVal polylines As IList(Of Polyline4D), ByVal fill As Boolean, ByVal colore As System.Drawing.Color, ByVal layer As String)
' A failing statement is skipped and the loop continues with the next one.
On Error Resume Next
        Dim j As Integer
        Dim t As Polyline4D
        Dim p1 As Point3D
        For Each t In polylines
            For j = 0 To t.Count - 1
                p1 = t(j)


                If p_MinX > p1.X Or Not p_fatto Then
                    p_MinX = p1.X
                End If
                If p_MaxX < p1.X Or Not p_fatto Then p_MaxX = p1.X
                If p_MinY > p1.Y Or Not p_fatto Then p_MinY = p1.Y
                If p_MaxY < p1.Y Or Not p_fatto Then p_MaxY = p1.Y
                p_fatto = True
            Next
        Next

    End Sub

End Class
End Namespace
