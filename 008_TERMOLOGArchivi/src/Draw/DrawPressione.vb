' Draws two polylines, one for vapour pressure and one for saturation pressure, across a stack of
' wall layers onto a Graphics surface. Layer thickness advances one axis and pressure sets the
' position on the other, either with layers laid left to right or top to bottom. Disegna reads the
' pressure bounds and each layer's pressures, then writes the computed box and endpoint pressures
' back onto every Strato. The pressure bounds and the layer pressures must therefore be set before
' Disegna is called.
Namespace Draw

    Public Class DrawPressione

        Public Property ColoreVap As Color = Color.Green
        Public Property ColoreSat As Color = Color.Red

        Public Property spessoreSat As Single = 2
        Public Property spessoreVap As Single = 2

        Public Property TipoLineaSat As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
        Public Property TipoLineaVap As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid

        ''' <summary>
        ''' Layers in drawing order: index 0 is drawn at the origin Ox0/Oy0 and each following layer
        ''' is placed after the previous one's thickness.
        ''' </summary>
        Public Property Strati As New List(Of Strato)

        Public Property TMax As Single
        Public Property TMin As Single

        ''' <summary>
        ''' These four bounds set the pressure scale: m divides H by the larger of the two pressure
        ''' ranges, and the last layer ends at PVapMin and PSatMin.
        ''' </summary>
        Public Property PVapMax As Single
        Public Property PVapMin As Single
        Public Property PSatMax As Single
        Public Property PSatMin As Single

        Public Property TicOnT As Single = 1

        ''' <summary>
        ''' Reverses the list in place, so the layer drawn at the origin becomes the former last
        ''' one.
        ''' </summary>
        Public Sub InvertiStrati()
            Strati.Reverse()
        End Sub

        ''' <summary>
        ''' Scala converts millimetres of thickness to drawing units, and H is the span that the
        ''' pressure scale fills. Single values passed to the Point constructor are converted to
        ''' Integer, so every endpoint is rounded to whole units.
        ''' </summary>
        Sub Disegna(ByVal Contesto As Graphics, ByVal Ox0 As Single, ByVal Oy0 As Single, ByVal H As Single, ByVal Scala As Single, ByVal orizzontale As Boolean)
            ' Any runtime error in the body resumes at the next statement instead of reaching the
            ' caller.
            On Error Resume Next

            ' With no layers there is nothing to index, and with Scala = 0 the tick length below
            ' would divide by zero.
            If Strati.Count = 0 Or Scala = 0 Then Exit Sub
            Contesto.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Dim Pt1 As Point, Pt2 As Point
            Dim X1 As Single, Y1 As Single, X2 As Single, Y2 As Single
            Dim K As Single ' fattore base di con H in mm e la scala delle pressioni
            Dim m As Single
            Dim L As Single
            ' Because it is divided by Scala here and multiplied by Scala when used, every tick is
            ' H/30 long; for example H = 90 gives ticks of 3 units.
            Dim h1 As Single = H / 30 / Scala   ' lunghezza dei tic espressi in mm
            If PSatMax > 4000 Then L = 4500 Else L = 2500

            L = Math.Max(PSatMax, PSatMax)
            ' K maps a pressure to an offset below Oy0, with L at the top. For example, H = 100,
            ' PSatMax = 2000 and a lowest minimum of 500 give K ≈ 0.0667, so a layer at 1400
            ' starts 600 × 0.0667 = 40 units down.
            K = H / (L - Math.Min(PVapMin, PSatMin))
            Dim p As New Pen(ColoreVap, spessoreVap)
            If Not orizzontale Then
                ' m converts a pressure drop into a distance along the pressure axis: the drop
                ' between adjacent layers times m is the step of each segment.
                m = H / Math.Max(PVapMax - PVapMin, PSatMax - PSatMin)
                X1 = Ox0
                Y1 = Oy0 + (L - Strati(0).PressioneVapore) * K
                Pt1 = New Point(Ox0, Y1)
                ' Short horizontal tick pointing left from the start of the vapour line.
                Pt2 = New Point(Ox0 - h1 * Scala, Y1)
                Contesto.DrawLine(p, Pt1, Pt2)
                For I As Integer = 0 To Strati.Count - 2
                    Strati(I).x1 = X1
                    Strati(I).x2 = X1 + Strati(I).SpessoreInmm * Scala
                    Strati(I).y1 = Y1
                    ' In this orientation each layer's box spans its thickness horizontally and H
                    ' vertically from the height where its line starts.
                    Strati(I).y2 = Y1 + H
                    Strati(I).Pv1 = Strati(I).PressioneVapore
                    Strati(I).Pv2 = Strati(I + 1).PressioneVapore
                    Strati(I).Ps1 = Strati(I).PressioneSaturazione
                    Strati(I).Ps2 = Strati(I + 1).PressioneSaturazione
                    ' A positive drop (pressure falling into the next layer) moves the line
                    ' downward by m × drop.
                    Y2 = Strati(I).PressioneVapore - Strati(I + 1).PressioneVapore
                    Pt1 = New Point(X1, Y1)
                    Pt2 = New Point(X1 + Strati(I).SpessoreInmm * Scala, Y1 + m * Y2)
                    Contesto.DrawLine(p, Pt1, Pt2)
                    Y1 += m * Y2
                    X1 = X1 + Strati(I).SpessoreInmm * Scala
                Next

                ' The last layer has no successor, so its far-side pressures are taken from
                ' PVapMin and PSatMin instead of from a next layer.
                Strati(Strati.Count - 1).x1 = X1
                Strati(Strati.Count - 1).x2 = X1 + Strati(Strati.Count - 1).SpessoreInmm * Scala
                Strati(Strati.Count - 1).y1 = Y1
                Strati(Strati.Count - 1).y2 = Y1 + H
                Strati(Strati.Count - 1).Pv1 = Strati(Strati.Count - 1).PressioneVapore
                Strati(Strati.Count - 1).Pv2 = PVapMin
                Strati(Strati.Count - 1).Ps1 = Strati(Strati.Count - 1).PressioneSaturazione
                Strati(Strati.Count - 1).Ps2 = PSatMin

                Y2 = Strati(Strati.Count - 1).PressioneVapore - PVapMin
                Pt1 = New Point(X1, Y1)
                Pt2 = New Point(X1 + Strati(Strati.Count - 1).SpessoreInmm * Scala, Y1 + m * Y2)
                X1 = X1 + Strati(Strati.Count - 1).SpessoreInmm * Scala
                Pt1 = New Point(X1, Y1)
                ' Closing tick pointing right, drawn at the end x after all thicknesses have been
                ' added.
                Pt2 = New Point(X1 + h1 * Scala, Y1)
                Contesto.DrawLine(p, Pt1, Pt2)

                '----------------------------------------------------------------
                p = New Pen(ColoreSat, spessoreSat)
                X1 = Ox0
                ' The saturation line restarts from the origin with the same scale, so both curves
                ' share axes.
                Y1 = Oy0 + (L - Strati(0).PressioneSaturazione) * K
                Pt1 = New Point(Ox0, Y1)
                Pt2 = New Point(Ox0 - h1 * Scala, Y1)
                Contesto.DrawLine(p, Pt1, Pt2)
                For I As Integer = 0 To Strati.Count - 2
                    Y2 = Strati(I).PressioneSaturazione - Strati(I + 1).PressioneSaturazione
                    Pt1 = New Point(X1, Y1)
                    Pt2 = New Point(X1 + Strati(I).SpessoreInmm * Scala, Y1 + m * Y2)
                    Contesto.DrawLine(p, Pt1, Pt2)
                    Y1 += m * Y2
                    X1 = X1 + Strati(I).SpessoreInmm * Scala
                Next

                Y2 = Strati(Strati.Count - 1).PressioneSaturazione - PSatMin

                Pt1 = New Point(X1, Y1)
                Pt2 = New Point(X1 + Strati(Strati.Count - 1).SpessoreInmm * Scala, Y1 + m * Y2)
                X1 = X1 + Strati(Strati.Count - 1).SpessoreInmm * Scala

                Pt1 = New Point(X1, Y1)
                Pt2 = New Point(X1 + h1 * Scala, Y1)
                Contesto.DrawLine(p, Pt1, Pt2)
            Else '---------------------------------------------------------------------------------------------

                ' In the horizontal layout the axes swap: pressure sets x and thickness advances y
                ' downward.
                m = H / Math.Max(PVapMax - PVapMin, PSatMax - PSatMin)
                ' The start x here is scaled with m rather than K, measured from L.
                X1 = Ox0 + (L - Strati(0).PressioneVapore) * m
                Y1 = Oy0
                Pt1 = New Point(X1, Y1 - h1 * Scala)
                Pt2 = New Point(X1, Y1)
                Contesto.DrawLine(p, Pt1, Pt2)
                For I As Integer = 0 To Strati.Count - 2
                    Strati(I).x1 = X1
                    ' Each box spans H horizontally from the line's start x and the layer
                    ' thickness vertically.
                    Strati(I).x2 = X1 + H
                    Strati(I).y1 = Y1
                    Strati(I).y2 = Y1 + Strati(I).SpessoreInmm * Scala
                    Strati(I).Pv1 = Strati(I).PressioneVapore
                    Strati(I).Pv2 = Strati(I + 1).PressioneVapore
                    Strati(I).Ps1 = Strati(I).PressioneSaturazione
                    Strati(I).Ps2 = Strati(I + 1).PressioneSaturazione
                    Y2 = Strati(I).PressioneVapore - Strati(I + 1).PressioneVapore
                    Pt1 = New Point(X1, Y1)
                    ' Each segment moves right by m × pressure drop and down by the scaled
                    ' thickness.
                    Pt2 = New Point(X1 + m * Y2, Y1 + Strati(I).SpessoreInmm * Scala)
                    Contesto.DrawLine(p, Pt1, Pt2)
                    X1 += m * Y2
                    Y1 += Strati(I).SpessoreInmm * Scala
                Next

                Strati(Strati.Count - 1).x1 = X1
                Strati(Strati.Count - 1).x2 = X1 + H
                Strati(Strati.Count - 1).y1 = Y1
                Strati(Strati.Count - 1).y2 = Y1 + Strati(Strati.Count - 1).SpessoreInmm * Scala
                Strati(Strati.Count - 1).Pv1 = Strati(Strati.Count - 1).PressioneVapore
                Strati(Strati.Count - 1).Pv2 = PVapMin
                Strati(Strati.Count - 1).Ps1 = Strati(Strati.Count - 1).PressioneSaturazione
                Strati(Strati.Count - 1).Ps2 = PSatMin

                Y2 = Strati(Strati.Count - 1).PressioneVapore - PVapMin
                Pt1 = New Point(X1, Y1)
                Pt2 = New Point(X1 + m * Y2, Y1 + Strati(Strati.Count - 1).SpessoreInmm * Scala)
                Y1 += Strati(Strati.Count - 1).SpessoreInmm * Scala

                Pt1 = New Point(X1, Y1)
                ' Closing tick pointing downward at the bottom edge reached after the last layer's
                ' thickness.
                Pt2 = New Point(X1, Y1 + h1 * Scala)
                Contesto.DrawLine(p, Pt1, Pt2)

                '----------------------------------------------------------------

                p = New Pen(ColoreSat, spessoreSat)
                ' In this branch the saturation pen also takes the dash style from TipoLineaSat.
                p.DashStyle = TipoLineaSat

                X1 = Ox0 + (L - Strati(0).PressioneSaturazione) * m
                Y1 = Oy0
                Pt1 = New Point(X1, Y1 - h1 * Scala)
                Pt2 = New Point(X1, Y1)
                Contesto.DrawLine(p, Pt1, Pt2)
                For I As Integer = 0 To Strati.Count - 2
                    Y2 = Strati(I).PressioneSaturazione - Strati(I + 1).PressioneSaturazione
                    Pt1 = New Point(X1, Y1)
                    Pt2 = New Point(X1 + m * Y2, Y1 + Strati(I).SpessoreInmm * Scala)
                    Contesto.DrawLine(p, Pt1, Pt2)
                    X1 += m * Y2
                    Y1 += Strati(I).SpessoreInmm * Scala
                Next

                Y2 = Strati(Strati.Count - 1).PressioneSaturazione - PSatMin
                Pt1 = New Point(X1, Y1)
                Pt2 = New Point(X1 + m * Y2, Y1 + Strati(Strati.Count - 1).SpessoreInmm * Scala)
                Y1 += Strati(Strati.Count - 1).SpessoreInmm * Scala

                Pt1 = New Point(X1, Y1)
                Pt2 = New Point(X1, Y1 + h1 * Scala)
                Contesto.DrawLine(p, Pt1, Pt2)
            End If
            p.Dispose()
        End Sub

        ''' <summary>
        ''' One wall layer: the input temperature, thickness and pressures, plus the box and
        ''' endpoint pressures that Disegna writes on each call.
        ''' </summary>
        Public Class Strato
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Only temperature and thickness are set here; both pressures keep their default of
            ''' zero until assigned.
            ''' </summary>
            Public Sub New(ByVal T As Single, Spessore As Single)
                Temperatura = T
                SpessoreInmm = Spessore
            End Sub

            Public Property Temperatura As Single
            Public Property PressioneVapore As Single
            Public Property PressioneSaturazione As Single
            Public Property SpessoreInmm As Single
            Public Property Nome As String
            ''' <summary>
            ''' Pv1/Pv2 and Ps1/Ps2 hold the pressures at the start and end of the layer. x1, y1, x2
            ''' and y2 hold its box corners in drawing units and are overwritten on every Disegna
            ''' call.
            ''' </summary>
            Public Property Pv1 As Single
            Public Property Pv2 As Single
            Public Property Ps1 As Single
            Public Property Ps2 As Single
            Public Property x1 As Single
            Public Property y1 As Single
            Public Property x2 As Single
            Public Property y2 As Single
        End Class


    End Class
End Namespace
