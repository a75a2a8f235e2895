' Builds a dashed line between two points, with a bar at each end inset 50 units along the line, a
' closed triangle at each bar tip and, when Testo is not empty, its first word beside each
' triangle. The vector (vx, vy) sets the direction of bars, triangles and text, and inverti picks
' which side they point to. Both triangles and the shape take GUID as Id.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common

Namespace TERMOLOG.IG.XCad
Public Class drawPianoDiTaglio
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape
    Public Sub New(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal Testo As String, ByVal Colore As Color, ByVal Spessore As Single, ByVal GUID As String, ByVal inverti As Boolean, ByVal vx As Single, ByVal vy As Single, ByVal scala As Single)
        On Error Resume Next
        'linea tratteggiata
        Dim penLinea As New Pen(Colore, Spessore)
        penLinea.DashStyle = DashStyle.Dash
        ' Dash and gap are each 6 pen widths long.
        penLinea.DashPattern = New Single() {6, 6}
        Dim patLinea As New DesignPattern(penLinea, DesignPattern.GetDefaultPenSel, penLinea, Brushes.Black, Brushes.Black, Brushes.Black)
        Dim penLineaF As New Pen(Colore, Spessore)
        Dim patLineaF As New DesignPattern(penLineaF, DesignPattern.GetDefaultPenSel, penLineaF, Brushes.Black, Brushes.Black, Brushes.Black)
        Dim p1 As New D2DPoint(x1, y1, patLinea)
        Dim p2 As New D2DPoint(x2, y2, patLinea)
        Dim L As New D2DLine(p1, p2, patLinea)
        L.PenWidth = 15
        Me.mShapes.Add(L)
        'barre iniziale e finale
        Dim fator As Single = CSng(IIf(inverti, 1, -1))
        Dim A, vpx, vpy As Single
        Dim lx As Single = x2 - x1
        Dim ly As Single = y2 - y1
        ' Unit direction of the line for the inset; a zero-length line leaves lx and ly at 0, so
        ' no inset is applied.
        A = Math.Sqrt(Math.Pow(lx, 2) + Math.Pow(ly, 2))
        If A > 0 Then lx /= A : ly /= A
        vpx = vx
        vpy = vy
        x1 += lx * 50
        y1 += ly * 50
        x2 += -lx * 50
        y2 += -ly * 50
        ' lx and ly now hold (vx, vy) times 15, and each bar runs by (ly, -lx)·fator, a quarter
        ' turn of it. Example: the line (0,0)-(200,0) with vx=1, vy=0 and inverti true gives inset
        ' points (50,0) and (150,0) and bar tips (50,-15) and (150,-15).
        lx = vx
        ly = vy
        lx *= 15
        ly *= 15
        p1 = New D2DPoint(x1, y1, patLinea)
        p2 = New D2DPoint(x1 + ly * fator, y1 - lx * fator, patLinea)
        p1.doNotDrawPoints = True
        p2.doNotDrawPoints = True
        L = New D2DLine(p1, p2, patLineaF)
        L.Sensibile = False
        L.doNotDrawPoints = True

        Me.mShapes.Add(L)
        p1 = New D2DPoint(x2, y2, patLinea)
        p2 = New D2DPoint(x2 + ly * fator, y2 - lx * fator, patLinea)
        p1.doNotDrawPoints = True
        p2.doNotDrawPoints = True
        L = New D2DLine(p1, p2, patLineaF)
        L.Sensibile = False
        L.doNotDrawPoints = True

        Me.mShapes.Add(L)
        ' The working ends move to the bar tips, where the triangles and text are anchored.
        x1 += ly * fator
        y1 -= lx * fator
        x2 += ly * fator
        y2 -= lx * fator

        Dim pllst As List(Of D2DPoint)
        Dim pl As D2DPolyLine
        Dim dimX As Single = 5
        Dim dimY As Single = 5

        ' The base runs from tip + 5·(vx, vy) to tip - 5·(vx, vy) and the apex is at tip + 5·(vy,
        ' -vx)·fator, with the first point repeated to close it. In the example this gives
        ' (55,-15), (45,-15) and (50,-20).
        pllst = New List(Of D2DPoint)
        pllst.Add(New D2DPoint(x1 + vx * dimX, y1 + vy * dimX, patLineaF))
        pllst.Add(New D2DPoint(x1 - vx * dimX, y1 - vy * dimX, patLineaF))
        pllst.Add(New D2DPoint(x1 + vy * dimY * fator, y1 - vx * dimY * fator, patLineaF))
        pllst.Add(pllst(0))

        pl = New D2DPolyLine(pllst, patLineaF)
        pl.doNotDrawPoints = True
        pl.Id = GUID
        Me.mShapes.Add(pl)
        pllst = New List(Of D2DPoint)
        pllst.Add(New D2DPoint(x2 + vx * dimX, y2 + vy * dimX, patLineaF))
        pllst.Add(New D2DPoint(x2 - vx * dimX, y2 - vy * dimX, patLineaF))
        ' vpx and vpy equal vx and vy, so this triangle is built the same way as the first.
        pllst.Add(New D2DPoint(x2 + vpy * dimY * fator, y2 - vpx * dimY * fator, patLineaF))
        pllst.Add(pllst(0))

        pl = New D2DPolyLine(pllst, patLineaF)
        pl.doNotDrawPoints = True
        pl.Id = GUID
        Me.mShapes.Add(pl)

        'testata
        If Testo <> "" Then
            ' The text keeps only what precedes the first space and sits at each triangle apex. It
            ' uses the names font of DrawDeformer at scale 100, which rebuilds that Shared font if
            ' the cached height differs by more than 0.1 mm.
            Testo = Testo.Split(" "c)(0)
            Dim PatTesto As DesignPattern = New DesignPattern(penLineaF, penLineaF, penLineaF, Brushes.Black, Brushes.Black, Brushes.Black)
            Dim p As New D2DPoint(x1 + vy * dimY * fator, y1 - vx * dimY * fator, patLineaF)
            Dim FileString As StringFormat = New StringFormat
            If inverti Then FileString.LineAlignment = StringAlignment.Far
            FileString.Alignment = StringAlignment.Center
            Dim Txt As New D2DText(Testo, TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(100), p, FileString, PatTesto)
            Me.mShapes.Add(Txt)

            Dim Teta As Single
            ' Rotation follows the angle of (vx, vy) with the same Atan rule as
            ' DrawDeformer.Disegna; in the example it is 0 and the text stays unrotated.
            If vx <> 0 Then
                Teta = CSng(Math.Atan(vy / vx) * 180 / Math.PI)
            Else
                Teta = 90 * Math.Sign(vy)
            End If

            If Teta <> 0 Then
                Dim T As New RotationFromPoint(Teta, p.X, p.Y, nmDesigner2DStatus.e2DSelected, 0)
                Txt.ApplyTransformation(T)
            End If

            p = New D2DPoint(x2 + vy * dimY * fator, y2 - vx * dimY * fator, patLineaF)
            Txt = New D2DText(Testo, TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(100), p, FileString, PatTesto)
            Me.mShapes.Add(Txt)

            If Teta <> 0 Then
                Dim T As New RotationFromPoint(Teta, p.X, p.Y, nmDesigner2DStatus.e2DSelected, 0)
                Txt.ApplyTransformation(T)
            End If
        End If
        Me.Id = GUID
    End Sub
End Class
End Namespace
