' Builds the 2D shapes for a supply pipe and its text label, and gives fixed element sizes.
' DisegnaTuboAdduzione maps model points to screen points through an origin and a scale. It fills
' the shape with a polyline or spline, an optional dotted overlay and an optional coloured dot,
' then rotates everything and rebuilds the port list from the first base shape. Through xt, yt and
' angolo it also returns the midpoint and angle of the longest segment, matching the parameters of
' the same name in Disegna_Testo. Both drawing methods use On Error Resume Next, so a failing
' statement is skipped and the next one runs.
Imports System.Drawing.Drawing2D
Imports Termolog.Archivi
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common

Namespace TERMOLOG.IG.Disegno
Partial Public Class DrawImpianto

    Public Sub DisegnaTuboAdduzione(oggetton As Shape, fi As Single, ScegliColore As Color, spessoreLinea As Single, pTubiSpline As Boolean, id As String, Ghost As Boolean, p_Rotazione As Single, ByRef Porte As List(Of clPorta), ox As Single, oy As Single, punti As List(Of PointF), scala As Single, oxz As Single, oyz As Single, bollino As clClasseBase.E_BOLLINO, ByRef xt As Single, ByRef yt As Single, ByRef angolo As Single, Optional ritorno As Boolean = False, Optional MandataRitorno As Boolean = False)
        On Error Resume Next
        oggetton.Id = id
        Dim SpessoreTmp As Single = spessoreLinea
        ' The width comes from the diameter fi divided by 1000, times the scale; if the result is
        ' under 1 the passed width is kept. For example, fi 50 at scale 40 gives 2.0, but fi 20 at
        ' scale 40 gives 0.8, so the caller's width is used.
        spessoreLinea = fi / 1000
        spessoreLinea = spessoreLinea * scala
        If spessoreLinea < 1 Then
            spessoreLinea = SpessoreTmp
        End If
        Dim pen As Pen = New Pen(ScegliColore, spessoreLinea)
        ' The selection pen is 2 units wider so the highlight shows around the normal stroke.
        Dim penSel As Pen = New Pen(DesignPattern.GetSelColor(), spessoreLinea + 2)
        pen.Alignment = PenAlignment.Center
        pen.LineJoin = LineJoin.Round
        penSel.Alignment = PenAlignment.Center
        penSel.LineJoin = LineJoin.MiterClipped
        'Coloro di blu il ramo che torna indietro
        If ritorno Then pen.Color = Color.Blue
        Dim DesignCorrente As DesignPattern = New DesignPattern(pen, penSel, pen, Brushes.Black, DesignPattern.GetDefaultBrushSel, DesignPattern.GetDefaultBrushSel)
        Dim PuntiBase As List(Of D2DPoint) = New List(Of D2DPoint)
        Dim MaxLunghezzaSegmento As Single = Single.MinValue
        ' Each model point maps to screen as x = ox + scala*X and y = oy - scala*Y; Y is negated
        ' because screen y grows downward.
        For c As Integer = 0 To punti.Count - 1
            Dim pPunto As PointF = punti.Item(c)
            PuntiBase.Add(New D2DPoint(ox + scala * pPunto.X, oy - scala * pPunto.Y, DesignCorrente))
            Dim LunghezzaSegmento As Single
            If c < punti.Count - 1 Then
                ' The squared length is enough to compare segments, so no square root is taken.
                LunghezzaSegmento = Math.Pow(punti.Item(c + 1).X - punti.Item(c).X, 2) + Math.Pow(punti.Item(c + 1).Y - punti.Item(c).Y, 2)

            End If
            ' Because the test is strict, the first of several equal longest segments wins. On the
            ' last point LunghezzaSegmento is not reassigned and keeps its previous value, so it
            ' cannot exceed the maximum.
            If MaxLunghezzaSegmento < LunghezzaSegmento Then
                ' xt and yt are the midpoint of the longest segment in screen coordinates. For
                ' example, with model points (0,0) and (2,0), ox 100, oy 100 and scale 40, the
                ' midpoint is (140, 100).
                xt = ox + scala * (punti(c + 1).X + punti.Item(c).X) / 2
                yt = oy - scala * (punti(c + 1).Y + punti.Item(c).Y) / 2
                MaxLunghezzaSegmento = LunghezzaSegmento
                Dim lungX As Single = punti(c + 1).X - punti.Item(c).X
                Dim lungY As Single = punti(c + 1).Y - punti.Item(c).Y
                ' A vertical segment gives 90 or -90, following the sign of lungY. Otherwise the
                ' result is 90 plus the arctangent of lungX/lungY in degrees, folded into -90..90.
                ' A 45° rise gives 135, which folds to -45. A horizontal segment divides by zero,
                ' giving an arctangent of 90, so 180 folds to 0.
                If lungX = 0 Then
                    angolo = 90 * Math.Sign(lungY)
                Else
                    angolo = 90 - 180 * Math.Atan(lungX / (lungY)) / Math.PI
                    angolo = 90 + 180 * Math.Atan(lungX / (lungY)) / Math.PI
                End If
                If angolo > 90 Then angolo = angolo - 180
            End If
        Next
        ' The main tube is always added first, so BaseShapes(0) is this tube when the ports are
        ' rebuilt at the end.
        If Not pTubiSpline Then
            Dim addPolyLine As D2DPolyLine = New D2DPolyLine(PuntiBase, DesignCorrente)
            addPolyLine.PenWidth = 30
            addPolyLine.Closed = False
            addPolyLine.Id = id
            oggetton.BaseShapes.Add(addPolyLine)
        Else
            Dim AddSpline As D2DSpline = New D2DSpline(PuntiBase, DesignCorrente)
            AddSpline.Tensione = Tensione
            AddSpline.PenWidth = 30
            AddSpline.Closed = False
            AddSpline.Id = id
            oggetton.BaseShapes.Add(AddSpline)
        End If
        ' The dotted overlay is drawn only for the supply branch when MandataRitorno is set, and
        ' never for ghost drawings.
        If MandataRitorno And Not ritorno And Not Ghost Then
            Dim penG As Pen = New Pen(ScegliColore, 1)
            Dim penGSel As Pen = New Pen(DesignPattern.GetSelColor(), 1)
            penG.DashStyle = DashStyle.Dot
            penG.DashPattern = {5, 5}
            Dim DesignCorrenteG As DesignPattern = New DesignPattern(penG, Pens.Transparent, penGSel, Brushes.Black, Brushes.Transparent, DesignPattern.GetDefaultBrushSel)
            Dim PuntiBaseG As List(Of D2DPoint) = New List(Of D2DPoint)
            Dim DesignCorrenteInvisible As DesignPattern = New DesignPattern(Pens.Transparent, Pens.Transparent, penGSel, Brushes.Black, Brushes.Transparent, DesignPattern.GetDefaultBrushSel)
            For Each Punto As PointF In punti
                ' Overlay points are shifted by 0.01 model units before scaling so they do not sit
                ' exactly on the tube. They use a transparent design with point markers turned
                ' off.
                PuntiBaseG.Add(New D2DPoint(ox + scala * (Punto.X + 0.01), oy - scala * (Punto.Y + 0.01), DesignCorrenteInvisible))
                PuntiBaseG(PuntiBaseG.Count - 1).doNotDrawPoints = True
            Next
            If Not pTubiSpline Then
                Dim addPolyLine As D2DPolyLine = New D2DPolyLine(PuntiBaseG, DesignCorrenteG)
                addPolyLine.PenWidth = 1
                addPolyLine.Closed = False
                addPolyLine.Id = id
                ' The overlay is excluded from export, so only the main tube is written out.
                addPolyLine.DoNotExport = True
                oggetton.BaseShapes.Add(addPolyLine)
            Else
                Dim AddSpline As D2DSpline = New D2DSpline(PuntiBaseG, DesignCorrenteG)
                AddSpline.PenWidth = 1
                AddSpline.Tensione = Tensione
                AddSpline.Closed = False
                AddSpline.Id = id
                AddSpline.DoNotExport = True
                oggetton.BaseShapes.Add(AddSpline)
            End If
        End If
        ' The dot colour follows the enum: red for supply, blue for return, green for a meter.
        If bollino = clClasseBase.E_BOLLINO.No_Bollino Then

        Else
            Dim ColoreBollino As Color
            Select Case bollino
                Case clClasseBase.E_BOLLINO.Bollino_Mandata
                    ColoreBollino = Color.Red
                Case clClasseBase.E_BOLLINO.Bollino_Ritorno
                    ColoreBollino = Color.Blue
                Case clClasseBase.E_BOLLINO.Bollino_Contatore
                    ColoreBollino = Color.Green
            End Select
            Dim PenPallino As Pen = New Pen(ColoreBollino, 1)
            Dim PennelloPallino As SolidBrush = New SolidBrush(PenPallino.Color)
            Dim DesignCorrentePallino As DesignPattern = New DesignPattern(PenPallino, PenPallino, PenPallino, PennelloPallino, PennelloPallino, PennelloPallino)
            ' The dot sits at the midpoint of the first segment, which needs at least two points.
            DisegnaPallino(oggetton, ox + scala * (punti(0).X + punti(1).X) / 2, oy - scala * (punti(0).Y + punti(1).Y) / 2, DesignCorrentePallino, 4)
            ' The pen and brush are disposed once DisegnaPallino has been called with them.
            PenPallino.Dispose()
            PennelloPallino.Dispose()
        End If
        'Vedo alla fine se anche lui ha una rotazione
        If p_Rotazione <> 0 Then
            ' Every base shape, overlay and dot included, is rotated by p_Rotazione about the
            ' origin (ox, oy).
            For Each Shape As D2DShapeBase In oggetton.BaseShapes
                Dim rot As RotationFromPoint = New RotationFromPoint(p_Rotazione, ox, oy, nmDesigner2DStatus.Rotating, Nothing)
                Shape.ApplyTransformation(rot)
            Next
        End If
        ' The ports are rebuilt from the first base shape's points after rotation, so they follow
        ' the rotated tube.
        Porte.Clear()
        If TypeOf oggetton.BaseShapes.Item(0) Is D2DSpline Then
            For c As Integer = 0 To DirectCast(oggetton.BaseShapes.Item(0), D2DSpline).Points.Count - 1
                Dim dpd As clPorta = New clPorta
                ' This inverts the screen mapping using oxz and oyz. With oxz 100 and scale 40, a
                ' screen x of 180 gives back the model x (180-100)/40 = 2.
                dpd.x = (DirectCast(oggetton.BaseShapes.Item(0), D2DSpline).Points.Item(c).X - oxz) / scala
                dpd.y = -(DirectCast(oggetton.BaseShapes.Item(0), D2DSpline).Points.Item(c).Y - oyz) / scala
                Porte.Add(dpd)
                dpd = Nothing
            Next
        Else
            For c As Integer = 0 To DirectCast(oggetton.BaseShapes.Item(0), D2DPolyLine).Points.Count - 1
                Dim dpd As clPorta = New clPorta
                dpd.x = (DirectCast(oggetton.BaseShapes.Item(0), D2DPolyLine).Points.Item(c).X - oxz) / scala
                dpd.y = -(DirectCast(oggetton.BaseShapes.Item(0), D2DPolyLine).Points.Item(c).Y - oyz) / scala
                Porte.Add(dpd)
                dpd = Nothing
            Next
        End If
    End Sub

    Public Sub Disegna_Testo(ByRef oggetton As Shape, ScegliColore As Color, AllineaH As StringAlignment, AllineaV As StringAlignment, id As String, Ghost As Boolean, p_Rotazione As Single, ByRef Porte As List(Of clPorta), ox As Single, oy As Single, xt As Single, yt As Single, angolo As Single, scala As Single, oxz As Single, oyz As Single, Testo As String, fontC As Font, linea As Boolean, colorelinea As Color, spessorelinea As Single, tipolinea As DashStyle, ruota As Boolean)
        On Error Resume Next
        Dim passivo As Boolean
        ' The Passive flag of any existing shape is carried over before the ByRef shape is
        ' replaced by a new one.
        If Not oggetton Is Nothing Then passivo = oggetton.Passive
        oggetton = New Shape
        oggetton.Id = id
        oggetton.Passive = passivo
        Dim ColoreStandard As Color = ScegliColore
        If Ghost Then ColoreStandard = System.Drawing.Color.Gray
        If linea Then
            Dim lpen As Pen = New Pen(colorelinea, spessorelinea)
            lpen.DashStyle = tipolinea
            Dim lbrush As Brush = New SolidBrush(colorelinea)
            Dim DesignCorrenteLinea As DesignPattern = New DesignPattern(lpen, lpen, lpen, lbrush, lbrush, lbrush)
            ' The leader line runs from the text point toward (oxz, oyz), and each end is pulled
            ' inward by 0.05*scala along the unit direction. For example, from (0,0) to (100,0) at
            ' scale 40, the line spans (2,0) to (98,0). If the distance is zero, no offset is
            ' applied.
            Dim dx As Single = oxz - xt
            Dim dy As Single = oyz - yt
            Dim distanza As Single = Math.Sqrt((Math.Pow(dx, 2) + Math.Pow(dy, 2)))
            If distanza > 0 Then
                dx = dx / distanza
                dy = dy / distanza
                dx = dx * (0.05 * scala)
                dy = dy * (0.05 * scala)
            Else
                dx = 0
                dy = 0
            End If
            Dim Punto1 As D2DPoint = New D2DPoint(xt + dx, yt + dy, DesignCorrenteLinea)
            Dim Punto2 As D2DPoint = New D2DPoint(oxz - dx, oyz - dy, DesignCorrenteLinea)
            ' The "nr" id keeps these items out of the angolo rotation below.
            Punto1.Id = "nr"
            Punto2.Id = "nr"
            Dim LineaRiferimento As D2DLine = New D2DLine(Punto1, Punto2, DesignCorrenteLinea)
            LineaRiferimento.Id = "nr"
            oggetton.BaseShapes.Add(LineaRiferimento)
        End If
        ' This guard runs after the leader line, so a zero scale has already produced a zero
        ' offset there.
        If scala = 0 Then scala = 1
        Dim penS As Pen = New Pen(ScegliColore, 1)
        Dim brushS As SolidBrush = New SolidBrush(ScegliColore)
        Dim DesignCorrente As DesignPattern = New DesignPattern(penS, penS, penS, brushS, brushS, Brushes.Black)
        'Per sistemare il bug sulla finestratura
        Dim FontNormale As Font = New Font(fontC.FontFamily, fontC.Size * scala / 40, fontC.Style, fontC.Unit)
        Dim formato As StringFormat = New StringFormat
        Dim Punto As D2DPoint = New D2DPoint(xt, yt, DesignCorrente)
        Punto.Id = "nr"
        formato.Alignment = AllineaH
        formato.LineAlignment = AllineaV
        Dim TestoScritta As D2DText = New D2DText(Testo, FontNormale, Punto, formato, DesignCorrente)
        TestoScritta.Bordo = True
        TestoScritta.Id = id
        oggetton.BaseShapes.Add(TestoScritta)
        ' When ruota is set, the text alone is turned by p_Rotazione about its anchor (xt, yt).
        If ruota Then
            Dim rot As RotationFromPoint = New RotationFromPoint(p_Rotazione, xt, yt, nmDesigner2DStatus.Rotating, Nothing)
            TestoScritta.ApplyTransformation(rot)
        End If
        'Vedo alla fine se anche lui ha una rotazione

        If angolo <> 0 Then
            For Each Shape As D2DShapeBase In oggetton.BaseShapes
                If Shape.Id <> "nr" Then
                    Dim rot As RotationFromPoint = New RotationFromPoint(angolo, xt, yt, nmDesigner2DStatus.Rotating, Nothing)
                    Shape.ApplyTransformation(rot)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Restituisce dimensions elemennti 2D del disegno
    ''' </summary>
    ''' <param name="lElem">Larghezza elemento</param>
    ''' <param name="hElem">Altezza elemento</param>
    ''' <param name="lPorta">Larghezza Porta</param>
    ''' <param name="lunghImposta">Imposta lughezza elemento</param>
    ''' <remarks></remarks>
    Public Shared Sub GetDimensioneDisegno(ByRef lElem As Single, ByRef hElem As Single, ByRef lPorta As Single, lunghImposta As Single)

        ' The width and port width are fixed, and the height is half of lunghImposta when it is
        ' positive, otherwise 0.3. For example, 1.2 gives a height of 0.6.
        lElem = 0.06
        If lunghImposta > 0 Then
            hElem = lunghImposta / 2
        Else
            hElem = 0.3
        End If
        lPorta = 0

    End Sub
End Class
End Namespace
