' Builds the plan symbol of a door set into a wall segment, or of a plain opaque band, as a
' composite shape whose child entities are appended to the inherited mShapes collection. Both
' drawing methods take the wall axis from (x1,y1) to (x2,y2) and normalise it to a unit direction.
' They then offset points along its normal (dy,-dx) to lay out a white masking rectangle, jamb
' lines, small end brackets, the leaf and a quarter-circle swing, a perpendicular contour line and
' optional labels. Disegna2 and Disegna differ in how they pad the thickness, where the hinge and
' leaf sit, and how labels are turned. Grafica must be set before either call, because its pen,
' brush and selection flag feed the patterns and the final state. On Error Resume Next skips a
' failing statement instead of stopping, and neither method clears mShapes, so each call adds to
' whatever earlier calls left.
Namespace TERMOLOG.IG.XCad
''' <summary>
''' Composite shape: each drawing call appends child entities in drawing coordinates, and rotations
''' are applied to individual children through RotationFromPoint rather than to the whole shape.
''' </summary>
Public Class drawPorta
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    ''' <summary>
    ''' Supplies the wall pen (colour and width), the interior brush and the selection state; its
    ''' pen colour replaces any coloreMuro the caller passes.
    ''' </summary>
    Public Property Grafica As TERMOLOG.Archivi.ElementiGrafici.Primitiva
    ''' <summary>
    ''' When True, both methods skip the leaf and swing and draw an opaque band instead: a closed
    ''' rectangle in Disegna2, a single offset line in Disegna.
    ''' </summary>
    Public Property DisegnaNonUnaPorta As Boolean
    Public Property spessore As Single
    ''' <summary>
    ''' Band width for the non-door case; it is multiplied by Scala and halved to give the offset
    ''' from the axis.
    ''' </summary>
    Public Property spessoreOpaca As Single

    ''' <summary>
    ''' Draws the door with the wall thickness padded by 0.02*Scala. The leaf is a thin rectangle of
    ''' half-width 0.01*Scala, and the swing arc is sampled every π/8 around the hinge starting
    ''' along +X, then rotated into place. riflettiy makes the x2 end the hinge, riflettix flips the
    ''' turn, and deltax/deltay move only the leaf and arc, not the mask or jambs.
    ''' </summary>
    Public Sub Disegna2(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal spessore As Single, ByVal Scala As Single, ByVal Testo As String, ByVal coloreMuro As Drawing.Color, _
                       ByVal riflettix As Boolean, ByVal riflettiy As Boolean, ByVal deltax As Single, ByVal deltay As Single, ByVal ghost As Boolean)
        'Disegno una porta aggeungendo forme al rettangolo
        On Error Resume Next

        Dim cspessoreQuinte As Color = Drawing.Color.Gray
        Dim cspessoreCentrale As Color = Drawing.Color.Black

        ' The coloreMuro argument is replaced here, so the wall colour always comes from
        ' Grafica.Linea; ghost then paints the jamb colours in that same colour.
        coloreMuro = Grafica.Linea.Color
        If ghost Then
            cspessoreQuinte = coloreMuro
            cspessoreCentrale = coloreMuro
        End If

        ' Pens drop to 1 pixel when Scala*3 is below 300, that is Scala under 100. For example,
        ' Scala 50 gives 150 and thin pens, while Scala 120 gives 360 and keeps
        ' Grafica.Linea.Width.
        Dim ScalaSpessoreMin As Single = Scala * 3.0F

        Dim penSpessoreGrafica As New Pen(coloreMuro, Grafica.Linea.Width)
        If ScalaSpessoreMin < 300 Then penSpessoreGrafica = New Pen(coloreMuro, 1)
        Dim vpenSpessoreGrafica As Pen = Grafica.Linea
        If ScalaSpessoreMin < 300 Then vpenSpessoreGrafica = New Drawing.Pen(Grafica.Linea.Color, 1)

        Dim penSpessoreQuinta As New Pen(cspessoreQuinte, Grafica.Linea.Width)
        If ScalaSpessoreMin < 300 Then penSpessoreQuinta = New Pen(cspessoreQuinte, 1)
        Dim penSpessoreCentrale As New Pen(cspessoreCentrale)
        If ScalaSpessoreMin < 300 Then penSpessoreQuinta = New Pen(cspessoreCentrale, 1)

        ' trasp outlines with the central pen and fills white; the contour line near the end uses
        ' it.
        Dim trasp As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(penSpessoreCentrale, System.Drawing.Pens.White, _
          System.Drawing.Pens.White, System.Drawing.Brushes.White, System.Drawing.Brushes.White, _
          System.Drawing.Brushes.White)
        ' trasp2 draws with the wall pen and interior brush, plus the library's default selection
        ' pen and brush; the leaf, arc and opaque band use it.
        Dim trasp2 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Grafica.Linea, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), _
                                                                    Grafica.Linea, Grafica.BrushInterno, _
                                                                    Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)
        Dim lista As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim polyMuro As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine
        ' trasp3 has transparent pens and white brushes, so the closed rectangle built with it
        ' blanks out the wall behind the opening without drawing an outline.
        Dim trasp3 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(System.Drawing.Pens.Transparent, System.Drawing.Pens.Transparent, _
          System.Drawing.Pens.Transparent, System.Drawing.Brushes.White, System.Drawing.Brushes.White, _
          System.Drawing.Brushes.White)

        ' trasp5 draws with the possibly thinned wall pen in every state; the jambs and end
        ' brackets use it.
        Dim trasp5 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(penSpessoreGrafica, penSpessoreGrafica, penSpessoreGrafica, System.Drawing.Brushes.Black, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)
        '--------------
        ' DISEGNA IL RETTANGOLO EQUIVALENTE AL MURO (TRASPARENTE) ORIGINALE
        Dim lineaMuro As Bralerex.XCAD2D.D2D.Entities.D2DLine
        ' Copies of the axis ends that later receive deltax/deltay and position the leaf and arc,
        ' while x1..y2 keep serving the wall geometry.
        Dim x1Or As Single = x1, y1Or As Single = y1, x2Or As Single = x2, y2Or As Single = y2 'Coordinate originali del baricentro
        Dim dx = x2 - x1
        Dim dy = y2 - y1
        Dim d As Single = Math.Sqrt(dx ^ 2 + dy ^ 2)
        ' A zero-length axis has no direction, so the method returns before adding any child.
        If d = 0 Then Exit Sub
        ' (dx,dy) becomes the unit direction, and (dy,-dx) is the unit normal used for every
        ' offset below.
        dx /= d
        dy /= d
        ' Half-thickness with padding. Example: spessore 30 and Scala 100 give (30+2)/2 = 16, a
        ' bracket size of 16/6 ≈ 2.67 and a mask half-width of 16+2 = 18. For a wall from (0,0) to
        ' (100,0), the corners are then (0,-18), (0,18), (100,18) and (100,-18).
        spessore += 0.02 * Scala
        spessore /= 2
        Dim spessoreQuinta As Single = spessore / 6.0F
        Dim diffMurox As Single = (spessore + 0.02 * Scala) * dy
        Dim diffMuroy As Single = (spessore + 0.02 * Scala) * -dx
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffMurox, y1 + diffMuroy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + -diffMurox, y1 + -diffMuroy, trasp3))
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + -diffMurox, y2 + -diffMuroy, trasp3))
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffMurox, y2 + diffMuroy, trasp3))

        ' Closed white rectangle over the opening; it is neither selectable nor exported, so it
        ' only masks the wall in the drawing.
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp3)
        polyMuro.Closed = True
        polyMuro.Sensibile = False
        polyMuro.DoNotExport = True
        Me.mShapes.Add(polyMuro)

        '--------------
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        ' Jamb line across the opening at the x1 end, spanning the full padded half-width on both
        ' sides of the axis.
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffMurox, y1 + diffMuroy, trasp3))
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - diffMurox, y1 - diffMuroy, trasp3))
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------------
        ' Tratteggio il muro con due sole linee sopra e sotto. Per dare un'idea
        Dim diffx As Single = spessoreQuinta * dy
        Dim diffy As Single = spessoreQuinta * -dx
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        ' Open three-segment bracket at the x1 end. It starts on one side of the axis, steps
        ' spessoreQuinta along the wall, crosses to the other side and returns, giving a U that is
        ' 2*spessoreQuinta wide and spessoreQuinta deep.
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffx, y1 + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + dx * spessoreQuinta + diffx, y1 + dy * spessoreQuinta + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + dx * spessoreQuinta - diffx, y1 + dy * spessoreQuinta - diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - diffx, y1 - diffy, trasp3)) '1° pto
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------------
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        ' Jamb line at the x2 end, mirroring the one at x1.
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffMurox, y2 + diffMuroy, trasp3))
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - diffMurox, y2 - diffMuroy, trasp3))
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------------
        ' Tratteggio il muro con due sole linee sopra e sotto. Per dare un'idea
        diffx = spessoreQuinta * dy
        diffy = spessoreQuinta * -dx
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        ' Bracket at the x2 end, stepping backwards along the direction so that it also points
        ' into the gap.
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffx, y2 + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - dx * spessoreQuinta + diffx, y2 - dy * spessoreQuinta + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - dx * spessoreQuinta - diffx, y2 - dy * spessoreQuinta - diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - diffx, y2 - diffy, trasp3)) '1° pto
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------
        x1Or += deltax
        x2Or += deltax
        y1Or += deltay
        y2Or += deltay
        Dim ang As Single

        If DisegnaNonUnaPorta = False Then
            '--------
            If riflettiy Then
                ' Moves the working axis one half-thickness against the normal. The wall angle,
                ' contour line and label below use this shifted axis, while the leaf and arc use
                ' the *Or coordinates.
                diffMurox = -spessore * dy 'sposto il muro verso l'interno (serve per il controllo delle misure)
                diffMuroy = -spessore * -dx
                x1 += diffMurox
                y1 += diffMuroy
                x2 += diffMurox
                y2 += diffMuroy
                '--------
                ' traccio la passata della porta
                diffMurox = 0.01 * dy * Scala
                diffMuroy = 0.01 * -dx * Scala
                lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or + diffMurox, y1Or + diffMuroy, trasp2)) 'origine
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or + -diffMurox, y1Or + -diffMuroy, trasp2)) 'origine
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or + -diffMurox, y2Or + -diffMuroy, trasp2))
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or + diffMurox, y2Or + diffMuroy, trasp2))
                polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp2)
                polyMuro.PenWidth = 15
                polyMuro.Sensibile = False
                polyMuro.Closed = True
                polyMuro.DoNotExport = True
                Me.mShapes.Add(polyMuro)
                '--------
                ' traccio il quarto di circonferenza per dare l'idea dell'apertura della porta
                Dim punti As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(IIf(riflettix, 90, -90), (lista(2).X + lista(3).X) / 2, (lista(2).Y + lista(3).Y) / 2, _
                           Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
                polyMuro.ApplyTransformation(punti)

                ' Wall direction in degrees over the full circle, since Atan alone only covers
                ' -90..90. Example: (-1,-1) gives Atan 45 and then -135; (-1,1) gives -45 and then
                ' -225, the same as 135; (-1,0) gives 180; a vertical axis gives ±90.
                If x2 - x1 <> 0 Then
                    ang = Math.Atan((y2 - y1) / (x2 - x1)) * 180 / Math.PI
                    If ((y2 - y1) < 0) And ((x2 - x1) < 0) Then
                        ang = -(180 - ang)
                    End If
                    If ((y2 - y1) > 0) And ((x2 - x1) < 0) Then
                        ang = -(180 - ang)
                    End If
                    If ang = 0 And ((x2 - x1) < 0) Then
                        ang = 180
                    End If
                Else
                    ang = 90 * Math.Sign(y2 - y1)
                End If
                ' The arc is built from 0 to 90 degrees around the hinge, so it is turned by the
                ' wall direction plus 90, and riflettix adds a further 90 to place it in the
                ' neighbouring quadrant.
                ang += 90
                If riflettix Then
                    ang += 90
                End If

                lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
                ' per un quarto di circonferenza
                Dim raggio As Single = Math.Sqrt((x2Or - x1Or) ^ 2 + (y2Or - y1Or) ^ 2)
                Dim angolo As Single = 0
                Dim puntoP As Bralerex.XCAD2D.D2D.Entities.D2DPoint
                ' Points every π/8 (22.5 degrees) from angle 0 until the accumulated
                ' single-precision angle passes π/2.
                Do
                    puntoP = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or + Math.Cos(angolo) * raggio, _
                           y2Or + Math.Sin(angolo) * raggio, trasp2)
                    lista.Add(puntoP)
                    angolo += CSng(Math.PI / 8)
                Loop While angolo <= CSng(Math.PI / 2)

                polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp2)
                polyMuro.Sensibile = False
                polyMuro.PenWidth = 15
                Me.mShapes.Add(polyMuro)

                ' come il precedente e lo ruoto di x2Or,y2Or
                punti = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(ang, x2Or, y2Or, _
                           Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
                polyMuro.ApplyTransformation(punti)
            Else
                ' Same inward shift as the other branch; here the hinge is the x1Or end.
                diffMurox = -spessore * dy 'sposto il muro verso l'interno (serve per il controllo delle misure)
                diffMuroy = -spessore * -dx
                x1 += diffMurox
                y1 += diffMuroy
                x2 += diffMurox
                y2 += diffMuroy
                '--------
                ' traccio la passata della porta
                diffMurox = 0.01 * dy * Scala
                diffMuroy = 0.01 * -dx * Scala
                lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or + diffMurox, y1Or + diffMuroy, trasp2)) 'origine
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or + -diffMurox, y1Or + -diffMuroy, trasp2)) 'origine
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or + -diffMurox, y2Or + -diffMuroy, trasp2))
                lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or + diffMurox, y2Or + diffMuroy, trasp2))
                polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp2)
                polyMuro.Closed = True
                polyMuro.PenWidth = 15
                polyMuro.Sensibile = False
                polyMuro.DoNotExport = True
                Me.mShapes.Add(polyMuro)
                '--------
                ' traccio il quarto di circonferenza per dare l'idea dell'apertura della porta
                Dim punti As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(IIf(riflettix, -90, 90), (lista(0).X + lista(1).X) / 2, (lista(0).Y + lista(1).Y) / 2, _
                           Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
                polyMuro.ApplyTransformation(punti)

                ' Same full-circle wall direction as in the riflettiy branch, taken from the
                ' shifted axis.
                If x2 - x1 <> 0 Then
                    ang = Math.Atan((y2 - y1) / (x2 - x1)) * 180 / Math.PI
                    If ((y2 - y1) < 0) And ((x2 - x1) < 0) Then
                        ang = -(180 - ang)
                    End If
                    If ((y2 - y1) > 0) And ((x2 - x1) < 0) Then
                        ang = -(180 - ang)
                    End If
                    If ang = 0 And ((x2 - x1) < 0) Then
                        ang = 180
                    End If
                Else
                    ang = 90 * Math.Sign(y2 - y1)
                End If

                '--------
                If riflettix Then
                    ang += 270
                End If
                'monto la porta
                lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
                ' per un quarto di circonferenza
                Dim raggio As Single = Math.Sqrt((x2Or - x1Or) ^ 2 + (y2Or - y1Or) ^ 2)
                Dim angolo As Single = 0
                Dim puntoP As Bralerex.XCAD2D.D2D.Entities.D2DPoint
                ' Arc points around (x1Or,y1Or) every π/8, later rotated by ang about the same
                ' point.
                Do
                    puntoP = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or + Math.Cos(angolo) * raggio, _
                           y1Or + Math.Sin(angolo) * raggio, trasp2)
                    lista.Add(puntoP)
                    angolo += CSng(Math.PI / 8)
                Loop While angolo <= CSng(Math.PI / 2)

                polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp2)
                polyMuro.PenWidth = 15
                polyMuro.Sensibile = False
                Me.mShapes.Add(polyMuro)

                ' come il precedente e lo ruoto di x1Or,y1Or
                punti = New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(ang, x1Or, y1Or, _
                           Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
                polyMuro.ApplyTransformation(punti)
            End If
        Else
            ' disegno una polilinea double quando non è una porta
            diffMurox = Scala * spessoreOpaca / 2 * dy
            diffMuroy = Scala * spessoreOpaca / 2 * -dx
            lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
            lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffMurox, y1 + diffMuroy, trasp2)) 'origine
            lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + -diffMurox, y1 + -diffMuroy, trasp2)) 'origine
            lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + -diffMurox, y2 + -diffMuroy, trasp2))
            lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffMurox, y2 + diffMuroy, trasp2))
            polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp2)
            polyMuro.Closed = True
            polyMuro.Sensibile = False
            polyMuro.DoNotExport = True
            Me.mShapes.Add(polyMuro)
        End If

        '--------------
        ' Disegno il muro che verra usato nel broker come contorno
        diffMurox = 3 * spessore * dy
        diffMuroy = 3 * spessore * -dx
        lineaMuro = New Bralerex.XCAD2D.D2D.Entities.D2DLine( _
            New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1 + x2) / 2 + diffMurox, (y1 + y2) / 2 + diffMuroy, trasp), _
            New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1 + x2) / 2 - diffMurox, (y1 + y2) / 2 - diffMuroy, trasp), trasp)
        ' Hides the line's own point markers and keeps it out of selection.
        lineaMuro.doNotDrawPoints = True
        lineaMuro.LeftPoint.doNotDrawPoints = True
        lineaMuro.RightPoint.doNotDrawPoints = True
        lineaMuro.Sensibile = False
        Me.mShapes.Add(lineaMuro)
        '--------------
        ' Tratteggio il testo contenuto nella porta
        Dim pos As Bralerex.XCAD2D.D2D.Entities.D2DPoint
        Dim rect As Bralerex.XCAD2D.D2D.Entities.D2DText
        ' Label centred on the axis midpoint with a font sized from Scala, rotated only when ang
        ' is non-zero. In the non-door case ang stays at 0, so the label is left unrotated.
        If Testo <> "" Then
            pos = New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1 + x2) / 2, (y1 + y2) / 2, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            rect = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, Disegno.DrawDeformer.GetFontNomi(Scala), pos, Disegno.DrawDeformer.getFsCF(), Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            Me.mShapes.Add(rect)
            If ang <> 0 Then
                Dim r As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(ang, pos.X, pos.Y, Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
                rect.ApplyTransformation(r)
            End If
        End If

        ' Copies the selection state from Grafica, then pushes this shape's doNotDrawPoints onto
        ' every polyline and each of its points, so markers are hidden or shown together.
        Me.Selected = Grafica.Selezionata
        Dim i As Integer

        For i = 0 To Me.PolyLines.Count - 1
            Me.PolyLines.Item(i).doNotDrawPoints = Me.doNotDrawPoints
            Dim j As Integer
            ' Each item is cast to D2DPoly to reach its point list.
            For j = 0 To DirectCast(Me.PolyLines.Item(i), Bralerex.XCAD2D.D2D.Entities.D2DPoly).Points.Count - 1
                DirectCast(DirectCast(Me.PolyLines.Item(i), Bralerex.XCAD2D.D2D.Entities.D2DPoly).Points.Item(j), Bralerex.XCAD2D.D2D.Entities.D2DShapeBase).doNotDrawPoints = Me.doNotDrawPoints
            Next
        Next
    End Sub
    ''' <summary>
    ''' Draws the door with a plain half-thickness and one unit of masking margin. The leaf is a
    ''' single line along the shortened axis, and the swing is sampled every 11.25 degrees by
    ''' rotating the unit direction in place. Labels are always turned perpendicular to the axis,
    ''' and Dimensioni, when not empty, is written at the midpoint in addition to Testo.
    ''' </summary>
    Public Sub Disegna(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal spessore As Single, ByVal Scala As Single, ByVal Testo As String, ByVal Dimensioni As String, ByVal coloreMuro As Drawing.Color, _
                   ByVal riflettix As Boolean, ByVal riflettiy As Boolean, ByVal deltax As Single, ByVal deltay As Single, ByVal ghost As Boolean)
        'Disegno una porta aggeungendo forme al rettangolo
        'dimensioni=Larghezza x Altezza
        On Error Resume Next

        Dim cspessoreQuinte As Color = Drawing.Color.Gray
        Dim cspessoreCentrale As Color = Drawing.Color.Black

        coloreMuro = Grafica.Linea.Color
        If ghost Then
            cspessoreQuinte = coloreMuro
            cspessoreCentrale = coloreMuro
        End If

        Dim ScalaSpessoreMin As Single = Scala * 3.0F

        Dim penSpessoreGrafica As New Pen(coloreMuro, Grafica.Linea.Width)
        If ScalaSpessoreMin < 300 Then penSpessoreGrafica = New Pen(coloreMuro, 1)
        Dim vpenSpessoreGrafica As Pen = Grafica.Linea
        If ScalaSpessoreMin < 300 Then vpenSpessoreGrafica = New Drawing.Pen(Grafica.Linea.Color, 1)

        Dim penSpessoreQuinta As New Pen(cspessoreQuinte, Grafica.Linea.Width)
        If ScalaSpessoreMin < 300 Then penSpessoreQuinta = New Pen(cspessoreQuinte, 1)
        Dim penSpessoreCentrale As New Pen(cspessoreCentrale)
        If ScalaSpessoreMin < 300 Then penSpessoreQuinta = New Pen(cspessoreCentrale, 1)

        ' The pen and pattern setup matches Disegna2, except that trasp also carries the default
        ' selection pen and brush.
        Dim trasp As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(penSpessoreCentrale, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), _
          System.Drawing.Pens.White, System.Drawing.Brushes.White, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), System.Drawing.Brushes.White)
        Dim trasp2 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Grafica.Linea, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), _
                                                                    Grafica.Linea, Grafica.BrushInterno, _
                                                                    Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)
        Dim lista As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim polyMuro As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine
        Dim trasp3 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(System.Drawing.Pens.Transparent, System.Drawing.Pens.Transparent, _
          System.Drawing.Pens.Transparent, System.Drawing.Brushes.White, System.Drawing.Brushes.White, _
          System.Drawing.Brushes.White)

        Dim trasp5 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(penSpessoreGrafica, penSpessoreGrafica, penSpessoreGrafica, System.Drawing.Brushes.Black, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)
        '--------------
        ' DISEGNA IL RETTANGOLO EQUIVALENTE AL MURO (TRASPARENTE) ORIGINALE
        Dim lineaMuro As Bralerex.XCAD2D.D2D.Entities.D2DLine
        Dim x1Or As Single = x1, y1Or As Single = y1, x2Or As Single = x2, y2Or As Single = y2 'Coordinate originali del baricentro
        Dim dx = x2 - x1
        Dim dy = y2 - y1
        Dim d As Single = Math.Sqrt(dx ^ 2 + dy ^ 2)
        If d = 0 Then Exit Sub
        dx /= d
        dy /= d
        ' Example: spessore 30 gives a half-thickness of 15, a bracket size of 2.5 and a mask
        ' half-width of 16.
        spessore /= 2
        Dim spessoreQuinta As Single = spessore / 6.0F
        Dim diffMurox As Single = (spessore + 1) * dy
        Dim diffMuroy As Single = (spessore + 1) * -dx
        '+1 per tenere conto del messaggio della dtpolyline
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffMurox, y1 + diffMuroy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + -diffMurox, y1 + -diffMuroy, trasp3))
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + -diffMurox, y2 + -diffMuroy, trasp3))
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffMurox, y2 + diffMuroy, trasp3))

        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp3)
        polyMuro.Closed = True
        polyMuro.Sensibile = False
        polyMuro.DoNotExport = True
        Me.mShapes.Add(polyMuro)

        ' Jamb lines here use the bare half-thickness, one unit inside the masking rectangle.
        diffMurox = spessore * dy
        diffMuroy = spessore * -dx
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffMurox, y1 + diffMuroy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - diffMurox, y1 - diffMuroy, trasp3)) '1° pto
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------------
        ' Tratteggio il muro con due sole linee sopra e sotto. Per dare un'idea
        Dim diffx As Single = spessoreQuinta * dy
        Dim diffy As Single = spessoreQuinta * -dx
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffx, y1 + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + dx * spessoreQuinta + diffx, y1 + dy * spessoreQuinta + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + dx * spessoreQuinta - diffx, y1 + dy * spessoreQuinta - diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 - diffx, y1 - diffy, trasp3)) '1° pto
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------------
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        ' Reuses the jamb offsets from the x1 end, which are still spessore along the normal.
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffMurox, y2 + diffMuroy, trasp3))
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - diffMurox, y2 - diffMuroy, trasp3))
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------------
        ' Tratteggio il muro con due sole linee sopra e sotto. Per dare un'idea
        diffx = spessoreQuinta * dy
        diffy = spessoreQuinta * -dx
        lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffx, y2 + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - dx * spessoreQuinta + diffx, y2 - dy * spessoreQuinta + diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - dx * spessoreQuinta - diffx, y2 - dy * spessoreQuinta - diffy, trasp3)) '1° pto
        lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 - diffx, y2 - diffy, trasp3)) '1° pto
        polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp5)
        polyMuro.Closed = False
        polyMuro.Sensibile = False
        Me.mShapes.Add(polyMuro)
        '--------
        x1Or += deltax
        x2Or += deltax
        y1Or += deltay
        y2Or += deltay
        ' DA QUI IN POI DI CONSEGUENZA ACCORCIO ULTERIORMENTE LA LINEA E ANCORA DI PIU LA MUOVO IN DIREZIONE
        ' PERPENDICOLARE ALL'INTERNO DEL MURO
        ' MURO LARGO TRE PIXEL AL MASSIMO QUINDI ACCORCIO DI UN PIXEL
        x1Or += spessoreQuinta * dx
        y1Or += spessoreQuinta * dy
        x2Or -= spessoreQuinta * dx
        y2Or -= spessoreQuinta * dy
        '--------
        Dim ang As Single

        If DisegnaNonUnaPorta = False Then
            '--------
            ' Ritaglio il punto centrale
            If x2 - x1 <> 0 Then
                ang = Math.Atan((y2 - y1) / (x2 - x1)) * 180 / Math.PI
                If ((y2 - y1) < 0) And ((x2 - x1) < 0) Then
                    ang = -(180 - ang)
                End If
                If ((y2 - y1) > 0) And ((x2 - x1) < 0) Then
                    ang = -(180 - ang)
                End If
                If ang = 0 And ((x2 - x1) < 0) Then
                    ang = 180
                End If
            Else
                ang = 90 * Math.Sign(y2 - y1)
            End If
            ' Tratteggio il punto centrale rappresentando le due ante
            Dim angTemp As Single = 90
            If riflettiy Then
                lineaMuro = New Bralerex.XCAD2D.D2D.Entities.D2DLine(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or, y2Or, trasp2), New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or, y1Or, trasp2), trasp)
                angTemp = -90
            Else
                lineaMuro = New Bralerex.XCAD2D.D2D.Entities.D2DLine(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or, y1Or, trasp2), New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or, y2Or, trasp2), trasp)
            End If
            lineaMuro.doNotDrawPoints = True
            lineaMuro.LeftPoint.doNotDrawPoints = True
            lineaMuro.RightPoint.doNotDrawPoints = True
            Me.mShapes.Add(lineaMuro)
            Dim punto As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(IIf(riflettix, -angTemp, angTemp), lineaMuro.LeftPoint.X, lineaMuro.LeftPoint.Y, _
                       Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
            lineaMuro.ApplyTransformation(punto)
            '--------------
            '--------
            ' traccio il quarto di circonferenza per dare l'idea dell'apertura della porta
            lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
            ' per un quarto di circonferenza
            Dim raggio As Single = Math.Sqrt((x2Or - x1Or) ^ 2 + (y2Or - y1Or) ^ 2)
            ' Step of 90/8 = 11.25 degrees, in radians. Each pass rotates the unit direction by
            ' this step with the standard 2D rotation formula; riflettix and riflettiy each
            ' reverse the turn, so both together turn the same way as neither.
            Dim angolo2 As Single = Math.PI / 180 * 90 / 8
            ' The loop overwrites dx and dy, so they are saved here and restored after it; the
            ' contour line below needs the real direction.
            diffx = dx
            diffy = dy
            If riflettix Then
                angolo2 = -angolo2
            End If
            ' With riflettiy, the direction is reversed and the arc is centred on x2Or, matching
            ' the reversed leaf.
            If riflettiy Then
                dx *= -1
                dy *= -1
                angolo2 = -angolo2
            End If
            Dim puntoP As Bralerex.XCAD2D.D2D.Entities.D2DPoint
            ' quando riflette y allineo il punto iniziale con x2
            Dim angg As Single = 0
            ' angg counts 0, 11.25 and so on up to 90 without rounding, so the arc gets nine
            ' points at radius raggio from the hinge, from the axis direction to 90 degrees off
            ' it.
            Do
                If riflettiy Then
                    puntoP = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2Or + dx * raggio, y2Or + dy * raggio, trasp2)
                Else
                    puntoP = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1Or + dx * raggio, y1Or + dy * raggio, trasp2)
                End If
                lista.Add(puntoP)
                Dim c As Double = dx * Math.Cos(angolo2) - dy * Math.Sin(angolo2)
                Dim s As Double = dx * Math.Sin(angolo2) + dy * Math.Cos(angolo2)
                dx = c
                dy = s
                angg += 11.25
            Loop While angg <= 90
            polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp2)
            polyMuro.PenWidth = 15
            polyMuro.Sensibile = False
            Me.mShapes.Add(polyMuro)
            ' Restores the unit direction for the offsets that follow.
            dx = diffx
            dy = diffy
        Else
            ' disegno una polilinea double quando non è una porta
            diffMurox = Scala * spessoreOpaca / 2 * dy
            diffMuroy = Scala * spessoreOpaca / 2 * -dx
            lista = New List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
            lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1 + diffMurox, y1 + diffMuroy, trasp2)) 'origine
            lista.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x2 + diffMurox, y2 + diffMuroy, trasp2))
            polyMuro = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(lista, trasp2)
            polyMuro.Sensibile = False
            Me.mShapes.Add(polyMuro)
        End If

        '--------------
        ' Disegno il muro che verra usato nel broker come contorno
        diffMurox = 3 * spessore * dy
        diffMuroy = 3 * spessore * -dx
        lineaMuro = New Bralerex.XCAD2D.D2D.Entities.D2DLine( _
            New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1Or + x2Or) / 2 + diffMurox, (y1Or + y2Or) / 2 + diffMuroy, trasp), _
            New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1Or + x2Or) / 2 - diffMurox, (y1Or + y2Or) / 2 - diffMuroy, trasp), trasp)
        lineaMuro.doNotDrawPoints = True
        lineaMuro.LeftPoint.doNotDrawPoints = True
        lineaMuro.RightPoint.doNotDrawPoints = True
        lineaMuro.Sensibile = False
        Me.mShapes.Add(lineaMuro)
        '--------------
        ' Tratteggio il testo contenuto nella porta
        If x2 - x1 <> 0 Then
            ang = Math.Atan((y2 - y1) / (x2 - x1)) * 180 / Math.PI
        Else
            ang = 90 * Math.Sign(y2 - y1)
        End If
        ang -= 90
        Dim pos As Bralerex.XCAD2D.D2D.Entities.D2DPoint
        Dim rect As Bralerex.XCAD2D.D2D.Entities.D2DText
        Dim strf As System.Drawing.StringFormat
        If Testo <> "" Then
            strf = New System.Drawing.StringFormat
            strf.LineAlignment = System.Drawing.StringAlignment.Near
            strf.Alignment = System.Drawing.StringAlignment.Center
            ' Testo sits 3*spessore along the normal from the midpoint, at one end of the contour
            ' line, centred horizontally with Near line alignment on that point.
            pos = New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1Or + x2Or) / 2 + diffMurox, (y1Or + y2Or) / 2 + diffMuroy, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            rect = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, Disegno.DrawDeformer.GetFontNomi(Scala), pos, strf, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            Me.mShapes.Add(rect)
            If ang <> 0 Then
                Dim r As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(ang, pos.X, pos.Y, Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
                rect.ApplyTransformation(r)
            End If
        End If
        ' Tratteggio il testo (dimensioni) contenuto nella porta
        If Dimensioni <> "" Then
            ' Dimensioni is centred both ways on the midpoint itself and is not selectable.
            strf = New System.Drawing.StringFormat
            strf.LineAlignment = System.Drawing.StringAlignment.Center
            strf.Alignment = System.Drawing.StringAlignment.Center
            pos = New Bralerex.XCAD2D.D2D.Entities.D2DPoint((x1Or + x2Or) / 2, (y1Or + y2Or) / 2, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            rect = New Bralerex.XCAD2D.D2D.Entities.D2DText(Dimensioni, Disegno.DrawDeformer.GetFontNomi(Scala), pos, strf, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            rect.Sensibile = False
            Me.mShapes.Add(rect)
            If ang <> 0 Then
                Dim r As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(ang, pos.X, pos.Y, Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.nmDoRotSelEn, 0)
                rect.ApplyTransformation(r)
            End If
        End If

        ' Same selection and marker propagation as at the end of Disegna2.
        Me.Selected = Grafica.Selezionata
        Dim i As Integer

        For i = 0 To Me.PolyLines.Count - 1
            Me.PolyLines.Item(i).doNotDrawPoints = Me.doNotDrawPoints
            Dim j As Integer
            For j = 0 To DirectCast(Me.PolyLines.Item(i), Bralerex.XCAD2D.D2D.Entities.D2DPoly).Points.Count - 1
                DirectCast(DirectCast(Me.PolyLines.Item(i), Bralerex.XCAD2D.D2D.Entities.D2DPoly).Points.Item(j), Bralerex.XCAD2D.D2D.Entities.D2DShapeBase).doNotDrawPoints = Me.doNotDrawPoints
            Next
        Next
    End Sub

End Class
End Namespace
