' Builds vector entities for a 2D drawing. Two panel classes turn a list of outline points into a
' closed, translucent polygon, with an optional label at its centre that can be rotated. A third
' class draws origin markers from crosses, double arrows and a shaded square. The entities are
' appended to the inherited mShapes collection, so an instance keeps whatever its constructors and
' methods have added. The panel classes read pen and fill from Grafica, which has to be set before
' Disegna is called. The marker lines share the guid passed in as their Id.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG.Disegno
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common

Namespace TERMOLOG.IG.XCad

    ''' <summary>
    ''' Shape for a photovoltaic panel. Disegna can add a polygon and a label on each call, so
    ''' calling it twice leaves two outlines in mShapes.
    ''' </summary>
    Public Class drawPannelloFotovoltaico
        Inherits Shape

        'L'origine è il centro del rettangolo
        Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, testo As String, L As Single, H As Single, angolo As Single)

            ' A failing statement is skipped and the next one runs. For example, a BrushInterno
            ' that is neither SolidBrush nor HatchBrush fails the cast, leaves nBrushInt as
            ' Nothing, and drawing carries on with that value.
            On Error Resume Next

            Dim nBrushInt As Brush
            ' The interior colour keeps its RGB but gets alpha 100 of 255, so an opaque
            ' (200,50,50) becomes (100,200,50,50). A hatch keeps its style and foreground, and
            ' only its background becomes translucent.
            If TypeOf (Grafica.BrushInterno) Is SolidBrush Then
                Dim brush As SolidBrush = Grafica.BrushInterno
                nBrushInt = New SolidBrush(Color.FromArgb(100, brush.Color.R, brush.Color.G, brush.Color.B))
            Else
                Dim brush As System.Drawing.Drawing2D.HatchBrush = Grafica.BrushInterno
                nBrushInt = New System.Drawing.Drawing2D.HatchBrush(brush.HatchStyle, brush.ForegroundColor, Color.FromArgb(100, brush.BackgroundColor.R, brush.BackgroundColor.G, brush.BackgroundColor.B))
            End If


            ' The polygon, its vertices and the label anchor use p1, which pairs Grafica.Linea
            ' with the translucent fill and passes the unaltered BrushInterno as the last brush.
            Dim p1 As New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea, nBrushInt, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
            Dim p1t As New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea, System.Drawing.Brushes.White, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)


            Dim p0 As New D2DPoint(ox - L / 2.0, oy - L / 2.0, p1t)

            Dim prd As New List(Of D2DPoint)

            Dim cx As Single = 0, cy As Single = 0

            ' Panel coordinates are scaled and Y is negated, because screen Y grows downward. With
            ' ox=100, oy=50, scala=10, the point (2,3) lands at (120,20).
            For i As Integer = 0 To punti.Count - 1
                prd.Add(New D2DPoint(ox + scala * punti(i).X, oy - scala * punti(i).Y, p1))
                cx += prd(prd.Count - 1).X
                cy += prd(prd.Count - 1).Y
            Next
            ' The label anchor is the plain average of the vertices, which is the centre for a
            ' rectangle. With an empty list this is 0/0 in Single arithmetic, so cx and cy become
            ' NaN rather than raising an error.
            cx /= punti.Count
            cy /= punti.Count

            Dim nshape As New D2DPolyLine(prd, p1)
            ' Closed joins the last vertex back to the first, so punti needs to list each corner
            ' only once.
            nshape.Closed = True
            mShapes.Add(nshape)

            ' The label is added only for non-empty text, and its font size is derived from scala,
            ' so it scales with the panel.
            If testo <> "" Then

                Dim d2dT As New D2DText(testo, DrawDeformer.GetFontNomi(scala), New D2DPoint(cx, cy, p1), DrawDeformer.getFsCC, DesignPattern.GetDefaultPattern)
                d2dT.Sensibile = False
                mShapes.Add(d2dT)
                ' Only the label is rotated, around the computed centre. The polygon points are
                ' used as given, and a zero angle skips the transformation.
                If Not angolo = 0 Then
                    Dim rotation As New RotationFromPoint(angolo, cx, cy)
                    d2dT.ApplyTransformation(rotation)
                End If

            End If

        End Sub

        Public Property Grafica As Primitiva
    End Class

    ''' <summary>
    ''' Shape for a thermal panel. It builds the same translucent polygon and centred label as the
    ''' photovoltaic class.
    ''' </summary>
    Public Class drawPannelloTermico
        Inherits Shape


        'L'origine è il centro del rettangolo
        Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, testo As String, L As Single, H As Single, angolo As Single)

            On Error Resume Next

            Dim nBrushInt As Brush
            ' Same alpha-100 rebuild of the interior brush as for photovoltaic panels.
            If TypeOf (Grafica.BrushInterno) Is SolidBrush Then
                Dim brush As SolidBrush = Grafica.BrushInterno
                nBrushInt = New SolidBrush(Color.FromArgb(100, brush.Color.R, brush.Color.G, brush.Color.B))
            Else
                Dim brush As System.Drawing.Drawing2D.HatchBrush = Grafica.BrushInterno
                nBrushInt = New System.Drawing.Drawing2D.HatchBrush(brush.HatchStyle, brush.ForegroundColor, Color.FromArgb(100, brush.BackgroundColor.R, brush.BackgroundColor.G, brush.BackgroundColor.B))
            End If


            Dim p1 As New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea, nBrushInt, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
            Dim p1t As New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea, System.Drawing.Brushes.White, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)


            Dim p0 As New D2DPoint(ox - L / 2.0, oy - L / 2.0, p1t)

            Dim prd As New List(Of D2DPoint)

            Dim cx As Single = 0, cy As Single = 0

            For i As Integer = 0 To punti.Count - 1
                ' Same Y-flipped mapping: point (X,Y) goes to (ox + scala·X, oy − scala·Y).
                prd.Add(New D2DPoint(ox + scala * punti(i).X, oy - scala * punti(i).Y, p1))
                cx += prd(prd.Count - 1).X
                cy += prd(prd.Count - 1).Y
            Next
            ' Vertex average used as the label centre. An empty list gives NaN.
            cx /= punti.Count
            cy /= punti.Count

            Dim nshape As New D2DPolyLine(prd, p1)
            nshape.Closed = True
            mShapes.Add(nshape)

            If testo <> "" Then

                Dim d2dT As New D2DText(testo, DrawDeformer.GetFontNomi(scala), New D2DPoint(cx, cy, p1), DrawDeformer.getFsCC, DesignPattern.GetDefaultPattern)
                d2dT.Sensibile = False
                mShapes.Add(d2dT)


                If Not angolo = 0 Then
                    ' Unlike the photovoltaic label, the rotation here passes ChangedEntityStatus
                    ' ruotaOB.
                    Dim rotation As New RotationFromPoint(angolo, cx, cy, ChangedEntityStatus:=nmDesigner2DStatus.ruotaOB)
                    d2dT.ApplyTransformation(rotation)
                End If


            End If



        End Sub

        Public Property Grafica As Primitiva
    End Class

    ''' <summary>
    ''' Origin markers. Each constructor draws a different symbol, and the lines of one symbol share
    ''' the same guid as their Id.
    ''' </summary>
    Public Class drawOrigine
        Inherits Shape

        ''' <summary>
        ''' Draws a shaded square of side L at (x,y), then overlays the double arrow from
        ''' disegnaFreccie.
        ''' </summary>
        Public Sub New(x As Single, y As Single, L As Single, colore As Color, stile As D2DPoint.DrawStyleEnum, guid As String)


            On Error Resume Next

            Dim nP, p0 As Pen
            nP = New Pen(Color.Transparent, 1)



            ' Light grey at alpha 100, so the drawing underneath stays visible. The transparent
            ' pen nP means the square has no visible border.
            Dim sb As New SolidBrush(Color.FromArgb(100, 220, 220, 220))

            Dim TextP1 As New DesignPattern(nP, nP, nP, sb, Brushes.Transparent, Brushes.Transparent)
            Dim d2dr As New D2DRectangle(x, y, L, TextP1)
            d2dr.Id = guid
            ' Width and height are both set to L, so the rectangle is square.
            d2dr.w = L
            d2dr.h = L
            d2dr.PenWidth = 15
            d2dr.Sensibile = True
            d2dr.Closed = True
            mShapes.Add(d2dr)
            ' L is forwarded, but disegnaFreccie always uses a fixed 40-unit arrow length.
            disegnaFreccie(x, y, L, L, colore, 1, guid)

        End Sub

        ''' <summary>
        ''' Draws a plus-shaped cross with arms 10 units on each side of (x,y). At (5,5) the lines
        ''' run from (-5,5) to (15,5) and from (5,15) to (5,-5).
        ''' </summary>
        Public Sub New(x As Single, y As Single, colore As Color, spessore As Single, guid As String)


            On Error Resume Next

            Dim nP, p0 As Pen
            p0 = New Pen(colore, spessore)
            nP = p0



            ' Fill alpha 250 makes the marker colour almost opaque.
            Dim sb As New SolidBrush(Color.FromArgb(250, colore))



            Dim TextP1 As New DesignPattern(nP, nP, nP, sb, Brushes.Red, Brushes.Red)

            Dim L As Single = 10

            Dim d2dP = New D2DPoint(x - L, y, TextP1)
            Dim d2dPx = New D2DPoint(x + L, y, TextP1)

            ' Both endpoints have Sensibile cleared while the line itself keeps it set, and
            ' doNotDrawPoints suppresses the vertex markers.
            d2dP.Sensibile = False
            d2dPx.Sensibile = False
            Dim d2dL As New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.doNotDrawPoints = True
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            ' The vertical arm reuses the same local variables for new point objects, so the
            ' horizontal line already added keeps its own points.
            d2dP = New D2DPoint(x, y + L, TextP1)
            d2dPx = New D2DPoint(x, y - L, TextP1)
            d2dP.Sensibile = False
            d2dPx.Sensibile = False
            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.doNotDrawPoints = True
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

        End Sub

        ''' <summary>
        ''' Draws a horizontal bar and a vertical double-headed arrow in colore.
        ''' </summary>
        Public Sub New(x As Single, y As Single, L As Single, H As Single, colore As Color, spessore As Single, guid As String)


            On Error Resume Next

            ' The pen is two units wider than spessore, with rounded ends at both caps.
            Dim p0 As New Pen(colore, spessore + 2)
            p0.EndCap = Drawing2D.LineCap.Round
            p0.StartCap = Drawing2D.LineCap.Round


            Dim TextP1 As New DesignPattern(p0, p0, p0, Brushes.Transparent, Brushes.Red, Brushes.Red)
            Dim d2dr As New D2DRectangle(x, y, L / 2, TextP1)
            d2dr.PenWidth = 15
            d2dr.Sensibile = True
            d2dr.Id = guid
            ' From here on L is 40 whatever value was passed, so every line below has fixed
            ' proportions.
            L = 40

            ' The horizontal bar runs from x−20 to x+20.
            Dim d2dP = New D2DPoint(x - L / 2, y, TextP1)
            Dim d2dPx = New D2DPoint(x + L / 2, y, TextP1)

            Dim d2dL As New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)
            ' The vertical shaft is built as two halves meeting at (x,y), each ending in an
            ' arrowhead.
            d2dP = New D2DPoint(x, y - L / 2, TextP1)
            d2dPx = New D2DPoint(x, y, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            ' Arrowhead barbs use L/6 ≈ 6.67. The tip is at y−20 and the barbs end at (x±6.67,
            ' y−13.33).
            d2dP = New D2DPoint(x, y - L / 2.0, TextP1)
            d2dPx = New D2DPoint(x - L / 6, y - L / 2 + L / 6, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            d2dP = New D2DPoint(x, y - L / 2, TextP1)
            d2dPx = New D2DPoint(x + L / 6, y - L / 2 + L / 6, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            ' The lower half mirrors the upper one, with its tip at y+20 and barbs ending at
            ' y+13.33.
            d2dP = New D2DPoint(x, y + L / 2, TextP1)
            d2dPx = New D2DPoint(x, y, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            d2dP = New D2DPoint(x, y + L / 2, TextP1)
            d2dPx = New D2DPoint(x - L / 6, y + L / 2 - L / 6, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            d2dP = New D2DPoint(x, y + L / 2, TextP1)
            d2dPx = New D2DPoint(x + L / 6, y + L / 2 - L / 6, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

        End Sub

        ''' <summary>
        ''' Adds the same seven-line double arrow as the third constructor. The pen is fixed red at
        ''' width 3, so colore and spessore do not change the output.
        ''' </summary>
        Public Sub disegnaFreccie(x As Single, y As Single, L As Single, H As Single, colore As Color, spessore As Single, guid As String)

            On Error Resume Next

            Dim nP, p0 As Pen
            ' The transparent nP fills the first pen slot, and the red rounded pen fills the other
            ' two.
            nP = New Pen(Color.Transparent, 1)

            p0 = New Pen(Color.Red, 3)
            p0.EndCap = Drawing2D.LineCap.Round
            p0.StartCap = Drawing2D.LineCap.Round



            Dim TextP1 As New DesignPattern(nP, p0, p0, Brushes.Transparent, Brushes.Red, Brushes.Red)

            ' Fixed length: the bar spans x±20, and the shaft spans y±20.
            L = 40

            Dim d2dP = New D2DPoint(x - L / 2, y, TextP1)
            Dim d2dPx = New D2DPoint(x + L / 2, y, TextP1)

            Dim d2dL As New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid

            ' The endpoint flags are set after the line is built, on the same point objects the
            ' line was given.
            d2dP.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True
            mShapes.Add(d2dL)

            d2dP = New D2DPoint(x, y - L / 2, TextP1)
            d2dPx = New D2DPoint(x, y, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dP.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            ' Upper arrowhead. From the tip at (x, y−20) the barbs reach (x∓6.67, y−13.33).
            d2dP = New D2DPoint(x, y - L / 2, TextP1)
            d2dPx = New D2DPoint(x - L / 6, y - L / 2 + L / 6, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dP.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            d2dP = New D2DPoint(x, y - L / 2, TextP1)
            d2dPx = New D2DPoint(x + L / 6, y - L / 2 + L / 6, TextP1)
            d2dP.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True
            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            ' Lower shaft from (x, y+20) back to the centre.
            d2dP = New D2DPoint(x, y + L / 2, TextP1)
            d2dPx = New D2DPoint(x, y, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dP.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

            d2dP = New D2DPoint(x, y + L / 2, TextP1)
            d2dPx = New D2DPoint(x - L / 6, y + L / 2 - L / 6, TextP1)
            d2dP.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True
            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            ' This barb also sets doNotDrawPoints on the line itself, in addition to its
            ' endpoints.
            d2dL.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True

            d2dL.Id = guid
            mShapes.Add(d2dL)

            ' The last barb completes the lower head at (x+6.67, y+13.33) and takes the same guid
            ' as the other lines.
            d2dP = New D2DPoint(x, y + L / 2, TextP1)
            d2dPx = New D2DPoint(x + L / 6, y + L / 2 - L / 6, TextP1)

            d2dL = New D2DLine(d2dP, d2dPx, TextP1)
            d2dL.PenWidth = 15
            d2dL.Sensibile = True
            d2dP.doNotDrawPoints = True
            d2dPx.doNotDrawPoints = True
            d2dL.Id = guid
            mShapes.Add(d2dL)

        End Sub


    End Class

End Namespace
