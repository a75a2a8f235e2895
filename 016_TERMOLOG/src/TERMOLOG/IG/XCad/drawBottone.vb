' Draws a rectangular button as a composite shape. Each drawing method adds to mShapes a rectangle
' outline centred on (x1, y1), with half-width Larghezza and half-height Altezza. Disegna and
' Disegna2 also add a centred label and, when Usato is set, a one-character marker to the left of
' the box. Disegna takes its pen width and fill from Grafica, Disegna2 uses only the given colour
' with no fill, and DisegnaQuad draws a box filled in one colour. Grafica, Usato and the base
' ToolTipText and Id are read while drawing, so set them before calling; each call adds shapes
' without clearing earlier ones.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D
Imports TERMOLOG.IG.Disegno
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG.XCad

Public Class drawBottone
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    ''' <summary>
    ''' Backing field for Grafica. Disegna reads pen, fill and selection state from it, while
    ''' Disegna2 reads only the selection state.
    ''' </summary>
    Dim pGrafica As Archivi.ElementiGrafici.Primitiva
    Public Property Grafica() As ElementiGrafici.Primitiva
        Get
            Return pGrafica
        End Get
        Set(ByVal Value As ElementiGrafici.Primitiva)
            pGrafica = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, Disegna and Disegna2 run the label block even for an empty Testo and add the
    ''' marker glyph next to the box.
    ''' </summary>
    Public Property Usato As Boolean

    ''' <summary>
    ''' Outline and fill both use colore, so the box shows as one solid block of that colour; Scala
    ''' takes no part in the result.
    ''' </summary>
    Public Sub DisegnaQuad(ByVal x1 As Single, ByVal y1 As Single, ByVal Larghezza As Single, ByVal Altezza As Single, ByVal Scala As Single, ByVal colore As System.Drawing.Color)
        ' With On Error Resume Next, any failing statement is skipped and the method goes on, so a
        ' failure part way through leaves whatever shapes were already added.
        On Error Resume Next

        Dim bar As Pen = Pens.Transparent
        Dim dPen = New Pen(colore, 1), dbrush = New SolidBrush(colore)

        Dim DrawPattern As Bralerex.XCAD2D.D2D.Entities.DesignPattern = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(dPen, Pens.Transparent, Pens.Transparent, dbrush, Brushes.Transparent, Brushes.Transparent)

        Dim Points As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Points = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim DrawPatternPoint As Bralerex.XCAD2D.D2D.Entities.DesignPattern = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Pens.Transparent, Pens.Transparent, Pens.Transparent, Brushes.Transparent, Brushes.Transparent, Brushes.Transparent)
        ' Five points walk the corners and return to the first. For example, x1=10, y1=10,
        ' Larghezza=4, Altezza=2 gives (6,12), (14,12), (14,8), (6,8), (6,12).
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 + Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + Larghezza, y1 + Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + Larghezza, y1 - Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 - Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 + Altezza, DrawPatternPoint))

        Dim dPLbase As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(Points, DrawPattern)
        dPLbase.Closed = True
        ' The outline carries the same tooltip and Id as the button itself.
        dPLbase.ToolTipText = MyBase.ToolTipText

        dPLbase.Id = MyBase.Id
        Me.mShapes.Add(dPLbase)
    End Sub
    ''' <summary>
    ''' Same box as Disegna, but stroked in ColoreMuro with a 1-wide pen at every scale and with no
    ''' interior fill, so Grafica is read only for the selection flag at the end.
    ''' </summary>
    Public Sub Disegna2(ByVal x1 As Single, ByVal y1 As Single, ByVal Larghezza As Single, ByVal Altezza As Single, ByVal Scala As Single, ByVal Testo As String, ColoreMuro As System.Drawing.Color, chiusa As Boolean)
        On Error Resume Next

        Dim bar As Pen = Pens.Transparent
        If Scala * 3 < 300 Then
            bar = New Pen(Color.Transparent, 1)
        End If
        Dim dPen = New Pen(ColoreMuro, 1)
        If Scala * 3 < 300 Then
            dPen = New Pen(ColoreMuro, 1)
        End If
        Dim DrawPattern As Bralerex.XCAD2D.D2D.Entities.DesignPattern = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(dPen, dPen, dPen, Brushes.Transparent, Brushes.Transparent, Brushes.WhiteSmoke)

        Dim Points As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Points = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim DrawPatternPoint As Bralerex.XCAD2D.D2D.Entities.DesignPattern = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Pens.Transparent, Pens.Transparent, Pens.Transparent, Brushes.Transparent, Brushes.Transparent, Brushes.Transparent)
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 + Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + Larghezza, y1 + Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + Larghezza, y1 - Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 - Altezza, DrawPatternPoint))
        ' With chiusa, the four corners form a polyline flagged Closed. Otherwise a fifth point
        ' repeats the first corner, so the open outline still returns to its start.
        If Not chiusa Then
            Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 + Altezza, DrawPatternPoint))
        End If

        Dim dPLbase As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(Points, DrawPattern)
        dPLbase.Closed = chiusa
        dPLbase.ToolTipText = MyBase.ToolTipText
        dPLbase.Id = MyBase.Id
        Me.mShapes.Add(dPLbase)


        '' Testo!


        If Testo <> "" Or Usato Then
            Dim dp As Bralerex.XCAD2D.D2D.Entities.DesignPattern
            dp = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(System.Drawing.Pens.Black, System.Drawing.Pens.Transparent, System.Drawing.Pens.Transparent, System.Drawing.Brushes.Black, System.Drawing.Brushes.Transparent, System.Drawing.Brushes.Transparent)
            Dim p As Bralerex.XCAD2D.D2D.Entities.D2DPoint
            ' The label is centred on (x1, y1) through getFsCC, using the font
            ' DrawDeformer.GetFontNomi returns for Scala. With Usato and an empty Testo, an empty
            ' text shape is still added before the marker.
            p = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, dp)
            Dim d2D As Bralerex.XCAD2D.D2D.Entities.D2DText
            d2D = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, DrawDeformer.GetFontNomi(Scala), p, DrawDeformer.getFsCC, dp)
            d2D.ToolTipText = MyBase.ToolTipText
            Me.mShapes.Add(d2D)


            Dim alpha As Single
            If alpha <> 0 Then
                Dim rot As Bralerex.XCAD2D.D2D.Entities.RotationFromPoint
                rot = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(alpha, p.X, p.Y, Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.Rotation, 0)

                d2D.ApplyTransformation(rot)
            End If

            '' Bottone usato!
            If Usato Then
                Dim psb As Bralerex.XCAD2D.D2D.Entities.D2DPoint
                Dim d2DB As Bralerex.XCAD2D.D2D.Entities.D2DText
                ' The marker sits at x1 - 1.2·Larghezza, one fifth of the half-width past the left
                ' edge. For example, x1=10 and Larghezza=5 puts it at x=4, one unit left of the
                ' edge at x=5.
                psb = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza * 1.2, y1, dp)
                ' A single-character text in the font DrawDeformer.GetFontBottone gives for Scala,
                ' centred on psb with the same black pattern as the label.
                d2DB = New Bralerex.XCAD2D.D2D.Entities.D2DText("þ", DrawDeformer.GetFontBottone(Scala), psb, DrawDeformer.getFsCC, dp)
                d2DB.ToolTipText = MyBase.ToolTipText
                Me.mShapes.Add(d2DB)
                If alpha <> 0 Then
                    Dim rot As Bralerex.XCAD2D.D2D.Entities.RotationFromPoint
                    rot = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(alpha, psb.X, psb.Y, Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.Rotation, 0)

                    d2DB.ApplyTransformation(rot)
                End If
            End If

        End If

        ' Selection follows Grafica.Selezionata. If Grafica is Nothing, the resulting error is
        ' skipped by On Error Resume Next and Selected keeps its previous value.
        Me.Selected = Grafica.Selezionata
    End Sub

    ''' <summary>
    ''' Grafica must be set before this call: the outline width and the fill come from pGrafica, and
    ''' only the outline colour comes from ColoreMuro.
    ''' </summary>
    Public Sub Disegna(ByVal x1 As Single, ByVal y1 As Single, ByVal Larghezza As Single, ByVal Altezza As Single, ByVal Scala As Single, ByVal Testo As String, ColoreMuro As System.Drawing.Color, chiusa As Boolean)
        On Error Resume Next

        Dim bar As Pen = pGrafica.Linea
        ' Scala*3 < 300 holds for Scala below 100. Scala 50 gives 150, so the outline pen drops to
        ' width 1; Scala 120 gives 360 and keeps Grafica's line width.
        If Scala * 3 < 300 Then
            bar = New Pen(pGrafica.Linea.Color, 1)
        End If
        Dim dPen = New Pen(ColoreMuro, pGrafica.Linea.Width)
        If Scala * 3 < 300 Then
            dPen = New Pen(ColoreMuro, 1)
        End If
        ' Only the outline pen and this interior brush are visible in DrawPattern; the other slots
        ' are transparent.
        Dim dbrush = pGrafica.BrushInterno
        Dim DrawPattern As Bralerex.XCAD2D.D2D.Entities.DesignPattern = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(dPen, Pens.Transparent, Pens.Transparent, dbrush, Brushes.Transparent, Brushes.Transparent)

        Dim Points As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Points = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim DrawPatternPoint As Bralerex.XCAD2D.D2D.Entities.DesignPattern = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Pens.Transparent, Pens.Transparent, Pens.Transparent, Brushes.Transparent, Brushes.Transparent, Brushes.Transparent)
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 + Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + Larghezza, y1 + Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + Larghezza, y1 - Altezza, DrawPatternPoint))
        Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 - Altezza, DrawPatternPoint))
        ' Open and closed outlines are handled as in Disegna2: closed uses four points and the
        ' Closed flag, open uses five with the first corner repeated.
        If Not chiusa Then
            Points.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza, y1 + Altezza, DrawPatternPoint))
        End If

        Dim dPLbase As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(Points, DrawPattern)
        dPLbase.Closed = chiusa
        dPLbase.ToolTipText = MyBase.ToolTipText
        dPLbase.Id = MyBase.Id
        Me.mShapes.Add(dPLbase)

        '' Testo!

        If Testo <> "" Or Usato Then
            Dim dp As Bralerex.XCAD2D.D2D.Entities.DesignPattern
            dp = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(System.Drawing.Pens.Black, System.Drawing.Pens.Transparent, System.Drawing.Pens.Transparent, System.Drawing.Brushes.Black, System.Drawing.Brushes.Transparent, System.Drawing.Brushes.Transparent)
            Dim p As Bralerex.XCAD2D.D2D.Entities.D2DPoint
            p = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, dp)
            Dim d2D As Bralerex.XCAD2D.D2D.Entities.D2DText
            d2D = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, DrawDeformer.GetFontNomi(Scala), p, DrawDeformer.getFsCC, dp)
            d2D.ToolTipText = MyBase.ToolTipText
            Me.mShapes.Add(d2D)


            Dim alpha As Single
            If alpha <> 0 Then
                Dim rot As Bralerex.XCAD2D.D2D.Entities.RotationFromPoint
                rot = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(alpha, p.X, p.Y, Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.Rotation, 0)

                d2D.ApplyTransformation(rot)
            End If

            '' Bottone usato!
            If Usato Then
                Dim psb As Bralerex.XCAD2D.D2D.Entities.D2DPoint
                Dim d2DB As Bralerex.XCAD2D.D2D.Entities.D2DText
                ' Same marker placement as in Disegna2: 1.2 half-widths left of the centre, at the
                ' centre's height.
                psb = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - Larghezza * 1.2, y1, dp)
                d2DB = New Bralerex.XCAD2D.D2D.Entities.D2DText("þ", DrawDeformer.GetFontBottone(Scala), psb, DrawDeformer.getFsCC, dp)
                d2DB.ToolTipText = MyBase.ToolTipText
                Me.mShapes.Add(d2DB)
                If alpha <> 0 Then
                    Dim rot As Bralerex.XCAD2D.D2D.Entities.RotationFromPoint
                    rot = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(alpha, psb.X, psb.Y, Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.Rotation, 0)

                    d2DB.ApplyTransformation(rot)
                End If
            End If

        End If

        ' As in Disegna2, the shape's selection mirrors Grafica.Selezionata once all parts have
        ' been added.
        Me.Selected = Grafica.Selezionata
    End Sub

End Class
End Namespace
