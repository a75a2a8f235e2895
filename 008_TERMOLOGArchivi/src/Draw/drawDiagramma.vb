' Renders a diagram into a rectangle of a Graphics surface with GDI+. It draws the frame, gradient
' fills under each dispersion's point sets, grid lines with tick labels for both axes, the axis
' names, and finally the series lines. Disegna maps every data value through one linear transform
' built from Bounds() and the inset frame, which keeps fills, grid and lines aligned. The drawing
' order matters: fills are painted first so that grid and lines appear over them. ScriviTesto is
' the shared helper that writes every label.
Imports TERMOLOG.Archivi
Imports System

Imports System.Data.SqlServerCe
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.Elementi

Namespace Global.TERMOLOG.Archivi.Draw
''' <summary>
''' Adds the drawing routine to Diagramma and reads its Dispersioni, AsseX, AsseY, Grafica and
''' Bounds.
''' </summary>
Public Class drawDiagramma

    Inherits Diagramma

    Sub New()
    End Sub

#Region "Funzioni di disegno del Diagramma su Grafica"

    Public Sub Disegna(ByVal gr As Graphics, ByVal r As Rectangle)
        ' Under On Error Resume Next, a failing statement is skipped and drawing carries on with
        ' the next one, so the caller gets a partial diagram and sees no exception.
        On Error Resume Next
        Dim distSovraElementi As Single = 4  'En Line Things( Numbers in Axis ,Label Axis, PutBottom )
        Dim c As New Rectangle(r.Left, r.Top, r.Width, r.Height)
        ' Inflate(0, -20) leaves a 20 px band above and below the frame, and the lower band holds
        ' the tick labels and the X axis name. The height shrinks by 40: for example, 300 becomes
        ' 260 and the top moves down by 20.
        c.Inflate(0, -20)
        'CENTRO QUADRATURA
        Dim p As New Pen(Grafica.Colore, Grafica.Spessore)
        p.DashStyle = Grafica.Stile
        gr.DrawRectangle(p, c)

        ' A data x maps to orgx + (x - originals.Left) * kx, and a data y maps to orgy - (y -
        ' originals.Top) * ky, where orgy is the frame bottom. So originals.Top lands on the
        ' bottom edge and originals.Top + Height on the top edge. For example, with c.Left 10,
        ' c.Width 200, bounds Left 0 and Width 100, kx is 2 and x = 25 draws at 10 + 50 = 60.
        Dim orgx, orgy, kx, ky As Single
        Dim originals As RectangleF = Bounds()

        orgx = c.Left
        orgy = c.Top + c.Height
        kx = c.Width / originals.Width
        ky = c.Height / originals.Height



        ' A zero-height bounds makes ky infinite, so a fixed Y range of height 60 is used instead.
        If Single.IsInfinity(ky) Then
            ky = c.Height / 60
            originals = New RectangleF(originals.Left, 0, originals.Width, 60)
        End If
        ' A zero-width bounds gives an infinite kx, and setting it to 0 collapses every X onto the
        ' frame's left edge instead.
        If Single.IsInfinity(kx) Then
            kx = 0
        End If
        Dim frm As System.Drawing.StringFormat

        For Each dis As DispersioneXY In Dispersioni
            p.Dispose()
            p = New Pen(dis.Grafica.Colore, Grafica.Spessore)
            p.DashStyle = dis.Grafica.Stile
            ' The brush spans the whole frame vertically, from ColoreCampitura2 at the top to
            ' ColoreCampitura1 at the bottom. With factors 0, 0.5, 0.5, 1 at positions 0, 0.2,
            ' 0.8, 1, it reaches the middle colour by 20% of the height, holds it until 80%, then
            ' finishes the ramp.
            Dim br As New Drawing2D.LinearGradientBrush(c, dis.Grafica.ColoreCampitura2, dis.Grafica.ColoreCampitura1, LinearGradientMode.Vertical)
            Dim fc As New Drawing2D.Blend(4)
            fc.Factors = New Single() {0.0F, 0.5F, 0.5F, 1.0F}
            fc.Positions = New Single() {0.0F, 0.2F, 0.8F, 1.0F}
            br.Blend = fc
            ' Filla          Disegnare il pieno
            If dis.Filla Then
                Dim pa As New List(Of PointF)
                For ci = 1 To dis.Punti.Count - 1
                    pa.Clear()
                    If dis.Grafica.Campito Then
                        pa.Add(New PointF(orgx + (dis.Punti(ci).X - originals.Left) * kx, orgy))
                        pa.Add(New PointF(orgx + (dis.Punti(ci).X - originals.Left) * kx, orgy - (dis.Punti(ci).Y - originals.Top) * ky))
                        pa.Add(New PointF(orgx + (dis.Punti(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti(ci - 1).Y - originals.Top) * ky))
                        pa.Add(New PointF(orgx + (dis.Punti(ci - 1).X - originals.Left) * kx, orgy))
                        gr.FillPolygon(br, pa.ToArray)
                    End If
                Next
            End If
            ' Punti2, Punti3 and Punti4 are filled the same way under their own Filla flags, but
            ' all of them reuse this dispersion's brush and its Grafica.Campito, not Grafica2 to
            ' Grafica4.
            If dis.Filla2 Then
                Dim pa2 As New List(Of PointF)
                For ci = 1 To dis.Punti2.Count - 1
                    pa2.Clear()
                    If dis.Grafica.Campito Then
                        pa2.Add(New PointF(orgx + (dis.Punti2(ci).X - originals.Left) * kx, orgy))
                        pa2.Add(New PointF(orgx + (dis.Punti2(ci).X - originals.Left) * kx, orgy - (dis.Punti2(ci).Y - originals.Top) * ky))
                        pa2.Add(New PointF(orgx + (dis.Punti2(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti2(ci - 1).Y - originals.Top) * ky))
                        pa2.Add(New PointF(orgx + (dis.Punti2(ci - 1).X - originals.Left) * kx, orgy))
                        gr.FillPolygon(br, pa2.ToArray)
                    End If
                Next
            End If
            If dis.Filla3 Then
                Dim pa3 As New List(Of PointF)
                For ci = 1 To dis.Punti3.Count - 1
                    pa3.Clear()
                    If dis.Grafica.Campito Then
                        pa3.Add(New PointF(orgx + (dis.Punti3(ci).X - originals.Left) * kx, orgy))
                        pa3.Add(New PointF(orgx + (dis.Punti3(ci).X - originals.Left) * kx, orgy - (dis.Punti3(ci).Y - originals.Top) * ky))
                        pa3.Add(New PointF(orgx + (dis.Punti3(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti3(ci - 1).Y - originals.Top) * ky))
                        pa3.Add(New PointF(orgx + (dis.Punti3(ci - 1).X - originals.Left) * kx, orgy))
                        gr.FillPolygon(br, pa3.ToArray)
                    End If
                Next
            End If
            If dis.Filla4 Then
                Dim pa4 As New List(Of PointF)
                For ci = 1 To dis.Punti4.Count - 1
                    pa4.Clear()
                    If dis.Grafica.Campito Then
                        pa4.Add(New PointF(orgx + (dis.Punti4(ci).X - originals.Left) * kx, orgy))
                        pa4.Add(New PointF(orgx + (dis.Punti4(ci).X - originals.Left) * kx, orgy - (dis.Punti4(ci).Y - originals.Top) * ky))
                        pa4.Add(New PointF(orgx + (dis.Punti4(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti4(ci - 1).Y - originals.Top) * ky))
                        pa4.Add(New PointF(orgx + (dis.Punti4(ci - 1).X - originals.Left) * kx, orgy))
                        gr.FillPolygon(br, pa4.ToArray)
                    End If
                Next
            End If
            ' A new brush is built on every pass, so each one is released here before the next
            ' dispersion.
            br.Dispose()

        Next
        '*****************CENTRO QUADRATURA************

        'CENTRO lINEA dei Dati
        p.Dispose()
        p = New Pen(AsseX.Grafica.Colore, Grafica.Spessore)
        p.DashStyle = AsseX.Grafica.Stile

        ' Explicit DivisioniV values take priority: each Val1 gets a vertical grid line, with its
        ' text centred 4 px below the frame.
        If AsseX.DivisioniV.Count > 0 Then
            Dim frm1 As New System.Drawing.StringFormat
            frm1.Alignment = StringAlignment.Center
            For Each div As Asse.Valore In AsseX.DivisioniV
                gr.DrawLine(p, orgx + (div.Val1 - originals.Left) * kx, c.Top, orgx + (div.Val1 - originals.Left) * kx, c.Bottom)
                ScriviTesto(gr, div.ToString, AsseX.Grafica.Fonto, AsseX.Grafica.ColoreFont, orgx + (div.Val1 - originals.Left) * kx, c.Bottom + distSovraElementi, frm1)
            Next
        Else
            ' Otherwise Divisioni evenly spaced lines cover the bounds, both ends included, with a
            ' step of Width / (Divisioni - 1). For example, Left 0, Width 100 and Divisioni 5 give
            ' 0, 25, 50, 75 and 100. A value of 1 or less draws no grid, which also avoids
            ' dividing by zero.
            If AsseX.Divisioni > 1 Then
                Dim divisione As Single = originals.Left
                Dim frm1 As New System.Drawing.StringFormat
                frm1.Alignment = StringAlignment.Center
                For i = 1 To AsseX.Divisioni
                    gr.DrawLine(p, orgx + (divisione - originals.Left) * kx, c.Top, orgx + (divisione - originals.Left) * kx, c.Bottom)
                    ScriviTesto(gr, divisione.ToString(AsseX.Grafica.FormatoNumeri), AsseX.Grafica.Fonto, AsseX.Grafica.ColoreFont, orgx + (divisione - originals.Left) * kx, c.Bottom + distSovraElementi, frm1)
                    divisione += originals.Width / (AsseX.Divisioni - 1)
                Next
            End If
        End If
        frm = New System.Drawing.StringFormat
        frm.Alignment = StringAlignment.Far
        ' The axis name has its line breaks flattened to spaces and is right-aligned to the
        ' frame's right edge, 19 px below it, under the tick labels.
        ScriviTesto(gr, AsseX.Nome.Replace(vbNewLine, " "), AsseX.Grafica.Fonto, AsseX.Grafica.ColoreFont, c.Left + c.Width, c.Bottom + 10 + distSovraElementi + 5, frm)

        p.Dispose()
        p = New Pen(AsseY.Grafica.Colore, Grafica.Spessore)
        p.DashStyle = AsseY.Grafica.Stile

        ' The Y axis mirrors the X axis with horizontal lines. Its labels are right-aligned and
        ' vertically centred 4 px left of the frame, and evenly spaced lines start at
        ' originals.Top with a step of Height / (Divisioni - 1).
        If AsseY.DivisioniV.Count > 0 Then
            Dim frm1 As New System.Drawing.StringFormat
            frm1.Alignment = StringAlignment.Far
            frm1.LineAlignment = StringAlignment.Center
            For Each div As Asse.Valore In AsseY.DivisioniV
                gr.DrawLine(p, c.Left, orgy - (div.Val1 - originals.Top) * ky, c.Right, orgy - (div.Val1 - originals.Top) * ky)
                ScriviTesto(gr, div.ToString, AsseY.Grafica.Fonto, AsseY.Grafica.ColoreFont, c.Left - distSovraElementi, orgy - (div.Val1 - originals.Top) * ky, frm1)
            Next
        Else
            If AsseY.Divisioni > 1 Then
                Dim divisione As Single = originals.Top
                Dim frm1 As New System.Drawing.StringFormat
                frm1.Alignment = StringAlignment.Far
                frm1.LineAlignment = StringAlignment.Center
                For i = 1 To AsseY.Divisioni
                    gr.DrawLine(p, c.Left, orgy - (divisione - originals.Top) * ky, c.Right, orgy - (divisione - originals.Top) * ky)
                    ScriviTesto(gr, divisione.ToString(AsseY.Grafica.FormatoNumeri), AsseY.Grafica.Fonto, AsseY.Grafica.ColoreFont, c.Left - distSovraElementi, orgy - (divisione - originals.Top) * ky, frm1)
                    divisione += originals.Height / (AsseY.Divisioni - 1)
                Next
            End If
        End If

        frm = New System.Drawing.StringFormat
        frm.Alignment = StringAlignment.Far
        frm.LineAlignment = StringAlignment.Center
        ' Moving the origin to the frame's top-left and rotating by -90° makes the text run
        ' upward. Right-aligned at x 0 and y -34, the name ends level with the frame top and sits
        ' 34 px to its left. ResetTransform then clears every transform on gr, including any set
        ' by the caller.
        gr.TranslateTransform(c.Left, c.Top)
        gr.RotateTransform(-90)
        ScriviTesto(gr, AsseY.Nome.Replace(vbNewLine, " "), AsseY.Grafica.Fonto, AsseY.Grafica.ColoreFont, 0, -(25 + distSovraElementi + 5), frm)
        gr.ResetTransform()

        ' Anti-aliasing is switched on only at this point, so fills and grid stay crisp while the
        ' series lines are smoothed. The mode stays set on gr after the method returns.
        gr.SmoothingMode = SmoothingMode.HighQuality
        For Each dis As DispersioneXY In Dispersioni
            'TRATTO  DI LINEA Bassa

            p.Dispose()
            ' Each point set is stroked segment by segment in its own style: Punti with Grafica,
            ' and Punti2 to Punti4 with Grafica2 to Grafica4. They are drawn last, over the fills
            ' and the grid.
            p = New Pen(dis.Grafica.Colore, dis.Grafica.Spessore)
            p.DashStyle = dis.Grafica.Stile

            For ci = 1 To dis.Punti.Count - 1
                gr.DrawLine(p, orgx + (dis.Punti(ci).X - originals.Left) * kx, orgy - (dis.Punti(ci).Y - originals.Top) * ky, orgx + (dis.Punti(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti(ci - 1).Y - originals.Top) * ky)
            Next
            p.Dispose()
            p = New Pen(dis.Grafica2.Colore, dis.Grafica2.Spessore)
            p.DashStyle = dis.Grafica2.Stile
            For ci = 1 To dis.Punti2.Count - 1
                gr.DrawLine(p, orgx + (dis.Punti2(ci).X - originals.Left) * kx, orgy - (dis.Punti2(ci).Y - originals.Top) * ky, orgx + (dis.Punti2(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti2(ci - 1).Y - originals.Top) * ky)
            Next
            p.Dispose()
            p = New Pen(dis.Grafica3.Colore, dis.Grafica3.Spessore)
            p.DashStyle = dis.Grafica3.Stile
            For ci = 1 To dis.Punti3.Count - 1
                gr.DrawLine(p, orgx + (dis.Punti3(ci).X - originals.Left) * kx, orgy - (dis.Punti3(ci).Y - originals.Top) * ky, orgx + (dis.Punti3(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti3(ci - 1).Y - originals.Top) * ky)
            Next
            p.Dispose()
            p = New Pen(dis.Grafica4.Colore, dis.Grafica4.Spessore)
            p.DashStyle = dis.Grafica4.Stile
            For ci = 1 To dis.Punti4.Count - 1
                gr.DrawLine(p, orgx + (dis.Punti4(ci).X - originals.Left) * kx, orgy - (dis.Punti4(ci).Y - originals.Top) * ky,
                            orgx + (dis.Punti4(ci - 1).X - originals.Left) * kx, orgy - (dis.Punti4(ci - 1).Y - originals.Top) * ky)
            Next
        Next
        p.Dispose()

    End Sub

    ''' <summary>
    ''' Creates and disposes a solid brush on each call, so callers pass only a colour, and x, y is
    ''' the anchor that frm's alignment positions the text around.
    ''' </summary>
    Private Shared Sub ScriviTesto(ByVal gr As Graphics, ByVal s As String, ByVal f As Font, ByVal col As Color, ByVal x As Single, ByVal y As Single, ByVal frm As StringFormat)
        Using b As New SolidBrush(col)
            gr.DrawString(s, f, b, x, y, frm)
        End Using
    End Sub

#End Region
End Class
End Namespace
