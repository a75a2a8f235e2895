''' <summary>
''' Draws a framed linear scale on a Graphics surface: a rectangle, major ticks labelled from Max
''' down by Passo, and shorter minor ticks every PassoPiccolo. Disegna lays the scale out
''' vertically, with labels on the left or right edge. DisegnaOrizzontale lays it out horizontally,
''' with vertically written labels near the bottom edge. Both read the same properties, create their
''' own pen, brush and string format, and dispose them before returning.
''' </summary>
Public Class drawGauge
    Public Property Max As Single
    Public Property Min As Single
    Public Property Passo As Single
    Public Property PassoPiccolo As Single
    Public Property Colore As Color = Color.FromArgb(48, 48, 48)
    Public Property Spessore As Single = 1
    Public Property FontTesti As New Font("tahoma", 8)
    Public Property FormatoTesto As String = "0"

    Sub Disegna(Contesto As System.Drawing.Graphics, Ox0 As Single, Oy0 As Single, L As Single, H As Single, Scala As Single, sinistra As Boolean)
        On Error Resume Next
        ' Equal bounds would make the range zero and the tick spacing infinite, so nothing is
        ' drawn.
        If Max = Min Then
            Exit Sub
        End If
        ' Pixel spacing between major ticks: H 200, Max 20, Min -10 and Passo 5 give 30 / 5 = 6
        ' intervals and Pa ≈ 33.3, labelled 20, 15 … -10. A Passo of 0 makes the Single division
        ' infinite and Pa 0, which the If Pa tests below treat as false.
        Dim Pa As Single : Pa = H / ((Max - Min) / Passo)
        Dim Pp As Single : Pp = H / ((Max - Min) / PassoPiccolo)
        Dim PC As Pen = New Pen(Colore, Spessore)
        Dim p0, p1 As Point
        Dim B As New SolidBrush(Colore)
        'Riquadro tutto
        Dim vx As Single = Max
        ' Single coordinates are converted to the integer Point, so every position rounds to a
        ' whole pixel.
        p0 = New Point(Ox0, Oy0) : p1 = New Point(Ox0 + L, Oy0) : Contesto.DrawLine(PC, p0, p1)
        p0 = New Point(Ox0, Oy0) : p1 = New Point(Ox0, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
        p0 = New Point(Ox0 + L, Oy0) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
        p0 = New Point(Ox0, Oy0 + H) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
        If sinistra = True Then
            Dim s As New System.Drawing.StringFormat : s.Alignment = System.Drawing.StringAlignment.Far : s.LineAlignment = System.Drawing.StringAlignment.Center
            If Pa Then
                ' The limit overshoots the bottom by a third of a step, so that floating-point
                ' accumulation in Y does not drop the last tick at Oy0 + H.
                For Y As Single = Oy0 To Oy0 + H + (Pa / 3) Step Pa
                    p0 = New Point(Ox0, Y) : p1 = New Point(Ox0 + L, Y) : Contesto.DrawLine(PC, p0, p1)
                    ' Far alignment ends the label at the left end of the tick, placing the text
                    ' outside the frame on the left; vx steps down from Max by Passo per tick.
                    Contesto.DrawString(Format(vx, FormatoTesto), FontTesti, B, p0.X, p0.Y, s) : vx = vx - Passo
                Next
            End If
            If Pp Then
                For Y As Single = Oy0 To Oy0 + H + (Pp / 3) Step Pp
                    ' Minor ticks run from the left edge to half the width, whichever side the
                    ' labels are on.
                    p0 = New Point(Ox0, Y) : p1 = New Point(Ox0 + L / 2, Y) : Contesto.DrawLine(PC, p0, p1)
                Next
                p0 = New Point(Ox0, Oy0 + H) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
            End If
            s.Dispose()
        Else
            Dim s As New System.Drawing.StringFormat : s.Alignment = System.Drawing.StringAlignment.Near : s.LineAlignment = System.Drawing.StringAlignment.Center
            If Pa Then
                For Y As Single = Oy0 To Oy0 + H + (Pa / 3) Step Pa
                    p0 = New Point(Ox0, Y) : p1 = New Point(Ox0 + L, Y) : Contesto.DrawLine(PC, p0, p1)
                    ' Near alignment starts the label at the right end of the tick, outside the
                    ' frame on the right.
                    Contesto.DrawString(Format(vx, FormatoTesto), FontTesti, B, p1.X, p1.Y, s) : vx = vx - Passo
                Next
            End If
            If Pp Then
                For Y As Single = Oy0 To Oy0 + H + (Pp / 3) Step Pp
                    p0 = New Point(Ox0, Y) : p1 = New Point(Ox0 + L / 2, Y) : Contesto.DrawLine(PC, p0, p1)
                Next
                p0 = New Point(Ox0, Oy0 + H) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
            End If
            s.Dispose()
        End If
        PC.Dispose() : B.Dispose()
    End Sub

    Public Sub DisegnaOrizzontale(Contesto As System.Drawing.Graphics, Ox0 As Single, Oy0 As Single, L As Single, H As Single, Scala As Single, sotto As Boolean)
        On Error Resume Next
        If Max = Min Then
            Exit Sub
        End If
        ' Same spacing as Disegna but along the width L, so the ticks advance left to right from
        ' Max towards Min.
        Dim Pa As Single : Pa = L / ((Max - Min) / Passo)
        Dim Pp As Single : Pp = L / ((Max - Min) / PassoPiccolo)
        Dim PC As Pen = New Pen(Colore, Spessore)
        Dim p0, p1 As Point
        Dim B As New SolidBrush(Colore)
        'Riquadro tutto
        Dim vx As Single = Max
        p0 = New Point(Ox0, Oy0) : p1 = New Point(Ox0 + L, Oy0) : Contesto.DrawLine(PC, p0, p1)
        p0 = New Point(Ox0, Oy0) : p1 = New Point(Ox0, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
        p0 = New Point(Ox0 + L, Oy0) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
        p0 = New Point(Ox0, Oy0 + H) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
        If Not sotto Then
            Dim s As New System.Drawing.StringFormat : s.Alignment = System.Drawing.StringAlignment.Far : s.LineAlignment = System.Drawing.StringAlignment.Center
            s.FormatFlags = StringFormatFlags.DirectionVertical
            If Pa Then
                For X As Single = Ox0 To Ox0 + L + (Pa / 3) Step Pa
                    p0 = New Point(X, Oy0) : p1 = New Point(X, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
                    ' Labels are written vertically and anchored 7 pixels above the bottom edge.
                    Contesto.DrawString(Format(vx, FormatoTesto), FontTesti, B, p0.X, p1.Y - 7, s) : vx = vx - Passo

                Next
                ' ultimo (Min).
                p0 = New Point(Ox0 + L, Oy0) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
                ' The right edge and its Min label are drawn after the loop, so the end value
                ' appears even when the accumulated X stops short of Ox0 + L.
                Contesto.DrawString(Format(Min, FormatoTesto), FontTesti, B, p0.X, Oy0 + H - 7, s)


            End If
            If Pp Then
                For X As Single = Ox0 To Ox0 + L + (Pp / 3) Step Pp
                    ' Minor ticks cover only the lower half of the height.
                    p0 = New Point(X, Oy0 + H / 2) : p1 = New Point(X, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
                    vx = vx - Passo
                Next
            End If
            s.Dispose()
        Else
            Dim s As New System.Drawing.StringFormat : s.Alignment = System.Drawing.StringAlignment.Near : s.LineAlignment = System.Drawing.StringAlignment.Center
            s.FormatFlags = StringFormatFlags.DirectionVertical
            If Pa Then
                For X As Single = Ox0 To Ox0 + L + (Pa / 3) Step Pa
                    p0 = New Point(X, Oy0) : p1 = New Point(X, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
                    ' With sotto set, Near alignment starts each label at the bottom edge, below
                    ' the frame.
                    Contesto.DrawString(Format(vx, FormatoTesto), FontTesti, B, p0.X, p1.Y, s) : vx = vx - Passo
                Next
                ' ultimo (Min).
                p0 = New Point(Ox0 + L, Oy0) : p1 = New Point(Ox0 + L, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
                Contesto.DrawString(Format(Min, FormatoTesto), FontTesti, B, p0.X, Oy0 + H, s)

            End If
            If Pp Then
                For X As Single = Ox0 To Ox0 + L + (Pp / 3) Step Pp
                    p0 = New Point(X, Oy0 + H / 2) : p1 = New Point(X, Oy0 + H) : Contesto.DrawLine(PC, p0, p1)
                    vx = vx - Passo
                Next
            End If
            s.Dispose()
        End If
        ' Under On Error Resume Next a failing draw call is skipped, so these disposals are still
        ' reached.
        PC.Dispose() : B.Dispose()
    End Sub

End Class
