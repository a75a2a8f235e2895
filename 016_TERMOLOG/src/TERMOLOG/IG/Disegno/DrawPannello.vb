' Builds a panel drawing as a composite Shape by filling the inherited mShapes list with
' polylines, markers and an optional label. Both Disegna overloads map model points to drawing
' coordinates as (ox + scala·X, oy − scala·Y), which flips the Y axis. They track the smallest X
' and Y for the label position and call DrawImpianto.DisegnaIN to mark where a path starts. The
' first overload draws one outline that is neither printed nor exported. The second draws a solid
' supply pipe and a dashed return pipe that joins the supply's last point.
Imports System.Drawing.Drawing2D
Imports WW.Math
Imports Bralerex.XCAD2D.D2D


Namespace TERMOLOG.IG.Disegno
Public Class DrawPannello
    Inherits XCAD2D.D2D.Entities.Shape

    Public Property spessore As Single
    Public Property spessoreLinea As Single
    Public Property Colore As Color
    Public Property ColoreFill As Color
    ''' <summary>
    ''' Only HatchStyle.Shingle selects a solid ColoreFill brush. Any other value gives a
    ''' transparent fill in the outline overload and a hatch pattern in the pipe overload.
    ''' </summary>
    Public Property TipoFill As Drawing.Drawing2D.HatchStyle
    Public Property Font As Font

    Public Sub New()
        ' pannelli
        Me.Font = New Font("Arial", 10)
        Colore = Color.Black
        Me.spessore = 1
        Me.spessoreLinea = 1
    End Sub

    Public Sub Disegna(ByVal ox As Single, ByVal oy As Single, ByVal scala As Single, punti As List(Of System.Drawing.PointF), Optional ByVal Testo As String = "", Optional ByVal Chiuso As Boolean = False)
        On Error Resume Next

        Dim pn = New Pen(Colore, Me.spessoreLinea)
        Dim pnsel = New Pen(Color.Black, 2)
        Dim br As Brush
        If TipoFill = Drawing.Drawing2D.HatchStyle.Shingle Then
            br = New SolidBrush(ColoreFill)
        Else
            br = New SolidBrush(Color.Transparent)
        End If

        Dim pnPPall = New XCAD2D.D2D.Entities.DesignPattern(pn, pnsel, pn, Brushes.Transparent, Brushes.Transparent, br)
        Dim newPoly As XCAD2D.D2D.Entities.D2DPolyLine

        Dim pMinX As Single = Single.MaxValue
        Dim pMinY As Single = Single.MaxValue
        Dim pMaxX As Single = Single.MinValue
        Dim pMaxY As Single = Single.MinValue
        Dim listPoints As List(Of XCAD2D.D2D.Entities.D2DPoint) = New List(Of XCAD2D.D2D.Entities.D2DPoint)
        For Each punto In punti
            ' Example: ox 100, oy 200, scala 2 and point (10, 5) map to (120, 190). The bounds
            ' below use the same mapped values.
            listPoints.Add(New XCAD2D.D2D.Entities.D2DPoint(ox + scala * punto.X, oy - scala * punto.Y, pnPPall))
            pMinX = Math.Min(pMinX, ox + scala * punto.X)
            pMinY = Math.Min(pMinY, oy - scala * punto.Y)
            pMaxX = Math.Max(pMaxX, ox + scala * punto.X)
            pMaxY = Math.Max(pMaxY, oy - scala * punto.Y)
        Next

        ' Repeats the first point at the end, so the path returns to its start even when Chiuso
        ' leaves the polyline open.
        listPoints.Add(listPoints(0))
        ' creo il nuovo Polyline
        Dim pnPPall1 = New XCAD2D.D2D.Entities.DesignPattern(pn, pn, pn, br, br, br)
        newPoly = New XCAD2D.D2D.Entities.D2DPolyLine(listPoints, pnPPall1)
        newPoly.Closed = Chiuso
        ' Flagged so that printing and export skip this outline.
        newPoly.DoNotPrint = True
        newPoly.DoNotExport = True

        mShapes.Add(newPoly)

        Dim a, b As Single


        ' creo la linea che evidenzia il punto di attacco 
        Dim sideline = New XCAD2D.D2D.Entities.D2DLine(New XCAD2D.D2D.Entities.D2DPoint(ox + scala * punti(0).X, oy - scala * punti(0).Y, pnPPall),
        New XCAD2D.D2D.Entities.D2DPoint(ox + scala * punti(0).X + b, oy - scala * punti(0).Y - a, pnPPall), pnPPall)
        sideline.LeftPoint.Visible = False
        sideline.RightPoint.Visible = False
        mShapes.Add(sideline)

        ' Places the diamond marker at the panel's first point, the left end of the line. At small
        ' scales DisegnaIN draws nothing.
        Call DrawImpianto.DisegnaIN(Me, sideline.LeftPoint.X, sideline.LeftPoint.Y, pnPPall, scala)

        If Testo <> "" Then
            Dim pnPPall2 = New XCAD2D.D2D.Entities.DesignPattern(Pens.RoyalBlue, pnsel, pn, Brushes.RoyalBlue, Brushes.Transparent, br)
            Dim punto2 As XCAD2D.D2D.Entities.D2DPoint
            Dim sFormat = New StringFormat()
            Dim txt As XCAD2D.D2D.Entities.D2DText

            ' The label anchors at the smallest mapped X and Y of the points, which is a corner of
            ' their bounding box.
            punto2 = New XCAD2D.D2D.Entities.D2DPoint(pMinX, pMinY, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            txt = New XCAD2D.D2D.Entities.D2DText(Testo, Me.Font, punto2, sFormat, pnPPall2)
            mShapes.Add(txt)
        End If

    End Sub


    ''' <summary>
    ''' An empty supply list skips the supply polyline and its marker. The return block reads the
    ''' supply's last point, so a non-empty puntiTuboRit relies on puntiTubo having points.
    ''' </summary>
    Public Sub Disegna(ByVal ox As Single, ByVal oy As Single, ByVal scala As Single, puntiTubo As List(Of Point2D), puntiTuboRit As List(Of Point2D), Optional ByVal Testo As String = "")
        On Error Resume Next

        Dim penTubo = New Pen(Colore, Me.spessoreLinea)
        Dim penTuboRit = New Pen(Colore, Me.spessoreLinea)
        ' The return pipe is dashed, 8 units drawn and 4 units gap; GDI+ scales these by the pen
        ' width.
        penTuboRit.DashStyle = Drawing2D.DashStyle.Dash
        penTuboRit.DashPattern = New Single() {8.0F, 4.0F}

        Dim br As Brush
        If TipoFill = Drawing.Drawing2D.HatchStyle.Shingle Then
            br = New SolidBrush(ColoreFill)
        Else
            ' The hatch draws ColoreFill lines over a transparent background.
            br = New HatchBrush(TipoFill,
            ColoreFill, Color.Transparent)
        End If
        Dim pnPPall = New XCAD2D.D2D.Entities.DesignPattern(penTubo, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel, penTubo, br, br, br)
        Dim a, b As Single

        Dim pMinX As Single = Single.MaxValue
        Dim pMinY As Single = Single.MaxValue
        Dim pMaxX As Single = Single.MinValue
        Dim pMaxY As Single = Single.MinValue

        Dim listPoints As List(Of XCAD2D.D2D.Entities.D2DPoint) = New List(Of XCAD2D.D2D.Entities.D2DPoint)
        If puntiTubo.Count > 0 Then


        For Each punto In puntiTubo
            listPoints.Add(New XCAD2D.D2D.Entities.D2DPoint(ox + scala * punto.X, oy - scala * punto.Y, pnPPall))
            ' Tag "" marks supply points and return points get "R". Each polyline carries the same
            ' tag as its points.
            listPoints(listPoints.Count - 1).Tag = ""
            pMinX = Math.Min(pMinX, ox + scala * punto.X)
            pMinY = Math.Min(pMinY, oy - scala * punto.Y)
            pMaxX = Math.Max(pMaxX, ox + scala * punto.X)
            pMaxY = Math.Max(pMaxY, oy - scala * punto.Y)
        Next

        Dim pnPPall1 = New XCAD2D.D2D.Entities.DesignPattern(penTubo, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel, penTubo, br, br, br)
        Dim newPoly = New XCAD2D.D2D.Entities.D2DPolyLine(listPoints, pnPPall1)
        newPoly.PenWidth = 15
        newPoly.Closed = False
        newPoly.Tag = ""
        mShapes.Add(newPoly)


        a = ox + scala * puntiTubo(0).X
        b = oy - scala * puntiTubo(0).Y
        Call DrawImpianto.DisegnaIN(Me, a, b, pnPPall, scala)
        End If
        If puntiTuboRit.Count > 0 Then
            listPoints = New List(Of XCAD2D.D2D.Entities.D2DPoint)

        For Each punto In puntiTuboRit
            listPoints.Add(New XCAD2D.D2D.Entities.D2DPoint(ox + scala * punto.X, oy - scala * punto.Y, pnPPall))

            listPoints(listPoints.Count - 1).Tag = "R"
            pMinX = Math.Min(pMinX, ox + scala * punto.X)
            pMinY = Math.Min(pMinY, oy - scala * punto.Y)
            pMaxX = Math.Max(pMaxX, ox + scala * punto.X)
            pMaxY = Math.Max(pMaxY, oy - scala * punto.Y)
        Next
            ' Appends the supply's last point, so the dashed return ends where the supply ends and
            ' the two paths join.
            listPoints.Add(New XCAD2D.D2D.Entities.D2DPoint(ox + scala * puntiTubo(puntiTubo.Count - 1).X, oy - scala * puntiTubo(puntiTubo.Count - 1).Y, pnPPall))
            listPoints(listPoints.Count - 1).Tag = "R"

            ' creo il nuovo Polyline
            Dim pnPPall2 = New XCAD2D.D2D.Entities.DesignPattern(penTuboRit, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel, penTuboRit, br, br, br)
            Dim newPoly = New XCAD2D.D2D.Entities.D2DPolyLine(listPoints, pnPPall2)
        newPoly.PenWidth = 15
        newPoly.Closed = False
        newPoly.Tag = "R"
        mShapes.Add(newPoly)

        a = ox + scala * puntiTuboRit(0).X
        b = oy - scala * puntiTuboRit(0).Y
            ' Marks the start of the return path with the same diamond used for the supply.
            Call DrawImpianto.DisegnaIN(Me, a, b, pnPPall, scala)
        End If


        If Testo <> "" Then
            Dim punto2 As XCAD2D.D2D.Entities.D2DPoint
            Dim sFormat = New StringFormat()
            Dim txt As XCAD2D.D2D.Entities.D2DText

            ' The bounds include both supply and return points, so the label sits at the smallest
            ' X and Y over the whole pipe.
            punto2 = New XCAD2D.D2D.Entities.D2DPoint(pMinX, pMinY, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            txt = New XCAD2D.D2D.Entities.D2DText(Testo, Me.Font, punto2, sFormat, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            mShapes.Add(txt)
        End If

    End Sub

End Class

End Namespace
