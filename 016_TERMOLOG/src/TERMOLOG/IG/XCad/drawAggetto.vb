' Turns plan geometry into XCAD2D entities and adds them to each shape's mShapes collection. Each
' class inherits Shape, reads its pen, fill brush and font from the Primitiva in Grafica, and
' exposes a Disegna method, so Grafica must be set before Disegna is called. Four of the Disegna
' methods map input points to the screen as ox + scala*x and oy - scala*y, which flips Y.
' drawAggettoV instead takes coordinates as given and builds a band of set thickness around a
' segment. Every method first makes a translucent copy of the fill brush and a DesignPattern, then
' adds the outline and the labels, all under On Error Resume Next, so a failing statement is
' skipped rather than raised to the caller.
Imports Termolog.IG.Disegno
Imports Bralerex.XCAD2D.D2D.Entities
Imports System.Drawing

Namespace TERMOLOG.IG.XCad
Public Class drawAggettoH
    Inherits Shape
    ''' <summary>
    ''' Source of the outline pen (Linea) and the fill brush (BrushInterno) used by Disegna.
    ''' </summary>
    Public Property Grafica As Archivi.ElementiGrafici.Primitiva

    ''' <summary>
    ''' Draws a closed polygon through punti, labels each edge with its length, and writes Testo at
    ''' the mean of the vertices.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, Testo As String)
        ' Any runtime error, such as a brush that fails the HatchBrush cast, is skipped and
        ' execution goes on with the next statement.
        On Error Resume Next
        Dim mBrush As Brush
        ' A solid brush keeps its RGB with alpha 100, so opaque (255,0,0) becomes ARGB
        ' (100,255,0,0). Any other brush is treated as a HatchBrush that keeps its style and
        ' foreground, with only the background made translucent.
        If TypeOf Grafica.BrushInterno Is SolidBrush Then
            Dim c = CType(Grafica.BrushInterno, SolidBrush).Color
            mBrush = New SolidBrush(Color.FromArgb(100, c.R, c.G, c.B))
        Else
            Dim c = CType(Grafica.BrushInterno, Drawing2D.HatchBrush).BackgroundColor
            mBrush = New Drawing2D.HatchBrush(CType(Grafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle, CType(Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor, Color.FromArgb(100, c.R, c.G, c.B))
        End If
        ' The translucent brush is used for filling and the original BrushInterno is passed last.
        ' Both pen slots take Linea, and selection uses the default pen and brush.
        Dim mPattern As New DesignPattern(Grafica.Linea,
                                         DesignPattern.GetDefaultPenSel,
                                          Grafica.Linea,
                                          mBrush,
                                   DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
        Dim mvpunti As New List(Of D2DPoint)
        Dim xm As Single = 0
        Dim ym As Single = 0
        ' Example: point (2,1) with ox=100, oy=500, scala=50 maps to (200,450). The running sums
        ' feed the label position below.
        For index = 0 To punti.Count - 1
            mvpunti.Add(New D2DPoint(ox + scala * punti(index).X, oy - scala * punti(index).Y, mPattern))
            xm += ox + scala * punti(index).X
            ym += oy - scala * punti(index).Y
        Next
        ' Gives the mean of the vertices, not the area centroid. With no points, 0/0 on Single
        ' gives NaN rather than an error.
        xm /= punti.Count
        ym /= punti.Count
        Dim mPol As New D2DPolyLine(mvpunti, mPattern)
        mPol.Closed = True
        Me.mShapes.Add(mPol)
        ' Appends a copy of the first point to both lists so the loop also covers the closing
        ' edge. The removal after the loop restores the caller's list.
        punti.Add(punti(0))
        mvpunti.Add(mvpunti(0))
        ' Walks every edge, closing edge included, from vertex index to index+1.
        For index = 0 To punti.Count - 2
            Dim mFormat As New StringFormat
            Dim mLab As D2DText
            Dim angolo As Single
            Dim dx = punti(index + 1).X - punti(index).X
            Dim dy = punti(index + 1).Y - punti(index).Y
            ' Length is measured on the unscaled punti, so labels show model units. For example,
            ' (0,0) to (4,3) gives 5, shown as "5.00".
            Dim dis = Math.Sqrt(dx ^ 2 + dy ^ 2)
            If dx <> 0 Then
                ' Negated because screen Y runs opposite to model Y. For dx=4, dy=3 this gives
                ' about -36.87 degrees.
                angolo = -Math.Atan(dy / dx) * 180 / 3.14159
                ' The line alignment depends on which way the edge runs, so the label sits to one
                ' side of the edge.
                If dx > 0 Then
                    mFormat.LineAlignment = StringAlignment.Far
                Else
                    mFormat.LineAlignment = StringAlignment.Near
                End If
            Else
                ' A vertical edge gets 90 or -90; at -90 the horizontal alignment becomes Near.
                ' When dx and dy are both 0 the angle is 0 and the length check below skips the
                ' label.
                angolo = 90 * Math.Sign(dy)
                If angolo < 0 Then
                    mFormat.Alignment = StringAlignment.Near
                End If
            End If
            ' The label anchors at the midpoint of the edge on screen, in the transparent text
            ' pattern.
            Dim mP As New D2DPoint((mvpunti(index).X + mvpunti(index + 1).X) / 2, (mvpunti(index).Y + mvpunti(index + 1).Y) / 2, DesignPattern.GetDefaultPatternTestoTrasp)
            dx = punti(index).X - punti(index + 1).X
            ' Edges shorter than 0.001, such as those between repeated vertices, get no label.
            If dis >= 0.001 Then
                mLab = New D2DText(dis.ToString("N2"), DrawDeformer.GetFontNomi(scala), mP, mFormat, DesignPattern.GetDefaultPatternTestoTrasp)
                mLab.Sensibile = False
                Me.mShapes.Add(mLab)
                ' Rotates the label about its own anchor so it runs along the edge.
                If angolo <> 0 Then
                    Dim mrot As New RotationFromPoint(angolo, mP.X, mP.Y)
                    mLab.ApplyTransformation(mrot)
                End If
            End If

        Next
        ' Removes the temporary closing point added before the loop.
        punti.RemoveAt(punti.Count - 1)
        mvpunti.RemoveAt(mvpunti.Count - 1)
        ' The Testo label is centred on the vertex mean. It is not sensitive, and since angolo is
        ' 0 it is not rotated.
        If Testo <> "" Then
            Dim angolo As Single
            Dim mP As New D2DPoint(xm, ym, DesignPattern.GetDefaultPattern)
            Dim mLab = New D2DText(Testo, DrawDeformer.GetFontNomi(scala), mP, DrawDeformer.getFsCC, DesignPattern.GetDefaultPattern)
            mLab.Sensibile = False
            Me.mShapes.Add(mLab)
            If angolo <> 0 Then
                Dim mrot As New RotationFromPoint(angolo, mP.X, mP.Y)
                mLab.ApplyTransformation(mrot)
            End If
        End If
    End Sub
End Class
Public Class drawImmagine
    Inherits Shape
    Public Property Grafica As Archivi.ElementiGrafici.Primitiva

    ''' <summary>
    ''' Draws a closed polygon and, inside it, an image rectangle taken from its first and third
    ''' vertices, plus an optional Testo label.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, Testo As String)
        On Error Resume Next
        Dim mBrush As Brush
        If TypeOf Grafica.BrushInterno Is SolidBrush Then
            Dim c = CType(Grafica.BrushInterno, SolidBrush).Color
            mBrush = New SolidBrush(Color.FromArgb(100, c.R, c.G, c.B))
        Else
            Dim c = CType(Grafica.BrushInterno, Drawing2D.HatchBrush).BackgroundColor
            mBrush = New Drawing2D.HatchBrush(CType(Grafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle, CType(Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor, Color.FromArgb(100, c.R, c.G, c.B))
        End If
        Dim mPattern As New DesignPattern(Grafica.Linea,
                                         DesignPattern.GetDefaultPenSel,
                                          Grafica.Linea,
                                          mBrush,
                                   DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
        Dim mvpunti As New List(Of D2DPoint)
        Dim xm As Single = 0
        Dim ym As Single = 0
        ' Same model-to-screen mapping and vertex sums as in drawAggettoH.
        For index = 0 To punti.Count - 1
            mvpunti.Add(New D2DPoint(ox + scala * punti(index).X, oy - scala * punti(index).Y, mPattern))
            xm += ox + scala * punti(index).X
            ym += oy - scala * punti(index).Y
        Next
        xm /= punti.Count
        ym /= punti.Count
        Dim mPol As New D2DPolyLine(mvpunti, mPattern)
        mPol.Closed = True
        Me.mShapes.Add(mPol)
        ' The rectangle starts at vertex 0, and its width and height are the absolute differences
        ' to vertex 2, so at least three points are needed. Example: (100,400) and (300,300) give
        ' width 200 and height 100.
        Dim mRec As New D2DRectangle(mvpunti(0).X, mvpunti(0).Y, Math.Abs(mvpunti(2).X - mvpunti(0).X), Math.Abs(mvpunti(2).Y - mvpunti(0).Y), Archivi.ElementiGrafici.tipoOggetto.immagine, mPattern)
        Me.mShapes.Add(mRec)
        ' Testo goes at the vertex mean with centred format.
        If Testo <> "" Then
            Dim angolo As Single
            Dim mP As New D2DPoint(xm, ym, DesignPattern.GetDefaultPattern)
            Dim mLab = New D2DText(Testo, DrawDeformer.GetFontNomi(scala), mP, DrawDeformer.getFsCC, DesignPattern.GetDefaultPattern)
            mLab.Sensibile = False
            Me.mShapes.Add(mLab)
            If angolo <> 0 Then
                Dim mrot As New RotationFromPoint(angolo, mP.X, mP.Y)
                mLab.ApplyTransformation(mrot)
            End If
        End If
    End Sub
End Class
Public Class drawCallOut
    Inherits Shape
    Public Property Grafica As Archivi.ElementiGrafici.Primitiva

    ''' <summary>
    ''' Draws an open polyline through punti and, if Testo is set, an editable label anchored at the
    ''' second vertex.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, Testo As String)
        On Error Resume Next
        Dim mBrush As Brush
        If TypeOf Grafica.BrushInterno Is SolidBrush Then
            Dim c = CType(Grafica.BrushInterno, SolidBrush).Color
            mBrush = New SolidBrush(Color.FromArgb(100, c.R, c.G, c.B))
        Else
            Dim c = CType(Grafica.BrushInterno, Drawing2D.HatchBrush).BackgroundColor
            mBrush = New Drawing2D.HatchBrush(CType(Grafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle, CType(Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor, Color.FromArgb(100, c.R, c.G, c.B))
        End If
        Dim mPattern As New DesignPattern(Grafica.Linea,
                                         DesignPattern.GetDefaultPenSel,
                                          Grafica.Linea,
                                          mBrush,
                                   DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
        Dim mvpunti As New List(Of D2DPoint)
        For index = 0 To punti.Count - 1
            mvpunti.Add(New D2DPoint(ox + scala * punti(index).X, oy - scala * punti(index).Y, mPattern))
        Next
        Dim mL = New D2DPolyLine(mvpunti, mPattern)
        ' A fixed pen width of 15 is set on this polyline.
        mL.PenWidth = 15
        Me.mShapes.Add(mL)
        If Testo <> "" Then
            Dim angolo As Single
            Dim mf As StringFormat
            ' The text format comes from the direction of the first segment. It is chosen by the X
            ' order of the two vertices, and for a vertical segment by their Y order, so at least
            ' two points are needed.
            If mvpunti(1).X > mvpunti(0).X Then
                mf = DrawDeformer.getfsLC
            Else
                If mvpunti(1).X < mvpunti(0).X Then
                    mf = DrawDeformer.getfsRC
                Else
                    If mvpunti(1).Y > mvpunti(0).Y Then
                        mf = DrawDeformer.getfsCN
                    Else
                        mf = DrawDeformer.getFsCF
                    End If
                End If
            End If
            ' The font size scales with scala/10, so size 10 at scala 5 becomes 5.
            Dim mFont = New Font(Grafica.Font.Name, Grafica.Font.Size * scala / 10, Grafica.Font.Style)
            Dim mLab = New D2DText(Testo, mFont, mvpunti(1), mf, DesignPattern.GetDefaultPattern)
            ' Unlike the other labels this one is sensitive and carries the shape's Id.
            mLab.Sensibile = True
            mLab.Id = Me.Id
            Me.mShapes.Add(mLab)
            If angolo <> 0 Then
                Dim mrot As New RotationFromPoint(angolo, mvpunti(1).X, mvpunti(1).Y)
                mLab.ApplyTransformation(mrot)
            End If
        End If
    End Sub
End Class
Public Class drawCentrale
    Inherits Shape
    Public Property Grafica As Archivi.ElementiGrafici.Primitiva

    ''' <summary>
    ''' Same as drawCallOut, except the polyline is closed into a polygon.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, Testo As String)
        On Error Resume Next
        Dim mBrush As Brush
        If TypeOf Grafica.BrushInterno Is SolidBrush Then
            Dim c = CType(Grafica.BrushInterno, SolidBrush).Color
            mBrush = New SolidBrush(Color.FromArgb(100, c.R, c.G, c.B))
        Else
            Dim c = CType(Grafica.BrushInterno, Drawing2D.HatchBrush).BackgroundColor
            mBrush = New Drawing2D.HatchBrush(CType(Grafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle, CType(Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor, Color.FromArgb(100, c.R, c.G, c.B))
        End If
        Dim mPattern As New DesignPattern(Grafica.Linea,
                                         DesignPattern.GetDefaultPenSel,
                                          Grafica.Linea,
                                          mBrush,
                                   DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
        Dim mvpunti As New List(Of D2DPoint)
        For index = 0 To punti.Count - 1
            mvpunti.Add(New D2DPoint(ox + scala * punti(index).X, oy - scala * punti(index).Y, mPattern))
        Next
        Dim mL = New D2DPolyLine(mvpunti, mPattern)
        ' Closing joins the last point back to the first.
        mL.Closed = True
        mL.PenWidth = 15
        Me.mShapes.Add(mL)
        If Testo <> "" Then
            Dim angolo As Single
            Dim mf As StringFormat
            ' The label format follows the same first-segment direction rule as in drawCallOut.
            If mvpunti(1).X > mvpunti(0).X Then
                mf = DrawDeformer.getfsLC
            Else
                If mvpunti(1).X < mvpunti(0).X Then
                    mf = DrawDeformer.getfsRC
                Else
                    If mvpunti(1).Y > mvpunti(0).Y Then
                        mf = DrawDeformer.getfsCN
                    Else
                        mf = DrawDeformer.getFsCF
                    End If
                End If
            End If
            ' Font size is Grafica.Font.Size * scala / 10.
            Dim mFont = New Font(Grafica.Font.Name, Grafica.Font.Size * scala / 10, Grafica.Font.Style)
            Dim mLab = New D2DText(Testo, mFont, mvpunti(1), mf, DesignPattern.GetDefaultPattern)
            mLab.Sensibile = True
            mLab.Id = Me.Id
            Me.mShapes.Add(mLab)
            If angolo <> 0 Then
                Dim mrot As New RotationFromPoint(angolo, mvpunti(1).X, mvpunti(1).Y)
                mLab.ApplyTransformation(mrot)
            End If
        End If
    End Sub
End Class
Public Class drawAggettoV
    Inherits Shape
    ''' <summary>
    ''' Backing field for Grafica; Disegna reads it directly.
    ''' </summary>
    Private pGrafica As Archivi.ElementiGrafici.Primitiva
    Public Property Grafica As Archivi.ElementiGrafici.Primitiva
        Get
            Return pGrafica
        End Get
        Set(value As Archivi.ElementiGrafici.Primitiva)
            pGrafica = value
        End Set
    End Property
    ''' <summary>
    ''' Draws a band of width spessore centred on the segment (x1,y1)-(x2,y2), with coordinates used
    ''' as given, and labels its middle with Testo.
    ''' </summary>
    Public Sub Disegna(x1 As Single, y1 As Single, x2 As Single, y2 As Single, spessore As Single, Scala As Single, Testo As String)
        On Error Resume Next
        Dim mPen = pGrafica.Linea
        ' When Scala is below 100 (Scala*3 < 300) the outline uses a 1-pixel pen of the same
        ' colour. For example, Scala 50 gives 150, so the thin pen is used.
        If Scala * 3 < 300 Then mPen = New Pen(pGrafica.Linea.Color, 1)
        Dim mBrush As Brush
        If TypeOf pGrafica.BrushInterno Is SolidBrush Then
            Dim c = CType(pGrafica.BrushInterno, SolidBrush).Color
            mBrush = New SolidBrush(Color.FromArgb(100, c.R, c.G, c.B))
        Else
            Dim c = CType(pGrafica.BrushInterno, Drawing2D.HatchBrush).BackgroundColor
            mBrush = New Drawing2D.HatchBrush(CType(pGrafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle, CType(pGrafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor, Color.FromArgb(100, c.R, c.G, c.B))
        End If
        ' The possibly thinned pen goes in the first slot; the original Linea goes in the third.
        Dim mPattern As New DesignPattern(mPen,
                                         DesignPattern.GetDefaultPenSel,
                                          pGrafica.Linea,
                                          mBrush,
                                   DesignPattern.GetDefaultBrushSel, pGrafica.BrushInterno)


        Dim dx As Single = x2 - x1
        Dim dy As Single = y2 - y1
        Dim dis As Single = Math.Sqrt(dx ^ 2 + dy ^ 2)
        ' A zero-length segment exits before the division below, so nothing is added.
        If dis = 0 Then Exit Sub
        ' Turns (dx,dy) into a unit direction vector.
        dx /= dis
        dy /= dis
        spessore /= 2
        ' The offset is perpendicular to the segment with length spessore/2. Example: (0,0)-(10,0)
        ' with spessore 4 gives offset (0,-2) and corners (0,-2),(0,2),(10,2),(10,-2).
        Dim dxo = spessore * dy
        Dim dyo = spessore * -dx
        Dim mvpunti As New List(Of D2DPoint)
        ' Corners go in order around the band so the closed polyline does not cross itself.
        mvpunti.Add(New D2DPoint(x1 + dxo, y1 + dyo, mPattern))
        mvpunti.Add(New D2DPoint(x1 - dxo, y1 - dyo, mPattern))
        mvpunti.Add(New D2DPoint(x2 - dxo, y2 - dyo, mPattern))
        mvpunti.Add(New D2DPoint(x2 + dxo, y2 + dyo, mPattern))
        Dim mPol As New D2DPolyLine(mvpunti, mPattern)
        mPol.Closed = True
        Me.mShapes.Add(mPol)
        ' The selection state follows Grafica.Selezionata.
        Me.Selected = Grafica.Selezionata

        If Testo <> "" Then

            Dim angolo As Single
            ' Not negated here and uses Math.PI; (0,0)-(3,3) gives 45 degrees. A vertical segment
            ' gives 90 or -90 by the sign of y2-y1.
            If x2 - x1 <> 0 Then
                angolo = Math.Atan((y2 - y1) / (x2 - x1)) * 180 / Math.PI
            Else
                angolo = 90 * Math.Sign(y2 - y1)
            End If
            ' Centred at the segment midpoint and rotated about it to follow the segment.
            Dim mP As New D2DPoint((x1 + x2) / 2, (y1 + y2) / 2, DesignPattern.GetDefaultPattern)
            Dim mLab = New D2DText(Testo, DrawDeformer.GetFontNomi(Scala), mP, DrawDeformer.getFsCC, DesignPattern.GetDefaultPattern)
            mLab.Sensibile = False
            Me.mShapes.Add(mLab)
            If angolo <> 0 Then
                Dim mrot As New RotationFromPoint(angolo, mP.X, mP.Y)
                mLab.ApplyTransformation(mrot)
            End If
        End If
    End Sub
End Class
End Namespace
