' Paints the designer surface on each Paint of picMain, building the picture back to front in one
' pass. A cached off-screen buffer (grafx) holds the background image, the DXF lines and texts,
' and the grid points. It is rebuilt only while PictureBox1.Tag is Nothing and is then marked, so
' later paints just copy it. Shapes of mLayers, their selection icons and the ghost shapes are
' then painted straight onto the event's Graphics through one Entities.PaintEventArgs. Overlays
' follow: status feedback, grid lines, rulers, snap markers, pivot distances, construction lines,
' point lists with length and area, mouse prompts, zoom rectangle, compass, measure, frame and
' logo. All inputs are class fields set elsewhere, such as scala_e, the DXF origin and scale,
' mouse positions and many flags, and each stage draws over the earlier ones, so reordering stages
' changes what stays visible.
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports WW.Cad.Base
Imports WW.Math

Namespace Global.Bralerex.XCAD2D.D2D.Designer
Partial Public Class Designer2D
    Inherits System.Windows.Forms.UserControl

#Region " Funzioni private  "


    ''' <summary>
    ''' Handles picMain.Paint. Everything drawn directly goes to e.Graphics, while the DXF layer and
    ''' the grid points go through the grafx buffer, which keeps its content between calls. The
    ''' stages run strictly in source order, so a stage placed later covers anything an earlier one
    ''' drew at the same pixels.
    ''' </summary>
    Private Sub picMain_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles picMain.Paint

        ' With Resume Next, a runtime error in any statement moves execution on to the following
        ' statement. A failure in one stage, for example a missing buffer, a bad font or a short
        ' ghost Id, therefore does not stop the stages after it, and no exception leaves the Paint
        ' event.
        On Error Resume Next

        ' Paper rectangle in screen pixels. Its corner is the start point of the two rulers and
        ' its size is the paper size passed through GetVirtualDimension. It is used only for the
        ' optional clip below.
        Dim myRect As New Rectangle(rbHorizontal.StartPoint, rbVertical.StartPoint, rbHorizontal.GetVirtualDimension(PaperWidth), rbVertical.GetVirtualDimension(PaperHeight))

        ' DRAFT QUALITY
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.Low
        ' Draft settings for interpolation, compositing and pixel offset favour speed on the
        ' direct Graphics. Smoothing is chosen later, per stage.
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed

        ' Once set, the clip limits every later drawing call on e.Graphics, including grid,
        ' rulers, overlays and logo, to the paper area.
        If mClipPaper Then e.Graphics.SetClip(myRect)

        Dim sf As Drawing.StringFormat
        Dim i As Integer
        Dim a As Integer
        Dim p1x As Integer
        Dim p1y As Integer
        Dim p2x As Integer
        Dim p2y As Integer
        ' Verso_X/Verso_Y hold a unit direction. L is a length, Rx/Ry are the two ends of one edge
        ' of a thick band and Lx/Ly are the ends of the opposite edge. These scratch variables are
        ' shared by the construction-line section and the connected-points section.
        Dim Verso_X As Single
        Dim Verso_Y As Single
        Dim L As Single
        Dim Rx1 As Single
        Dim Ry1 As Single
        Dim Rx2 As Single
        Dim Ry2 As Single
        Dim Lx1 As Single
        Dim Ly1 As Single
        Dim Lx2 As Single
        Dim Ly2 As Single

        '//////////////////////////////////////////////////////////////////////////////////////////
        ' BMPLINES

        If (ListaLinee.Count > 0 OrElse ListaTesti.Count > 0 OrElse pNomeFileBMP <> "") AndAlso PictureBox1.Tag Is Nothing Then
            ' Nuovo metodo con BUFFERS

            If Not grafx Is Nothing Then grafx.Dispose()

            ' This block runs only when there is DXF or background content and PictureBox1.Tag is
            ' Nothing. Tag is set further down once the buffer is filled, so later paints skip
            ' this costly rebuild and reuse grafx until other code clears Tag. The previous buffer
            ' has just been disposed, so a new one is always allocated here.
            PictureBox1.Size = Me.picMain.Size

            ' The shared context is asked to keep a buffer one pixel larger than picMain in each
            ' direction, so that allocations up to that size reuse the context's own buffer
            ' instead of a temporary one.
            context = BufferedGraphicsManager.Current
            context.MaximumBuffer = New Size(picMain.Width + 1, picMain.Height + 1)

            Dim graficaFinestra As Graphics = Me.CreateGraphics()
            ' The buffer covers the whole control, Me.Width by Me.Height. The window Graphics only
            ' serves as the device to match and is disposed straight after. Clearing to white
            ' gives the DXF layer an opaque background.
            grafx = context.Allocate(graficaFinestra, New Rectangle(0, 0, Me.Width, Me.Height))
            graficaFinestra.Dispose()
            grafx.Graphics.Clear(Color.White)

            ' The background image is fitted around a DXF point. Its on-screen size is its pixel
            ' size times DXFP_Scala divided by BMPP_Scala, and its center is the DXF origin plus
            ' DXFP_Scala times (BMPDX, BMPDY). For example, a 1000 px wide image with BMPP_Scala
            ' 10 and DXFP_Scala 2 is drawn 200 px wide, starting 100 px left of that center.
            If pNomeFileBMP <> "" Then
                Dim immagineSfondo As Image = CaricaImmagine(pNomeFileBMP)
                If immagineSfondo IsNot Nothing Then
                    ' Width and height are scaled by the same factor, so the image keeps its
                    ' aspect ratio. A missing or unreadable file makes CaricaImmagine return
                    ' Nothing and the image is skipped.
                    Dim larghezzaSfondo As Single = DXFP_Scala * immagineSfondo.Width / BMPP_Scala
                    Dim altezzaSfondo As Single = DXFP_Scala * immagineSfondo.Height / BMPP_Scala
                    grafx.Graphics.DrawImage(immagineSfondo, DXFOxZ + DXFP_Scala * BMPDX - larghezzaSfondo / 2, DXFOyZ + DXFP_Scala * BMPDY - altezzaSfondo / 2, larghezzaSfondo, altezzaSfondo)
                End If
            End If ' pNomeFileBMP

            ' SEZIONE LINEE DXF 
            For i = 0 To ListaLinee.Count - 1

                ' DXF to screen mapping: x goes to DXFOxZ + DXFP_Scala·x and y goes to DXFOyZ −
                ' DXFP_Scala·y, because screen Y grows downward. The results land in Integers, so
                ' they are rounded. Example: DXFOxZ 100, DXFOyZ 500, scale 2 and point (10, 10)
                ' give pixel (120, 480).
                With ListaLinee(i)
                    p1x = DXFOxZ + DXFP_Scala * .p1.X
                    p1y = DXFOyZ - DXFP_Scala * .p1.Y
                    p2x = DXFOxZ + DXFP_Scala * .p2.X
                    p2y = DXFOyZ - DXFP_Scala * .p2.Y

                    ' Horizontal culling: a segment is dropped only when both ends lie left of 0
                    ' or both lie right of the control's Width. A segment that spans the whole
                    ' view with its ends outside on opposite sides is still drawn.
                    If (p1x >= 0 OrElse p2x >= 0) AndAlso (p1x <= Width OrElse p2x <= Width) Then
                        'OK
                    Else
                        'Prossimo segmento
                        GoTo prossimoSegmento
                    End If


                    ' The same culling is applied vertically against 0 and Height. A segment must
                    ' pass both tests to be drawn.
                    If (p1y >= 0 OrElse p2y >= 0) AndAlso (p1y <= Height OrElse p2y <= Height) Then
                        'OK
                    Else
                        'Prossimo segmento
                        GoTo prossimoSegmento
                    End If

                    ' Segments that collapse to at most one pixel in both x and y are not drawn.
                    ' They would add cost without visible detail when zoomed far out.
                    If Math.Abs(p1x - p2x) > 1 OrElse Math.Abs(p1y - p2y) > 1 Then

                        ' Each segment gets its own pen with the entity's color and width, and the
                        ' pen is released right after drawing.
                        Dim p As New Pen(.Colore, .Spessore)
                        grafx.Graphics.DrawLine(p, p1x, p1y, p2x, p2y)
                        p.Dispose()
                        ' a counts only the segments actually drawn, starting from its default 0.
                        ' The goFAST cap below uses it.
                        a += 1
                    End If


' Jump target for culled segments. It sits inside the With block, so End With is still reached
' normally.
prossimoSegmento:
                End With

                ' In goFAST mode, drawing stops once more than 10000 segments have been drawn. The
                ' rest are missing from the cached buffer until it is rebuilt.
                If goFAST Then
                    If a > 10000 Then Exit For
                End If
            Next

            'SEZIONE TESTI DXF
            For i = 0 To ListaTesti.Count - 1

                With ListaTesti(i)

                    ' Texts without a Font, or whose font has an empty name, are skipped because
                    ' no Font can be built for them.
                    If Not ListaTesti(i).Font Is Nothing Then

                        If ListaTesti(i).Font.Name <> "" Then

                            Dim p As New Pen(.Colore, 1)
                            sf = New Drawing.StringFormat
                            sf.Alignment = .AllineaH
                            sf.LineAlignment = .AllineaV

                            ' The font size is multiplied by DXFP_Scala so text zooms with the
                            ' geometry. For example, size 2.5 at scale 4 becomes a 10-unit font.
                            Dim testoFont As New Font(.Font.Name, .Font.Size * DXFP_Scala, .Font.Style)
                            grafx.Graphics.ResetTransform()
                            ' The transform is reset first so earlier texts leave no trace. The
                            ' origin is then moved to the anchor point mapped exactly like the
                            ' line endpoints, and the text is drawn at (0, 0) with the entity's
                            ' horizontal and vertical alignment.
                            grafx.Graphics.TranslateTransform(DXFOxZ + DXFP_Scala * .p.X, DXFOyZ - DXFP_Scala * .p.Y)
                            ' Rotazione is in radians. It is converted to degrees and negated
                            ' because the Y flip of the mapping reverses the sense of rotation on
                            ' screen.
                            grafx.Graphics.RotateTransform(-.Rotazione * 180 / Math.PI)

                            Dim testoBrush As New Drawing.SolidBrush(.Colore)
                            ' Only fonts between 0.1 and 50000 units are drawn. The font object is
                            ' still built and disposed in either case.
                            If testoFont.Size > 0.1 AndAlso testoFont.Size < 50000 Then grafx.Graphics.DrawString(.Testo, testoFont, testoBrush, 0, 0, sf)
                            testoBrush.Dispose()
                            testoFont.Dispose()
                            p.Dispose()

                        End If

                    End If

                End With
            Next

            ' Marks the buffer as built. From now on paints take the Else branch and only copy
            ' grafx.
            PictureBox1.Tag = "A"

            ' Copies the freshly built buffer onto the control's Graphics as the bottom layer.
            grafx.Render(e.Graphics)

        Else
            ' Resta il CV precedente
            If ListaLinee.Count > 0 Or ListaTesti.Count > 0 Or pNomeFileBMP <> "" Then
                ' The cached buffer is reused as long as any content exists. If grafx has never
                ' been allocated, the call fails and Resume Next skips it.
                grafx.Render(e.Graphics)

            End If
        End If
        '//////////////////////////////////////////////////////////////////////////////////////////
        ' Disegno le griglie

        If Griglie_x.Count > 0 Then

            ' The text section leaves the buffer rotated and translated, so the transform is reset
            ' before grid points are drawn in plain pixels. The points are added into the
            ' persistent buffer on top of whatever it already holds, since nothing clears it here.
            grafx.Graphics.ResetTransform()
            Dim QUADRETTI As Boolean

            ' Minor points are hidden when scala_e < 100, that is when scala_e·0.05 < 5. For
            ' example, scala_e 80 gives 4, so only major points are drawn.
            If scala_e * 0.05 < 5 Then QUADRETTI = True

            For i = 0 To Griglie_x.Count - 1
                ' Griglie_x, Griglie_y and Griglie_PassoHigh are read as parallel lists by the
                ' same index. Points outside 0..Width or 0..Height are skipped.
                p1x = Griglie_x.Item(i)
                p1y = Griglie_y.Item(i)
                If p1x >= 0 AndAlso p1x <= Width Then
                    'OK
                Else
                    'Prossima griglia
                    GoTo prossimaGriglia
                End If


                If p1y >= 0 AndAlso p1y <= Height Then
                    'OK
                Else
                    'Prossima griglia
                    GoTo prossimaGriglia
                End If

                ' Major points become a 7-pixel cross, three pixels each side of the point.
                If Griglie_PassoHigh(i) Then
                    grafx.Graphics.DrawLine(Pens.Black, Griglie_x.Item(i) - 3, Griglie_y.Item(i), Griglie_x.Item(i) + 3, Griglie_y.Item(i))
                    grafx.Graphics.DrawLine(Pens.Black, Griglie_x.Item(i), Griglie_y.Item(i) - 3, Griglie_x.Item(i), Griglie_y.Item(i) + 3)
                Else
                    ' Minor points become a single 1-pixel dash to the left of the point, and only
                    ' when the scale is large enough, as tested above.
                    If QUADRETTI = False Then
                        grafx.Graphics.DrawLine(Pens.Black, Griglie_x.Item(i) - 1, Griglie_y.Item(i), Griglie_x.Item(i), Griglie_y.Item(i))
                    End If
                End If

prossimaGriglia:

            Next

            ' The buffer is copied again so the grid points just added appear. This covers the
            ' earlier copy, which is harmless because nothing else has been drawn on e.Graphics
            ' yet.
            grafx.Render(e.Graphics)


        End If

        '//////////////////////////////////////////////////////////////////////////////////////////
        ' Disegna le forme in pila

        ' Controllo sull'antialiasing
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed

        ' Counts shapes in visible layers to choose the fast mode. The check runs after each layer
        ' is added, so the count can exceed 200 by one layer's size before the loop leaves.
        a = 0
        For i = 0 To mLayers.Count - 1
            If mLayers.Item(i).Visible Then
                a += mLayers.Item(i).Shapes.Count
            End If
            ' Leaves the counting loop early for the label MARTELLA. Beyond this point the value
            ' of a is only compared with 200.
            If a > 200 Then
                GoTo MARTELLA
            End If
        Next

MARTELLA:

        ' One argument object is shared by every shape painted below. It carries the Graphics, the
        ' clip rectangle, the default configuration and the ruler start points as X/Y offset.
        Dim pt As New Entities.PaintEventArgs(e.Graphics, e.ClipRectangle, mDefaultConfiguration)
        pt.X = rbHorizontal.StartPoint
        pt.Y = rbVertical.StartPoint
        ' Shapes get the fast flag when goSuperFAST is on, or when goFAST is on and more than 200
        ' visible shapes were counted. For example, goFAST with 150 shapes paints in normal mode.
        pt.goFast = goSuperFAST OrElse (goFAST AndAlso a > 200)
        ' 20150107
        pt.Sostenibilita = Sostenibilita

        If AntiAlias Then pt.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' The list of source Ids hidden by ghosts is rebuilt on each paint. It stays empty when
        ' mShowSourceShape is True, so in that case every shape is drawn as well as its ghost.
        ElencoDiShapeGhost.Clear()

        If Not mShowSourceShape Then
            'compongo la lista ....
            For i = 0 To mGhostShapes.Count - 1
                ' A ghost's source Id is taken as its own Id minus the last seven characters. For
                ' example, a ghost Id 15 characters long maps to its first 8 characters.
                ElencoDiShapeGhost.Add(mGhostShapes.Item(i).Id.Substring(0, mGhostShapes.Item(i).Id.Length - 7))
            Next
        End If

        ' Se lelenco ghost èvuoto
        If ElencoDiShapeGhost.Count = 0 Then
            'Disegna tutto...
            For a = 0 To mLayers.Count - 1

                ' No ghosts to hide: every shape of every layer is painted in layer order, with
                ' later layers over earlier ones. This loop does not test Layer.Visible.
                For b = 0 To mLayers.Item(a).Shapes.Count - 1
                    ' Controllo sull'antialiasing
                    If AntiAlias AndAlso goFAST = False Then pt.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    ' Fast is forced True on each shape before each paint, in both branches.
                    mLayers.Item(a).Shapes.Item(b).Fast = True
                    mLayers.Item(a).Shapes.Item(b).Paint(pt, mDlGetVirtualDimension)

                    If goFAST Then
                        ' In goFAST mode, a layer stops after painting the shape at index 201, so
                        ' at most 202 shapes are drawn per layer.
                        If b > 200 Then
                            Exit For
                        End If
                    End If

                Next

            Next
        Else
            'Con l'elenco....
            For a = 0 To mLayers.Count - 1

                For b = 0 To mLayers.Item(a).Shapes.Count - 1
                    ' Controllo sull'antialiasing
                    If ElencoDiShapeGhost.Contains(mLayers.Item(a).Shapes.Item(b).Id) = False Then
                        If AntiAlias AndAlso goFAST = False Then pt.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                        mLayers.Item(a).Shapes.Item(b).Fast = True
                        mLayers.Item(a).Shapes.Item(b).Paint(pt, mDlGetVirtualDimension)

                        If goFAST Then
                            ' The index b counts skipped source shapes too, so the cap ends the
                            ' layer at the first painted shape whose index is above 200.
                            If b > 200 Then
                                Exit For
                            End If
                        End If
                    End If

                Next

            Next
        End If

        ' Ridisegno in modalità selezionato, Disegna le icone!!!!
        Dim mIcone_DisegnataIncona_ProprietaPerLaShapeSelezionato As Boolean
        ' Icons are drawn only when at least one shape is selected. The flag declared above starts
        ' False on each paint because it is a local without initializer.
        If GetSelectedShape().Count > 0 Then

            Dim Shape As Entities.Shape
            Dim Layer As Entities.Layer

            'Procedo Layer per Layer, così posso pensare anche a ottimizzare 
            For Each Layer In mLayers
                If Layer.Visible AndAlso Layer.Shapes.Count > 0 Then
                    ' Disegno le maniglie!!
                    For Each Shape In Layer.Shapes
                        ' Ghost sources were not painted, so their icons are not drawn either.
                        If Not ElencoDiShapeGhost.Contains(Shape.Id) Then
                            ' Only the first selected shape in layer order keeps its icons. After
                            ' a shape that is Selected and shows its property icon has painted
                            ' them, the flag is set, and every later shape with any icon flag has
                            ' all three flags cleared before PaintIcons. The clearing writes the
                            ' shape's own fields, so it lasts beyond this paint.
                            If (Shape.mViewIconDelete Or Shape.mViewiconProperty Or Shape.mViewIconSole) Then
                                ' Sto controllando se le shape selezionate disegnano l'icona di cancellazione, 
                                ' se è già disegnato non la ridisegne ... 
                                ' Faccio l'or della funzione "Shape.PaintIcons"
                                If mIcone_DisegnataIncona_ProprietaPerLaShapeSelezionato Then
                                    'Nel caso che un'altra shape abbia già disegnato la propria icona
                                    Shape.mViewIconDelete = False
                                    Shape.mViewiconProperty = False
                                    Shape.mViewIconSole = False

                                End If
                                ' PaintIcons is called even after the flags were cleared. What it
                                ' draws in that case is decided by its own code.
                                Shape.PaintIcons(pt, mDlGetVirtualDimension)
                                ' The flag is set only by a shape that is Selected and still shows
                                ' its property icon after painting, so a shape whose flags were
                                ' just cleared cannot set it.
                                If Shape.mViewiconProperty And Shape.Selected Then mIcone_DisegnataIncona_ProprietaPerLaShapeSelezionato = True
                            End If
                        End If
                    Next 'Shape in Layer.Shapes
                End If
            Next 'iLayer
        End If

        ' DISEGNO LE SHAPES CHE DEVONO ESSERE VISUALIZZATE COME GHOST
        For i = 0 To mGhostShapes.Count - 1
            ' Ghost shapes are painted last among shapes, over everything else, whatever their
            ' layer.
            mGhostShapes(i).Paint(pt, mDlGetVirtualDimension)
        Next

        ' Controllo se esiste uno stato e visualizzo il graphics in modalità "testing"

        Select Case mStatus
            Case Entities.Common.nmDesigner2DStatus.Normal

            ' In every stretching direction, and in Moving and Deforming, the only feedback is an
            ' optional debug line from drag start to current point when mDrawDebugLine is set.
            ' Orange marks stretching, blue moving and light green deforming.
            Case Entities.Common.nmDesigner2DStatus.StretchingNordOvest

                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.StretchingNord

                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.StretchingNordEst

                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.StretchingOvest

                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            ' When the center is being moved, a black cross with arms K_Cross long marks the
            ' current mouse point. It is always drawn, not only in debug.
            Case Entities.Common.nmDesigner2DStatus.MovingCenter
                ' Solo i centri di rotazione si muovono
                e.Graphics.DrawLine(Pens.Black, mSelectingCurrentX, mSelectingCurrentY - K_Cross, mSelectingCurrentX, mSelectingCurrentY + K_Cross)
                e.Graphics.DrawLine(Pens.Black, mSelectingCurrentX - K_Cross, mSelectingCurrentY, mSelectingCurrentX + K_Cross, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.StretchingEst
                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.StretchingSudOvest
                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.StretchingSud
                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.StretchingSudEst
                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Orange, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            ' Rotating draws no feedback here.
            Case Entities.Common.nmDesigner2DStatus.Rotating


            Case Entities.Common.nmDesigner2DStatus.Moving
                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.Blue, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.Deforming
                If mDrawDebugLine Then e.Graphics.DrawLine(Pens.LightGreen, mSelectingStartX, mSelectingStartY, mSelectingCurrentX, mSelectingCurrentY)

            Case Entities.Common.nmDesigner2DStatus.Selecting

                ' The selection rectangle is normalized so its size is never negative, whatever
                ' the drag direction. For example, start (100, 80) and current (40, 120) give
                ' corner (40, 80) and size 60×40.
                Dim selStartPoint As Point
                Dim selSize As Size
                'bisogna definire start point del rettangolo e il size solo se sono positivi altrimenti si hanno problemi 
                'con disegnare il rettangolo 
                If mSelectingCurrentX > mSelectingStartX Then
                    If mSelectingCurrentY > mSelectingStartY Then
                        selStartPoint = New Point(mSelectingStartX, mSelectingStartY)
                        selSize = New Size(mSelectingCurrentX - mSelectingStartX, mSelectingCurrentY - mSelectingStartY)
                    Else
                        selStartPoint = New Point(mSelectingStartX, mSelectingCurrentY)
                        selSize = New Size(mSelectingCurrentX - mSelectingStartX, mSelectingStartY - mSelectingCurrentY)
                    End If
                Else
                    If mSelectingCurrentY > mSelectingStartY Then
                        selStartPoint = New Point(mSelectingCurrentX, mSelectingStartY)
                        selSize = New Size(mSelectingStartX - mSelectingCurrentX, mSelectingCurrentY - mSelectingStartY)
                    Else
                        selStartPoint = New Point(mSelectingCurrentX, mSelectingCurrentY)
                        selSize = New Size(mSelectingStartX - mSelectingCurrentX, mSelectingStartY - mSelectingCurrentY)
                    End If
                End If

                ' The normalized rectangle is stored in the field even when it is not displayed.
                mSelectingRectangle = New Rectangle(selStartPoint, selSize)

                ' 20120818
                If mVisualizzaRettangoloDiSelezione Then

                    'disegna rettangolo selezione...
                    'È necessario specificare il colore bordo e riempimento
                    Dim NuovoGridX As Single = GridX / GridUtenteX
                    ' NuovoGridX/Y are pixels per user unit. For example, GridX 50 px over
                    ' GridUtenteX 0.5 gives 100 px per unit.
                    Dim NuovoGridY As Single = GridY / GridUtenteY

                    ' A translucent RoyalBlue fill (alpha 50) lets shapes show through. The
                    ' outline uses mSelectingRectanglePen.
                    e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(50, _
                                                                           Color.RoyalBlue.R, _
                                                                           Color.RoyalBlue.G, _
                                                                           Color.RoyalBlue.B)), mSelectingRectangle)

                    e.Graphics.DrawRectangle(mSelectingRectanglePen, mSelectingRectangle)

                    If mVisualizzaDimensioniRettangoloDiSelezione Then

                        Dim sf2 = New StringFormat
                        sf2.Alignment = StringAlignment.Center
                        sf2.LineAlignment = StringAlignment.Center
                        sf2.FormatFlags = StringFormatFlags.NoWrap
                        sf2.Trimming = StringTrimming.EllipsisCharacter

                        ' Width and height are converted to user units. For example, 200×100 px at
                        ' 100 px per unit gives "2.00 x 1.00" and A=2.00 m².
                        Dim RecW As Single = mSelectingRectangle.Width / NuovoGridX
                        Dim RecH As Single = mSelectingRectangle.Height / NuovoGridY

                        Dim STESTO As String = Format(RecW, "#,##0.00") & " x " & Format(RecH, "#,##0.00")

                        ' The label, with its area line, is drawn only when both user grid
                        ' divisors and both sides are non-zero. Otherwise nothing is written, not
                        ' even the size line.
                        If GridUtenteX <> 0 And GridUtenteY <> 0 And RecW <> 0 And RecH <> 0 Then
                            Dim Arec As Single = mSelectingRectangle.Height / NuovoGridY * mSelectingRectangle.Width / NuovoGridX
                            STESTO = STESTO & vbNewLine & String.Format("A={0} m²", Arec.ToString("N2"))

                            e.Graphics.DrawString(STESTO, pFontPaint, Brushes.Black, mSelectingRectangle, sf2)
                        End If

                    End If

                End If

        End Select

        Dim distanza_minima_punto_al_altro_vicino As Integer = 0
        ' Disegno Grid, Scala ruler....
        If mShowGrid And pGridX > 0 And pGridY > 0 Then
            ' cox/coy are the grid offset in pixels, griglia_ox/oy times scala_e.
            Dim cox As Single = griglia_ox * scala_e
            Dim coy As Single = griglia_oy * scala_e
            Dim iStep As Single

            ' The grid step is brought into about 5 to 50 pixels by powers of ten. A step above 5
            ' is divided until it drops below 5 and then multiplied back once. A smaller step is
            ' multiplied until it exceeds 5. For example, 1200 gives 12 and 0.3 gives 30. The same
            ' routine appears again for Y and for the rulers.
            iStep = pGridX
            If pGridX > 5 Then
                For i = 1 To 100
                    iStep /= 10
                    If iStep < 5 Then
                        iStep *= 10
                        Exit For
                    End If
                Next
            Else
                For i = 1 To 100
                    If iStep > 5 Then Exit For
                    iStep *= 10
                Next
            End If

            ' Lines are drawn ten times the larger control side long in both directions, so they
            ' cover the view even when rotated.
            Dim LL As Single = Math.Max(Me.Height, Me.Width) * 10
            ' Rotated grid: the origin moves to pOrigine plus the offset and the axes turn by
            ' griglia_angolo degrees. A fixed 1001 steps are then drawn each way, independent of
            ' the view size.
            If griglia_angolo <> 0 Then
                e.Graphics.TranslateTransform(pOrigine_X + cox, pOrigine_Y + coy)
                e.Graphics.RotateTransform(griglia_angolo)

                Dim ColoreGriglia As New Pen(pColoreGriglia)
                Dim ColoreGrigliaChiaro As New Pen(pColoreGrigliaChiaro)
                Dim X1 As Single = 0
                Dim Y1 As Single = 0
                Dim X2 As Single = 0
                Dim Y2 As Single = 0

                ' Each step draws a fine vertical and a fine horizontal line in the light color,
                ' plus a coarse pair every ten fine steps in the main color. The coarse lines
                ' therefore reach ten times farther out.
                For i = 0 To 1000
                    e.Graphics.DrawLine(ColoreGrigliaChiaro, X1, -LL, X1, LL)
                    X1 += iStep
                    e.Graphics.DrawLine(ColoreGrigliaChiaro, -LL, Y1, LL, Y1)
                    Y1 += iStep
                    e.Graphics.DrawLine(ColoreGriglia, X2, -LL, X2, LL)
                    X2 += iStep * 10
                    e.Graphics.DrawLine(ColoreGriglia, -LL, Y2, LL, Y2)
                    Y2 += iStep * 10

                Next

                ' The cursors restart at the origin to cover the negative side with the same
                ' pattern.
                X1 = 0
                Y1 = 0
                X2 = 0
                Y2 = 0

                For i = 0 To 1000
                    e.Graphics.DrawLine(ColoreGrigliaChiaro, X1, -LL, X1, LL)
                    X1 -= iStep
                    e.Graphics.DrawLine(ColoreGrigliaChiaro, -LL, Y1, LL, Y1)
                    Y1 -= iStep
                    e.Graphics.DrawLine(ColoreGriglia, X2, -LL, X2, LL)
                    X2 -= iStep * 10
                    e.Graphics.DrawLine(ColoreGriglia, -LL, Y2, LL, Y2)
                    Y2 -= iStep * 10
                Next

            Else
                ' Unrotated grid: only the offset translation is applied, and the loops stop once
                ' lines leave the view instead of running a fixed count.
                e.Graphics.TranslateTransform(cox, coy)
                Dim ColoreGriglia As New Pen(pColoreGriglia)
                Dim X1 As Single = pOrigine_X
                Dim Y1 As Single = pOrigine_X
                ' mPosMin is the ruler thickness when rulers are shown, else 0. Lines are drawn
                ' until they pass this edge.
                Dim mPosMin As Single = IIf(mShowRuler, mhRuler, 0)

                'Less
                X1 = pOrigine_X - CInt(pOrigine_X / iStep) * iStep
                Y1 = X1
                For i = 0 To 10000
                    ' Two cursors draw vertical lines: X1 moves right and Y1 moves left, even
                    ' though Y1 holds an x coordinate. The loop ends only when X1 has passed the
                    ' right edge and Y1 is at or before mPosMin, or after 10001 steps.
                    If X1 > Width - cox And Y1 <= (mPosMin - cox) Then Exit For
                    e.Graphics.DrawLine(ColoreGriglia, X1, -LL, X1, LL)
                    X1 += iStep
                    e.Graphics.DrawLine(ColoreGriglia, Y1, -LL, Y1, LL)
                    Y1 -= iStep
                Next

                'more
                X1 = pOrigine_X - CInt(pOrigine_X / (10 * iStep)) * (10 * iStep)
                Y1 = X1
                ' The single pen object is reused by changing its color between passes.
                ColoreGriglia.Color = pColoreGrigliaChiaro
                For i = 0 To 10000
                    If X1 > Width - cox And Y1 <= mPosMin - cox Then Exit For
                    e.Graphics.DrawLine(ColoreGriglia, X1, -LL, X1, LL)
                    X1 += iStep * 10
                    e.Graphics.DrawLine(ColoreGriglia, Y1, -LL, Y1, LL)
                    Y1 -= iStep * 10
                Next

                'Ora le Y....
                Dim X2 As Single = pOrigine_Y
                ' For horizontal lines, X2 moves down and Y2 moves up, both holding y coordinates.
                ' The step is normalized again from pGridY.
                Dim Y2 As Single = pOrigine_Y

                iStep = pGridY
                If pGridY > 5 Then
                    For i = 1 To 100
                        iStep /= 10
                        If iStep < 5 Then
                            iStep *= 10
                            Exit For
                        End If
                    Next
                Else
                    For i = 1 To 100
                        If iStep > 5 Then Exit For
                        iStep *= 10
                    Next
                End If


                'Less
                X2 = pOrigine_Y - CInt(pOrigine_Y / iStep) * iStep
                Y2 = X2

                ' Fine horizontal lines go back to the main grid color after the coarse vertical
                ' pass.
                ColoreGriglia.Color = pColoreGriglia

                For i = 0 To 1000
                    ' Same two-cursor exit test as for X, here against Height - coy and with a
                    ' 1001-iteration cap.
                    If X2 > Height - coy And Y2 <= mPosMin - coy Then Exit For
                    e.Graphics.DrawLine(ColoreGriglia, -LL, X2, LL, X2)
                    X2 += iStep
                    e.Graphics.DrawLine(ColoreGriglia, -LL, Y2, LL, Y2)
                    Y2 -= iStep
                Next

                'more

                X2 = pOrigine_Y - CInt(pOrigine_Y / (10 * iStep)) * (10 * iStep)
                Y2 = X2
                ColoreGriglia.Color = pColoreGrigliaChiaro
                For i = 0 To 1000
                    ' Coarse horizontal lines use the same stop test, with ten times the step.
                    If X2 > Height - coy And Y2 <= mPosMin - coy Then Exit For
                    e.Graphics.DrawLine(ColoreGriglia, -LL, X2, LL, X2)
                    X2 += iStep * 10
                    e.Graphics.DrawLine(ColoreGriglia, -LL, Y2, LL, Y2)
                    Y2 -= iStep * 10
                Next

            End If
            ' Clears the grid's translation or rotation so the rulers are drawn in plain pixels.
            e.Graphics.ResetTransform()
        End If '  mShowGrid...

        ' Rulers need a positive thickness and positive grid steps. The steps set the tick
        ' spacing.
        If mShowRuler And mhRuler > 0 And pGridX > 0 And pGridY > 0 Then ' 20120817

            Dim X1 As Single
            Dim Y1 As Single
            ' The bottom border of the horizontal ruler runs at y = mhRuler across the full width.
            e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, mhRuler, Me.Width, mhRuler)

            X1 = 0
            Y1 = 0


            ' Step del singolo e multiplo dei 10...
            Dim NstepX As Single
            Dim iStep As Single

            iStep = pGridX
            If pGridX > 5 Then
                For i = 1 To 100
                    iStep /= 10
                    If iStep < 5 Then
                        iStep *= 10
                        Exit For
                    End If
                Next
            Else
                For i = 1 To 100
                    If iStep > 5 Then Exit For
                    iStep *= 10
                Next
            End If

            ' Major ticks are ten normalized steps apart, that is 50 to 500 px. For example,
            ' pGridX 12 gives majors 120 px apart, with four sub-ticks 24 px apart.
            iStep *= 10
            'Less
            X1 = pOrigine_X - CInt(pOrigine_X / iStep) * iStep
            ' Starting at the aligned tick near the left edge, the loop walks right. It draws only
            ' ticks at x > 0, each with four short sub-ticks to its right from mhRulerTiny down to
            ' mhRuler. The label is (x − pOrigine_X)/scala_e. For example, 240 px right of the
            ' origin at scale 100 reads "2.40".
            NstepX = iStep
            For i = 0 To 10000
                If X1 > 0 Then
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1, 0, X1, mhRuler)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 + NstepX / 5, mhRulerTiny, X1 + NstepX / 5, mhRuler)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 + 2 * NstepX / 5, mhRulerTiny, X1 + 2 * NstepX / 5, mhRuler)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 + 3 * NstepX / 5, mhRulerTiny, X1 + 3 * NstepX / 5, mhRuler)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 + 4 * NstepX / 5, mhRulerTiny, X1 + 4 * NstepX / 5, mhRuler)
                    ' Aggiunta indicazione in metri 17 gennaio
                    e.Graphics.DrawString(Format((X1 - pOrigine_X) / scala_e, "#,##0.00"), pFontRuler, Brushes.Black, X1 + 1, 0)
                End If
                ' Stops at the control's right edge, or after 10001 ticks.
                X1 += iStep
                If X1 >= Me.Width Then Exit For
            Next

            'more
            X1 = pOrigine_X - CInt(pOrigine_X / iStep) * iStep
            ' The leftward pass starts from the same tick, and only when it lies right of 0. It
            ' adds sub-ticks to the tick's left and skips the label at i = 0 because the first
            ' pass already wrote it. Since this tick lies within half a step of 0, the next step
            ' falls to or below mhRuler and ends the loop.
            If X1 > 0 Then
                For i = 0 To 10000
                    If X1 > 0 Then
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1, 0, X1, mhRuler)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 - NstepX / 5, mhRulerTiny, X1 - NstepX / 5, mhRuler)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 - 2 * NstepX / 5, mhRulerTiny, X1 - 2 * NstepX / 5, mhRuler)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 - 3 * NstepX / 5, mhRulerTiny, X1 - 3 * NstepX / 5, mhRuler)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, X1 - 4 * NstepX / 5, mhRulerTiny, X1 - 4 * NstepX / 5, mhRuler)
                        If i > 0 Then e.Graphics.DrawString(Format((X1 - pOrigine_X) / scala_e, "#,##0.00"), pFontRuler, Brushes.Black, X1 - 1, 0)
                    End If
                    X1 -= iStep
                    If X1 <= mhRuler Then Exit For
                Next
            End If

            ' The right border of the vertical ruler runs at x = mhRuler down the full height.
            e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRuler, 0, mhRuler, Me.Height)

            Y1 = 0
            Y1 = 0

            iStep = pGridY
            If pGridY > 5 Then
                For i = 1 To 100
                    iStep /= 10
                    If iStep < 5 Then
                        iStep *= 10
                        Exit For
                    End If
                Next
            Else
                For i = 1 To 100
                    If iStep > 5 Then Exit For
                    iStep *= 10
                Next
            End If

            'Less
            iStep *= 10
            ' Vertical majors use the Y step, and NstepX is set to it so the sub-ticks fall on
            ' fifths of the Y major.
            Y1 = pOrigine_Y - CInt(pOrigine_Y / iStep) * iStep
            NstepX = iStep

            For i = 0 To 10000
                If Y1 > 0 Then
                    ' Walking down from the aligned tick near the top, majors are drawn in gray
                    ' with four sub-ticks below each.
                    e.Graphics.DrawLine(System.Drawing.Pens.Gray, 0, Y1, mhRuler, Y1)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 + NstepX / 5, mhRuler, Y1 + NstepX / 5)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 + 2 * NstepX / 5, mhRuler, Y1 + 2 * NstepX / 5)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 + 3 * NstepX / 5, mhRuler, Y1 + 3 * NstepX / 5)
                    e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 + 4 * NstepX / 5, mhRuler, Y1 + 4 * NstepX / 5)

                    'soluzione al problema di costruire testo in verticale
                    e.Graphics.TranslateTransform(0, Y1 + 1)
                    ' The origin moves to the tick and the axes turn −90°, so the label runs
                    ' bottom to top along the ruler. The transform is reset after each label.
                    e.Graphics.RotateTransform(-90)
                    ' Values are negated so they grow upward. For example, a tick 200 px above
                    ' pOrigine_Y at scale 100 reads "2.00".
                    e.Graphics.DrawString(Format(-(Y1 - pOrigine_Y) / scala_e, "#,##0.00"), pFontRuler, Brushes.Black, 0, 0)
                    e.Graphics.ResetTransform()

                End If
                Y1 += iStep

                If Y1 >= Me.Height Then Exit For
            Next

            'more
            Y1 = pOrigine_Y - CInt(pOrigine_Y / iStep) * iStep
            ' The upward pass mirrors the leftward one: sub-ticks above the starting tick, no
            ' label at i = 0, and the next step ends the loop at mhRuler.
            If Y1 > 0 Then
                For i = 0 To 10000
                    If Y1 < Me.Height Then

                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, Y1, mhRuler, Y1)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 - NstepX / 5, mhRuler, Y1 - NstepX / 5)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 - 2 * NstepX / 5, mhRuler, Y1 - 2 * NstepX / 5)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 - 3 * NstepX / 5, mhRuler, Y1 - 3 * NstepX / 5)
                        e.Graphics.DrawLine(System.Drawing.Pens.Silver, mhRulerTiny, Y1 - 4 * NstepX / 5, mhRuler, Y1 - 4 * NstepX / 5)
                        'soluzione al problema di costruire testo in verticale
                        e.Graphics.TranslateTransform(0, Y1 - 1)
                        e.Graphics.RotateTransform(-90)
                        If i > 0 Then e.Graphics.DrawString(Format(-(Y1 - pOrigine_Y) / scala_e, "#,##0.00"), pFontRuler, Brushes.Black, 0, 0)
                        e.Graphics.ResetTransform()

                    End If
                    Y1 -= iStep
                    If Y1 <= mhRuler Then Exit For
                Next
            End If

            ' Fills the square where the two rulers meet, hiding ticks that overlap there.
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, 0, 0, mhRuler, mhRuler)

        End If

        'Snappato
        If pPosizioneMouse_Snappato_Mostra Then
            ' Magnetic snaps get dotted guide lines across the paper: vertical for X, horizontal
            ' for Y, both for XY. The other snap kinds get no guide here.
            Dim pstick = New Pen(Color.RoyalBlue)
            pstick.DashStyle = Drawing2D.DashStyle.Dot

            Select Case pPosizioneMouse_Snappato_MostraSimbolo
                Case ETIPOSNAP.MAGNETICO_X
                    e.Graphics.DrawLine(pstick, pPosizioneMouse_Snappato_x, 0, pPosizioneMouse_Snappato_x, PaperHeight)
                Case ETIPOSNAP.MAGNETICO_Y
                    e.Graphics.DrawLine(pstick, 0, pPosizioneMouse_Snappato_y, PaperWidth, pPosizioneMouse_Snappato_y)
                Case ETIPOSNAP.MAGNETICO_XY
                    e.Graphics.DrawLine(pstick, pPosizioneMouse_Snappato_x, 0, pPosizioneMouse_Snappato_x, PaperHeight)
                    e.Graphics.DrawLine(pstick, 0, pPosizioneMouse_Snappato_y, PaperWidth, pPosizioneMouse_Snappato_y)
                Case ETIPOSNAP.PUNTO
                Case ETIPOSNAP.MEDIANO
                Case ETIPOSNAP.VICINO
                Case ETIPOSNAP.NESSUNO
            End Select
            pstick.Dispose()
        End If
        ' Posizione_mouse

        If pPosizioneMouse_Snappato_Mostra Then


            ' Unit vector from pivot 1 to the snapped point. If the two coincide, d is 0 and the
            ' Single division gives NaN, which reaches the NORMALE marker and the window preview.
            Dim dx As Single = pPosizioneMouse_Snappato_x - PosizioneMousePivot1_X
            Dim dy As Single = pPosizioneMouse_Snappato_y - PosizioneMousePivot1_y
            Dim d As Single = Math.Sqrt(dx ^ 2 + dy ^ 2)

            ' Versore
            dx /= d
            dy /= d


            'Snappato
            Dim penSnap As New Pen(Color.RoyalBlue, 2)
            ' Each snap kind has its own marker at the snapped point. X and Y get a 20 px tick
            ' across the snapped axis, MEDIANO a three-segment bracket, PUNTO a 12 px square,
            ' VICINO an X plus a dashed line from pivot 1, and NORMALE a right-angle mark plus
            ' that dashed line.
            Select Case pPosizioneMouse_Snappato_MostraSimbolo
                Case ETIPOSNAP.MAGNETICO_X
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y + 10, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y - 10)
                Case ETIPOSNAP.MAGNETICO_Y
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x - 10, pPosizioneMouse_Snappato_y, pPosizioneMouse_Snappato_x + 10, pPosizioneMouse_Snappato_y)
                Case ETIPOSNAP.MEDIANO
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x - 12, pPosizioneMouse_Snappato_y + 12, pPosizioneMouse_Snappato_x + 12, pPosizioneMouse_Snappato_y + 12)
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x - 12, pPosizioneMouse_Snappato_y - 12, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y - 12)
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x + 12, pPosizioneMouse_Snappato_y - 12, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y - 12)
                Case ETIPOSNAP.PUNTO
                    e.Graphics.DrawRectangle(penSnap, pPosizioneMouse_Snappato_x - 6, pPosizioneMouse_Snappato_y - 6, 12, 12)
                Case ETIPOSNAP.VICINO
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x - 5, pPosizioneMouse_Snappato_y + 5, pPosizioneMouse_Snappato_x + 5, pPosizioneMouse_Snappato_y - 5)
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x - 5, pPosizioneMouse_Snappato_y - 5, pPosizioneMouse_Snappato_x + 5, pPosizioneMouse_Snappato_y + 5)
                    e.Graphics.DrawLine(LineaCostruzione_PennaDash, PosizioneMousePivot1_X, PosizioneMousePivot1_y, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y)
                Case ETIPOSNAP.NORMALE
                    ' The right-angle mark is built from the unit direction and its normal, 12 px
                    ' each. For direction (1, 0) its corners are (x+12, y), (x+12, y+12) and (x,
                    ' y+12).
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x + 12 * dx, pPosizioneMouse_Snappato_y + 12 * dy, pPosizioneMouse_Snappato_x + 12 * dx - 12 * dy, pPosizioneMouse_Snappato_y + 12 * dy + 12 * dx)
                    e.Graphics.DrawLine(penSnap, pPosizioneMouse_Snappato_x + 12 * dx - 12 * dy, pPosizioneMouse_Snappato_y + 12 * dy + 12 * dx, pPosizioneMouse_Snappato_x - 12 * dy, pPosizioneMouse_Snappato_y + 12 * dx)
                    e.Graphics.DrawLine(LineaCostruzione_PennaDash, PosizioneMousePivot1_X, PosizioneMousePivot1_y, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y)

                Case ETIPOSNAP.NESSUNO

            End Select
            penSnap.Dispose()

            ' Conversione di scala
            dx *= scala_e
            ' After scaling, dx/dy are pixels per user unit along the direction, so dx·LFinestra
            ' below is LFinestra units in pixels.
            dy *= scala_e


            If Pivot Then

                ' Each product is ≤ 0 when the snapped point lies between the two pivots on that
                ' axis. For example, pivots at x 0 and 100 with snapped x 40 give 40·(−60) ≤ 0.
                ' When both axes pass, both partial distances are shown, each at the midpoint of
                ' its part.
                If (pPosizioneMouse_Snappato_x - PosizioneMousePivot1_X) * (pPosizioneMouse_Snappato_x - PosizioneMousePivot2_X) <= 0 AndAlso (pPosizioneMouse_Snappato_y - PosizioneMousePivot1_y) * (pPosizioneMouse_Snappato_y - PosizioneMousePivot2_y) <= 0 Then
                    ' Distances are converted from pixels to user units by dividing by scala_e and
                    ' written with two decimals.
                    d = Math.Sqrt((pPosizioneMouse_Snappato_x - PosizioneMousePivot1_X) ^ 2 + (pPosizioneMouse_Snappato_y - PosizioneMousePivot1_y) ^ 2) / scala_e

                    Dim s As String = String.Format("{0}", d.ToString("N2"))

                    e.Graphics.DrawString(s, Font, Brushes.Black, (PosizioneMousePivot1_X + pPosizioneMouse_Snappato_x) / 2, (PosizioneMousePivot1_y + pPosizioneMouse_Snappato_y) / 2)


                    Dim l2 As Single
                    l2 = Math.Sqrt((pPosizioneMouse_Snappato_x - PosizioneMousePivot2_X) ^ 2 + (pPosizioneMouse_Snappato_y - PosizioneMousePivot2_y) ^ 2) / scala_e

                    s = String.Format("{0}", l2.ToString("N2"))

                    e.Graphics.DrawString(s, Font, Brushes.Black, (PosizioneMousePivot2_X + pPosizioneMouse_Snappato_x) / 2, (PosizioneMousePivot2_y + pPosizioneMouse_Snappato_y) / 2)
                Else
                    ' Outside the pivots' box, only the distance from pivot 1 is shown.
                    d = Math.Sqrt((pPosizioneMouse_Snappato_x - PosizioneMousePivot1_X) ^ 2 + (pPosizioneMouse_Snappato_y - PosizioneMousePivot1_y) ^ 2) / scala_e

                    Dim f As Single
                    f = d

                    Dim s As String = String.Format("{0}", f.ToString("N2"))

                    e.Graphics.DrawString(s, Font, Brushes.Black, (PosizioneMousePivot1_X + pPosizioneMouse_Snappato_x) / 2, (PosizioneMousePivot1_y + pPosizioneMouse_Snappato_y) / 2)
                End If

                If mStatus = Common.nmDesigner2DStatus.Normal Then '  Modalità 0 MODALITà NORMALE
                    ' The window preview is shown only in Normal status: a 6 px black bar along
                    ' the direction, 2·LFinestra units long.
                    Dim TorP As New Pen(Color.Black, 6)
                    ' Pivot_PuntoInserimento selects where the bar sits: 0 centers it on the
                    ' snapped point, 1 starts it there, 2 ends it there. Other values draw no bar.
                    Select Case Pivot_PuntoInserimento
                        Case 0 ' Centro
                            e.Graphics.DrawLine(TorP, pPosizioneMouse_Snappato_x - dx * LFinestra, pPosizioneMouse_Snappato_y - dy * LFinestra, pPosizioneMouse_Snappato_x + dx * LFinestra, pPosizioneMouse_Snappato_y + dy * LFinestra)
                        Case 1 ' Inizio
                            e.Graphics.DrawLine(TorP, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y, pPosizioneMouse_Snappato_x + 2 * dx * LFinestra, pPosizioneMouse_Snappato_y + 2 * dy * LFinestra)
                        Case 2 ' Fine 
                            e.Graphics.DrawLine(TorP, pPosizioneMouse_Snappato_x - 2 * dx * LFinestra, pPosizioneMouse_Snappato_y - 2 * dy * LFinestra, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y)
                    End Select

                    Select Case Pivot_Allinea
                        Case 0 ' Asse
                        Case 1
                            e.Graphics.DrawString("E", Font, Brushes.Black, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y)
                        Case 2
                            e.Graphics.DrawString("I", Font, Brushes.Black, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y)
                        Case 3
                            e.Graphics.DrawString("M", Font, Brushes.Black, pPosizioneMouse_Snappato_x, pPosizioneMouse_Snappato_y)
                    End Select
                    TorP.Dispose()

                End If
            End If

        End If

        If pOrigine_Mostra Then
            ' The origin cross has arms pOrigine_LCroce long. The optional label sits 10 px right
            ' of and below it.
            e.Graphics.DrawLine(pOrigine_Penna, pOrigine_X - pOrigine_LCroce, pOrigine_Y, pOrigine_X + pOrigine_LCroce, pOrigine_Y)
            e.Graphics.DrawLine(pOrigine_Penna, pOrigine_X, pOrigine_Y + pOrigine_LCroce, pOrigine_X, pOrigine_Y - pOrigine_LCroce)
        End If
        If pOrigine_Mostra Then
            ' The label is drawn only when pOrigine_Stringa is not empty.
            If pOrigine_Stringa <> "" Then
                e.Graphics.DrawString(pOrigine_Stringa, Font, Brushes.Black, pOrigine_X + 10, pOrigine_Y + 10)
            End If
        End If


        If mMostraLineaCostruzione Then
            ' Round anchors mark both ends of the construction line. They are set on the shared
            ' pen at each paint.
            pLineaCostruzione_Penna.EndCap = Drawing2D.LineCap.RoundAnchor
            pLineaCostruzione_Penna.StartCap = Drawing2D.LineCap.RoundAnchor

            If pLineaCostruzioneSpessore > 0 Then
                ' disegno una figura bidimensionale
                Verso_X = mMouseXmm - mMouseXdn
                ' The construction line runs from the mouse-down point (…dn) to the current mouse
                ' point (…mm).
                Verso_Y = mMouseYmm - mMouseYdn

                ' A zero-length drag gives L = 0, and in thick mode nothing is drawn, which avoids
                ' the division below.
                L = Math.Sqrt(Verso_X ^ 2 + Verso_Y ^ 2)

                If L > 0 Then
                    Verso_X /= L
                    Verso_Y /= L

                    Rx1 = 0
                    Ry1 = 0
                    Rx2 = 0
                    Ry2 = 0

                    Lx1 = 0
                    Ly1 = 0
                    Lx2 = 0
                    Ly2 = 0

                    ' The band's normal is (Verso_Y, −Verso_X). The R edge and the L edge are set
                    ' along it according to the alignment. For example, a drag from (0, 0) to
                    ' (100, 0) with thickness 20 gives: DESTRA, R on the line and L at y −20;
                    ' SINISTRA, L at y +20; CENTRO, R at −10 and L at +10.
                    Select Case pLineaCostruzioneAllineamento
                        Case E_ALLINEA.DESTRA
                            Rx1 = mMouseXdn
                            Ry1 = mMouseYdn
                            Rx2 = mMouseXmm
                            Ry2 = mMouseYmm
                            Lx1 = mMouseXdn + Verso_Y * pLineaCostruzioneSpessore
                            Ly1 = mMouseYdn - Verso_X * pLineaCostruzioneSpessore
                            Lx2 = mMouseXmm + Verso_Y * pLineaCostruzioneSpessore
                            Ly2 = mMouseYmm - Verso_X * pLineaCostruzioneSpessore
                        Case E_ALLINEA.CENTRO
                            Rx1 = mMouseXdn + Verso_Y * pLineaCostruzioneSpessore / 2
                            Ry1 = mMouseYdn - Verso_X * pLineaCostruzioneSpessore / 2
                            Rx2 = mMouseXmm + Verso_Y * pLineaCostruzioneSpessore / 2
                            Ry2 = mMouseYmm - Verso_X * pLineaCostruzioneSpessore / 2
                            Lx1 = mMouseXdn + Verso_Y * -pLineaCostruzioneSpessore / 2
                            Ly1 = mMouseYdn - Verso_X * -pLineaCostruzioneSpessore / 2
                            Lx2 = mMouseXmm + Verso_Y * -pLineaCostruzioneSpessore / 2
                            Ly2 = mMouseYmm - Verso_X * -pLineaCostruzioneSpessore / 2
                        Case E_ALLINEA.SINISTRA
                            Rx1 = mMouseXdn
                            Ry1 = mMouseYdn
                            Rx2 = mMouseXmm
                            Ry2 = mMouseYmm
                            Lx1 = mMouseXdn + Verso_Y * -pLineaCostruzioneSpessore
                            Ly1 = mMouseYdn - Verso_X * -pLineaCostruzioneSpessore
                            Lx2 = mMouseXmm + Verso_Y * -pLineaCostruzioneSpessore
                            Ly2 = mMouseYmm - Verso_X * -pLineaCostruzioneSpessore
                    End Select
                    ' The vertices R1, R2, L2, L1 trace the band's outline in order, so the
                    ' polygon does not cross itself.
                    Dim lista As New List(Of PointF)
                    lista.Add(New PointF(Rx1, Ry1))
                    lista.Add(New PointF(Rx2, Ry2))
                    lista.Add(New PointF(Lx2, Ly2))
                    lista.Add(New PointF(Lx1, Ly1))
                    Dim lineargradientBrush As Drawing2D.LinearGradientBrush
                    ' The gradient runs from R1 to L1, across the thickness, fading from Silver to
                    ' transparent.
                    lineargradientBrush = New Drawing2D.LinearGradientBrush(lista.Item(0), _
                                                                     lista.Item(3), _
                                                                     Drawing.Color.Silver, _
                                                                     Drawing.Color.Transparent)
                    ' After the fill, the four edges are outlined with the construction pen.
                    e.Graphics.FillPolygon(lineargradientBrush, lista.ToArray)

                    lineargradientBrush.Dispose()
                    e.Graphics.DrawLine(pLineaCostruzione_Penna, Rx1, Ry1, Rx2, Ry2)
                    e.Graphics.DrawLine(pLineaCostruzione_Penna, Lx1, Ly1, Lx2, Ly2)
                    e.Graphics.DrawLine(pLineaCostruzione_Penna, Lx1, Ly1, Rx1, Ry1)
                    e.Graphics.DrawLine(pLineaCostruzione_Penna, Rx2, Ry2, Lx2, Ly2)

                End If
            Else
                ' Without thickness, a single line joins the two mouse points.
                e.Graphics.DrawLine(pLineaCostruzione_Penna, mMouseXmm, mMouseYmm, mMouseXdn, mMouseYdn)
            End If ' pLineaCostruzioneSpessore > 0
            Dim lavoroDX As Single
            Dim lavoroDY As Single
            Dim lavoroD As Single
            Dim angolo As Single
            If pMostraDXDYCostruzione Then
                Dim AggiustaY As Single = 30  ' || Dy || l   ------> Simile a quota tecnica
                Dim AggiustaX As Single = 20  '  --- l0 ------> Simile a quota tecnica

                ' Dimension annotation. Length is in user units, and the angle is Atan(dy/dx) in
                ' degrees, which stays within ±90°. A vertical drag gives ±90 by the sign of dy.
                lavoroDX = mMouseXmm - mMouseXdn
                lavoroDY = mMouseYmm - mMouseYdn
                ' Trovo Lunghezza
                lavoroD = Math.Sqrt(lavoroDX ^ 2 + lavoroDY ^ 2) / scala_e
                If lavoroDX <> 0 Then
                    ' trovo angolo rispetto alla griglia 
                    angolo = Math.Atan(lavoroDY / lavoroDX) * 180 / Math.PI
                Else
                    angolo = Math.Sign(lavoroDY) * 90
                End If
                ' Angle and components are rounded to 0.1 for display. The rounded components are
                ' reused for the leg labels.
                angolo = Math.Round(angolo, 1)

                lavoroDX /= scala_e
                lavoroDY /= scala_e
                lavoroDX = Math.Round(lavoroDX, 1)
                lavoroDY = Math.Round(lavoroDY, 1)

                If pLineaCostruzioneSpessore > 0 Then
                    ' The dimension line's distance from the drag (30 px) and the start of its
                    ' extension lines (20 px) are pushed out by the band thickness so they clear
                    ' the band.
                    AggiustaY += pLineaCostruzioneSpessore
                    AggiustaX += pLineaCostruzioneSpessore
                End If
                ' The length goes back to pixels for drawing in the rotated frame. Because Atan
                ' loses the quadrant, a leftward drag is drawn with a negative length. For
                ' example, a drag 100 px left gives angle 0 and length −100.
                lavoroD *= scala_e
                If lavoroDX < 0 Then
                    lavoroD = -lavoroD
                ElseIf lavoroDX = 0 Then

                End If
                ' An upward drag moves the dimension to the other side of the line.
                If lavoroDY < 0 Then
                    AggiustaY = -AggiustaY
                    AggiustaX = -AggiustaX

                End If
                e.Graphics.TranslateTransform(mMouseXdn, mMouseYdn)
                e.Graphics.RotateTransform(angolo)

                ' Carotaggio
                e.Graphics.DrawLine(LineaCostruzione_PennaDash, 0, AggiustaY, lavoroD, AggiustaY)
                ' Two extension lines join the ends of the drag to the dimension line, all in the
                ' frame rotated about the mouse-down point.
                e.Graphics.DrawLine(LineaCostruzione_PennaDash, 0, AggiustaX, 0, AggiustaY)
                e.Graphics.DrawLine(LineaCostruzione_PennaDash, lavoroD, AggiustaX, lavoroD, AggiustaY)
                'SCRITTURA DL DX DY TESTO
                Dim S As String = String.Format("{0} ; {1} °", (lavoroD / scala_e).ToString("0.00"), (angolo - griglia_angolo).ToString("0.0"))
                ' The text is the length in units and the angle relative to the grid. For example,
                ' 30° with griglia_angolo 10 gives "20.0 °".
                Dim sf3 = New StringFormat
                ' Short dimensions (under 150 px) put the text at the far end, right-aligned when
                ' the length is negative. Longer ones center it on the dimension line.
                If Math.Abs(lavoroD) < 150 Then ' 20129611
                    sf3.LineAlignment = StringAlignment.Far
                    If lavoroD < 0 Then
                        sf3.Alignment = StringAlignment.Far
                    End If
                    e.Graphics.DrawString(S, pFontPaint, Brushes.Black, lavoroD, AggiustaY, sf3)
                Else
                    sf3.Alignment = StringAlignment.Center
                    sf3.LineAlignment = StringAlignment.Far
                    e.Graphics.DrawString(S, pFontPaint, Brushes.Black, lavoroD / 2, AggiustaY, sf3)
                End If

                e.Graphics.ResetTransform()
                ' The axis components are drawn as dashed right-angle legs through (mMouseXmm,
                ' mMouseYdn) only when the drag is not axis-aligned, meaning not 0° and more than
                ' 0.01° from ±90°. A component that rounds to 0 gets no label.
                If angolo <> 0 And (Math.Abs(90 - Math.Abs(angolo)) > 0.01) Then
                    e.Graphics.DrawLine(LineaCostruzione_PennaDash, mMouseXmm, mMouseYdn, mMouseXdn, mMouseYdn)
                    e.Graphics.DrawLine(LineaCostruzione_PennaDash, mMouseXmm, mMouseYmm, mMouseXmm, mMouseYdn)
                    sf3 = New StringFormat
                    sf3.Alignment = StringAlignment.Center
                    If lavoroDX <> 0 Then e.Graphics.DrawString(lavoroDX.ToString("0.00"), pFontPaint, Brushes.Black, (mMouseXmm + mMouseXdn) / 2, mMouseYdn, sf3)
                    sf3 = New StringFormat
                    sf3.LineAlignment = StringAlignment.Center
                    If lavoroDY <> 0 Then e.Graphics.DrawString(lavoroDY.ToString("0.00"), pFontPaint, Brushes.Black, mMouseXmm, (mMouseYdn + mMouseYmm) / 2, sf3)
                End If
            End If
            ' Custom construction text. Multi-line text is anchored at the mouse and aligned so it
            ' extends in the drag direction. For example, a drag right and down puts it
            ' below-right of the cursor. Single-line text is centered above the midpoint.
            If pLineaCostruzione_Stringa <> "" Then
                sf = New StringFormat
                If pLineaCostruzione_Stringa.Contains(vbNewLine) Then
                    If mMouseXmm - mMouseXdn > 0 Then
                        sf.Alignment = StringAlignment.Near
                    Else
                        sf.Alignment = StringAlignment.Far
                    End If

                    If mMouseYmm - mMouseYdn > 0 Then
                        sf.LineAlignment = StringAlignment.Near
                    Else
                        sf.LineAlignment = StringAlignment.Far
                    End If

                    e.Graphics.DrawString(pLineaCostruzione_Stringa, pFontPaint, Brushes.Black, mMouseXmm, mMouseYmm, sf)
                Else
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Far
                    e.Graphics.DrawString(pLineaCostruzione_Stringa, pFontPaint, Brushes.Black, (mMouseXmm + mMouseXdn) / 2, (mMouseYmm + mMouseYdn) / 2, sf)
                End If
            End If
        End If
        If mMostraLineaCostruzione2 Then
            ' The second construction line is dashed and has no annotations.
            e.Graphics.DrawLine(pLineaCostruzione_PennaDash, mMouseXmm2, mMouseYmm2, mMouseXdn2, mMouseYdn2)
        End If

        If mMostraCerchio Then
            ' A negative first radius switches to outline mode: the four centers are joined in
            ' order 0-1-2-3 and closed back to 0.
            If RaggioCerchio(0) < 0 Then
                ' visualizzo Carotaggio.....
                e.Graphics.DrawLine(System.Drawing.Pens.RoyalBlue, CentroCerchioX(0), CentroCerchioY(0), CentroCerchioX(1), CentroCerchioY(1))
                e.Graphics.DrawLine(System.Drawing.Pens.RoyalBlue, CentroCerchioX(1), CentroCerchioY(1), CentroCerchioX(2), CentroCerchioY(2))
                e.Graphics.DrawLine(System.Drawing.Pens.RoyalBlue, CentroCerchioX(2), CentroCerchioY(2), CentroCerchioX(3), CentroCerchioY(3))
                e.Graphics.DrawLine(System.Drawing.Pens.RoyalBlue, CentroCerchioX(0), CentroCerchioY(0), CentroCerchioX(3), CentroCerchioY(3))
            Else
                ' Otherwise circles are drawn until the first zero radius. The value is used as
                ' the diameter of the bounding box, so a value of 40 gives a circle 40 px across.
                For i = 0 To CentroCerchioX.Length - 1
                    If RaggioCerchio(i) = 0 Then Exit For
                    e.Graphics.DrawEllipse(System.Drawing.Pens.RoyalBlue, CentroCerchioX(i) - RaggioCerchio(i) / 2, CentroCerchioY(i) - RaggioCerchio(i) / 2, RaggioCerchio(i), RaggioCerchio(i))
                Next
            End If
        End If

        If HiLiteLato Then
            ' Disegna linea spessa che mostra il lato oggetto del quotatore
            Dim penHL As New Pen(Color.Red, 4)
            ' The highlighted side is a 4 px red line with rounded ends between P1Lato and P2Lato.
            penHL.DashCap = Drawing2D.DashCap.Round
            penHL.EndCap = Drawing2D.LineCap.Round
            penHL.StartCap = Drawing2D.LineCap.Round
            e.Graphics.DrawLine(penHL, P1Lato.X, P1Lato.Y, P2Lato.X, P2Lato.Y)
        End If

        If pListaPunti IsNot Nothing AndAlso pListaPunti.Count > 0 Then
            sf = New Drawing.StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Center
            ' Mostro le quote dei punti in base
            Dim mPen As New Pen(Color.DarkGray, 2)
            ' Each point gets a 16 px cross. A height label appears only when pListaPuntiH has an
            ' entry at that index and it is non-zero.
            For i = 0 To pListaPunti.Count - 1
                e.Graphics.DrawLine(mPen, pListaPunti(i).X + 8, pListaPunti(i).Y, pListaPunti(i).X - 8, pListaPunti(i).Y)
                e.Graphics.DrawLine(mPen, pListaPunti(i).X, pListaPunti(i).Y + 8, pListaPunti(i).X, pListaPunti(i).Y - 8)
                If i < pListaPuntiH.Count Then
                    If pListaPuntiH(i) <> 0 Then
                        e.Graphics.DrawString("h=" & pListaPuntiH(i).ToString("0.00"), pFontPaint, Brushes.Black, pListaPunti(i).X + 3, pListaPunti(i).Y, sf)
                    End If
                End If
            Next
            mPen.Dispose()
        End If
        If ListaPuntiCollegati2 IsNot Nothing AndAlso ListaPuntiCollegati2.Count > 0 Then
            ' Poligono
            If PuntiCollegatiPoligono And ListaPuntiCollegati2.Count >= 3 Then
                ' The translucent gray fill (alpha 100) needs polygon mode and at least 3 points.
                ' The dashed polyline that follows is left open.
                Dim Brush As New SolidBrush(Color.FromArgb(100, 192, 192, 192))
                e.Graphics.FillPolygon(Brush, ListaPuntiCollegati2.ToArray)
                Brush.Dispose()
            End If

            For i = 0 To ListaPuntiCollegati2.Count - 2
                Rx1 = ListaPuntiCollegati2.Item(i).X
                Ry1 = ListaPuntiCollegati2.Item(i).Y
                Rx2 = ListaPuntiCollegati2.Item(i + 1).X
                Ry2 = ListaPuntiCollegati2.Item(i + 1).Y

                e.Graphics.DrawLine(pLineaCostruzione_PennaDash, Rx1, Ry1, Rx2, Ry2)

            Next
        End If
        'ListaPuntiCollegati
        If pListaPuntiCollegati IsNot Nothing AndAlso pListaPuntiCollegati.Count > 0 Then
            ' Poligono
            If PuntiCollegatiPoligono And pListaPuntiCollegati.Count >= 3 Then
                ' The same fill rule applies to the main connected points list. Its measurements
                ' follow.
                Dim Brush As New SolidBrush(Color.FromArgb(100, 192, 192, 192))
                e.Graphics.FillPolygon(Brush, pListaPuntiCollegati.ToArray)
                Brush.Dispose()
            End If

            ' W_Area accumulates the shoelace sum and W_L the length of the open polyline. The
            ' min/max bounds are used to center the final label.
            Dim W_Area As Single
            Dim W_L As Single

            ' The bounds start at opposite extremes so the first point sets them.
            Dim x_max As Single = System.Single.MinValue
            Dim x_min As Single = System.Single.MaxValue
            Dim y_max As Single = System.Single.MinValue
            Dim y_min As Single = System.Single.MaxValue
            Dim Lx1a, Ly1a As Single
            Dim Ax, Ay, lhauto As Single
            For i = 0 To pListaPuntiCollegati.Count - 1
                If i < pListaPuntiCollegati.Count - 1 Then
                    ' Shoelace term (x[i+1]·y[i] − x[i]·y[i+1])/2. Its sign depends on the point
                    ' order, and the absolute value is taken after the closing term.
                    W_Area += (pListaPuntiCollegati(i + 1).X * pListaPuntiCollegati(i).Y - pListaPuntiCollegati(i).X * pListaPuntiCollegati(i + 1).Y) / 2

                    Verso_X = pListaPuntiCollegati(i + 1).X - pListaPuntiCollegati(i).X
                    Verso_Y = pListaPuntiCollegati(i + 1).Y - pListaPuntiCollegati(i).Y

                    ' Every consecutive pair adds its length to W_L. The closing edge from the
                    ' last point back to the first is never added, even in polygon mode.
                    L = Math.Sqrt(Verso_X ^ 2 + Verso_Y ^ 2)
                    W_L += L

                    ' Se il tipo di porta risulta LINEA SPESSA allora disegno quelle linee ++ grosse cosi 
                    ' capisco quali sono veramente.
                    If pLineaCostruzioneSpessore > 0 Then
                        ' Thick mode uses the same band offsets as the construction line, computed
                        ' relative to zero and then moved onto each segment's endpoints. Only
                        ' outlines are drawn, with no fill and no length label.
                        If L > 0 Then

                            Verso_X /= L
                            Verso_Y /= L

                            Rx1 = 0
                            Ry1 = 0
                            Rx2 = 0
                            Ry2 = 0

                            Lx1 = 0
                            Ly1 = 0
                            Lx2 = 0
                            Ly2 = 0

                            Select Case pLineaCostruzioneAllineamento
                                Case E_ALLINEA.DESTRA
                                    Rx1 = 0
                                    Ry1 = 0
                                    Rx2 = 0
                                    Ry2 = 0
                                    Lx1 = 0 + Verso_Y * pLineaCostruzioneSpessore
                                    Ly1 = 0 - Verso_X * pLineaCostruzioneSpessore
                                    Lx2 = 0 + Verso_Y * pLineaCostruzioneSpessore
                                    Ly2 = 0 - Verso_X * pLineaCostruzioneSpessore
                                Case E_ALLINEA.CENTRO
                                    Rx1 = 0 + Verso_Y * pLineaCostruzioneSpessore / 2
                                    Ry1 = 0 - Verso_X * pLineaCostruzioneSpessore / 2
                                    Rx2 = 0 + Verso_Y * pLineaCostruzioneSpessore / 2
                                    Ry2 = 0 - Verso_X * pLineaCostruzioneSpessore / 2
                                    Lx1 = 0 + Verso_Y * -pLineaCostruzioneSpessore / 2
                                    Ly1 = 0 - Verso_X * -pLineaCostruzioneSpessore / 2
                                    Lx2 = 0 + Verso_Y * -pLineaCostruzioneSpessore / 2
                                    Ly2 = 0 - Verso_X * -pLineaCostruzioneSpessore / 2
                                Case E_ALLINEA.SINISTRA
                                    Rx1 = 0
                                    Ry1 = 0
                                    Rx2 = 0
                                    Ry2 = 0
                                    Lx1 = 0 + Verso_Y * -pLineaCostruzioneSpessore
                                    Ly1 = 0 - Verso_X * -pLineaCostruzioneSpessore
                                    Lx2 = 0 + Verso_Y * -pLineaCostruzioneSpessore
                                    Ly2 = 0 - Verso_X * -pLineaCostruzioneSpessore
                            End Select


                            ' GRAFICA

                            Rx1 += pListaPuntiCollegati(i).X
                            ' The start offsets are moved to point i and the end offsets to point
                            ' i+1.
                            Ry1 += pListaPuntiCollegati(i).Y
                            Lx1 += pListaPuntiCollegati(i).X
                            Ly1 += pListaPuntiCollegati(i).Y

                            Rx2 += pListaPuntiCollegati(i + 1).X
                            Ry2 += pListaPuntiCollegati(i + 1).Y
                            Lx2 += pListaPuntiCollegati(i + 1).X
                            Ly2 += pListaPuntiCollegati(i + 1).Y

                            Dim lista As New List(Of PointF)
                            lista.Add(New PointF(Rx1, Ry1))
                            lista.Add(New PointF(Rx2, Ry2))
                            lista.Add(New PointF(Lx2, Ly2))
                            lista.Add(New PointF(Lx1, Ly1))


                            ' Four edges outline the band of this segment.
                            e.Graphics.DrawLine(pLineaCostruzione_Penna, Rx1, Ry1, Rx2, Ry2)
                            e.Graphics.DrawLine(pLineaCostruzione_Penna, Lx1, Ly1, Lx2, Ly2)
                            e.Graphics.DrawLine(pLineaCostruzione_Penna, Lx1, Ly1, Rx1, Ry1)
                            e.Graphics.DrawLine(pLineaCostruzione_Penna, Rx2, Ry2, Lx2, Ly2)


                        End If
                    Else
                        ' Thin mode draws a gray segment and writes its length, rotated to follow
                        ' the segment, at its midpoint.
                        e.Graphics.DrawLine(Pens.DarkGray, pListaPuntiCollegati(i).X, pListaPuntiCollegati(i).Y, pListaPuntiCollegati(i + 1).X, pListaPuntiCollegati(i + 1).Y)

                        ' Scrivo in automatico la lunghezza 
                        Ax = (pListaPuntiCollegati(i).X + pListaPuntiCollegati(i + 1).X) / 2
                        Ay = (pListaPuntiCollegati(i).Y + pListaPuntiCollegati(i + 1).Y) / 2

                        ' The direction runs from point i+1 to point i. Atan of the slope keeps
                        ' the label angle within ±90°, so the text never reads upside down.
                        Lx1a = pListaPuntiCollegati(i).X - pListaPuntiCollegati(i + 1).X
                        Ly1a = pListaPuntiCollegati(i).Y - pListaPuntiCollegati(i + 1).Y
                        If Lx1a <> 0 Then
                            lhauto = Math.Atan(Ly1a / Lx1a) * 180 / Math.PI
                        Else
                            lhauto = Math.Sign(Ly1a) * 90
                        End If

                        e.Graphics.TranslateTransform(Ax, Ay)
                        e.Graphics.RotateTransform(lhauto)
                        Dim f = New Drawing.StringFormat
                        f.Alignment = StringAlignment.Center
                        f.LineAlignment = StringAlignment.Near
                        ' Near places the text below the segment in the rotated frame. Far, used
                        ' when point i+1 lies to the right of point i, places it above.
                        If Lx1a < 0 Then f.LineAlignment = StringAlignment.Far
                        Dim Stringa1 As String
                        Stringa1 = (L / scala_e).ToString("0.00")
                        ' Segments longer than 300 px that are not axis-aligned also show "[dx ;
                        ' dy ; angle°]" in user units.
                        If L > 300 AndAlso lhauto <> 0 AndAlso Math.Abs(lhauto) <> 90 AndAlso Math.Abs(lhauto) <> 180 AndAlso Math.Abs(lhauto) <> 270 Then
                            Stringa1 = (L / scala_e).ToString("0.00") & " [" & (Lx1a / scala_e).ToString("0.00") & " ; " & (Ly1a / scala_e).ToString("0.00") & " ; " & lhauto.ToString("0.0") & "°]"

                        End If
                        e.Graphics.DrawString(Stringa1, pFontPaint, Brushes.Black, 0, 0, f)

                        ' Rotation and translation are undone in reverse order, restoring the
                        ' transform without a reset.
                        e.Graphics.RotateTransform(-lhauto)
                        e.Graphics.TranslateTransform(-Ax, -Ay)
                    End If ' pLineaCostruzioneSpessore > 0

                End If
                ' Bounds include every point, the last one too.
                x_max = Math.Max(x_max, pListaPuntiCollegati(i).X)
                x_min = Math.Min(x_min, pListaPuntiCollegati(i).X)
                y_max = Math.Max(y_max, pListaPuntiCollegati(i).Y)
                y_min = Math.Min(y_min, pListaPuntiCollegati(i).Y)
            Next


            ' Correzione finale
            W_Area += (pListaPuntiCollegati.Item(0).X * pListaPuntiCollegati.Item(pListaPuntiCollegati.Count - 1).Y - pListaPuntiCollegati.Item(pListaPuntiCollegati.Count - 1).X * pListaPuntiCollegati.Item(0).Y) / 2
            ' Square pixels become square units by dividing by scala_e², and the length is divided
            ' by scala_e. For example, a 200×100 px rectangle at scale 100 gives 20000/10000 =
            ' 2.00 m².
            W_Area = Math.Abs(W_Area) / (scala_e * scala_e)
            W_L = Math.Abs(W_L) / scala_e

            sf = New Drawing.StringFormat
            ' Polygon mode shows area and length, and polyline mode shows only length. The label
            ' is centered on the bounding box and left out when the value rounds to 0.00.
            If PuntiCollegatiPoligono Then
                If CSng(W_Area.ToString("0.00")) <> 0 Then
                    sf = New Drawing.StringFormat
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString(String.Format("A={0} m² - L={1} m", W_Area.ToString("0.00"), W_L.ToString("N2")), pFontPaint, Brushes.Black, (x_max + x_min) / 2, (y_max + y_min) / 2, sf)
                End If
            Else
                If CSng(W_L.ToString("0.00")) <> 0 Then
                    sf = New Drawing.StringFormat
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    e.Graphics.DrawString("L=" & W_L.ToString("0.00") & " m", pFontPaint, Brushes.Black, (x_max + x_min) / 2, (y_max + y_min) / 2, sf)
                End If
            End If


        End If

        Dim SpostX As Single
        Dim SpostY As Single

        If pPosizioneMouse_Mostra Then


            ' The frame is turned by the grid angle about the gridded mouse point, so the cursor
            ' cross and the texts line up with the grid.
            e.Graphics.TranslateTransform(pPosizioneMouse_Grigliato_x, pPosizioneMouse_Grigliato_y)
            e.Graphics.RotateTransform(griglia_angolo)
            e.Graphics.TranslateTransform(-pPosizioneMouse_Grigliato_x, -pPosizioneMouse_Grigliato_y)

            ' Testo Posizione mouse ....
            SpostX = mMouseX + 10
            ' Cursor texts start 10 px right of and below the mouse.
            SpostY = mMouseY + 10

            sf = New Drawing.StringFormat
            ' se esco a dx
            If pPosizioneMouse_Testo <> "" Then
                Dim lh = e.Graphics.MeasureString(pPosizioneMouse_Testo, pFontPaint)
                Dim rettangolo As New Rectangle(SpostX, SpostY, lh.Width, lh.Height)

                ' If the text would pass picMain's right edge, it moves to the left of the mouse
                ' and is right-aligned. The same flip happens vertically at the bottom edge.
                If mMouseX + 10 + lh.Width > picMain.Width Then
                    sf.Alignment = StringAlignment.Far
                    SpostX = mMouseX - 10
                    rettangolo = New Rectangle(SpostX - lh.Width, SpostY, lh.Width, lh.Height)

                End If

                If mMouseY + 10 + lh.Height > picMain.Height Then
                    sf.LineAlignment = StringAlignment.Far
                    SpostY = mMouseY - 10
                    rettangolo = New Rectangle(rettangolo.Left, SpostY - lh.Height, lh.Width, lh.Height)
                End If
                ' Disegno rettangolo di sfondo
                e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(32, 192, 192, 192)), rettangolo)
                ' A faint translucent box with a silver outline sits behind the position text.
                e.Graphics.DrawRectangle(Pens.Silver, rettangolo)
                e.Graphics.DrawString(pPosizioneMouse_Testo, pFontPaint, Brushes.Black, SpostX, SpostY, sf)
            End If


            Dim pstick As New Pen(Color.RoyalBlue, 1)

            ' The cursor cross is drawn at the grid-snapped position, with arms
            ' pPosizioneMouse_LCroce long.
            e.Graphics.DrawLine(pstick, pPosizioneMouse_Grigliato_x - pPosizioneMouse_LCroce, pPosizioneMouse_Grigliato_y, pPosizioneMouse_Grigliato_x + pPosizioneMouse_LCroce, pPosizioneMouse_Grigliato_y)
            e.Graphics.DrawLine(pstick, pPosizioneMouse_Grigliato_x, pPosizioneMouse_Grigliato_y - pPosizioneMouse_LCroce, pPosizioneMouse_Grigliato_x, pPosizioneMouse_Grigliato_y + pPosizioneMouse_LCroce)

            If MostraTestoGronda Then
                ' Controllo sull'inizio e la fine del poligono, non è la migliore
                If ListaPuntiCollegati.Count = 0 Then
                    ' Step prompts depend on how many points ListaPuntiCollegati holds: 0 shows
                    ' the first-point text, 1 the second-point text, and more shows none. All
                    ' enabled prompts use the same spot and format, so several at once overlap.
                    e.Graphics.DrawString(My.Resources.Primo_punto_linea_di_gronda, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                ElseIf ListaPuntiCollegati.Count = 1 Then
                    e.Graphics.DrawString(My.Resources.Secondo_punto_linea_di_gronda, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                End If
            End If

            If MostraTestoAttaccoParete Then
                ' Controllo sull'inizio e la fine del poligono, non è la migliore
                If ListaPuntiCollegati.Count = 0 Then
                    e.Graphics.DrawString("Primo punto linea d'attacco alla parete", pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                ElseIf ListaPuntiCollegati.Count = 1 Then
                    e.Graphics.DrawString("Secondo punto linea d'attacco alla parete", pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                End If
            End If

            If MostraTestoGrondaSolare Then
                e.Graphics.DrawString("Disegna il pannello in senso antiorario a partire dalla linea di gronda", pFontPaint, Brushes.Black, SpostX, SpostY, sf)
            End If
            If MostraTestoGeotermia Then
                e.Graphics.DrawString("Disegna l’area dove installare gli scambiatori", pFontPaint, Brushes.Black, SpostX, SpostY, sf)
            End If
            If MostraTestoVelux Then
                e.Graphics.DrawString("Clicca sulla copertura per inserire un lucernario", pFontPaint, Brushes.Black, SpostX, SpostY, sf)

            End If

            If MostraTestoGuida Then
                ' Controllo sull'inizio e la fine del poligono, non è la migliore
                If ListaPuntiCollegati.Count = 0 Then
                    e.Graphics.DrawString(My.Resources.guida1, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                ElseIf ListaPuntiCollegati.Count = 1 Then
                    e.Graphics.DrawString(My.Resources.guida2, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                End If
            End If

            If MostraTestoSpecchia Then
                ' Controllo sull'inizio e la fine del poligono, non è la migliore
                If ListaPuntiCollegati.Count = 0 Then
                    e.Graphics.DrawString(My.Resources.specchia1, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                ElseIf ListaPuntiCollegati.Count = 1 Then
                    e.Graphics.DrawString(My.Resources.specchia2, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                End If
            End If

            If MostraTestoCopia Then
                ' Controllo sull'inizio e la fine del poligono, non è la migliore
                If ListaPuntiCollegati.Count = 0 Then
                    ' Unlike the other two-step prompts, the copy prompt keeps its second text for
                    ' any count above 0.
                    e.Graphics.DrawString(My.Resources.copia1, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                ElseIf ListaPuntiCollegati.Count > 0 Then
                    e.Graphics.DrawString(My.Resources.copia2, pFontPaint, Brushes.Black, SpostX, SpostY, sf)

                End If
            End If

            If MostraTestoRuota Then
                e.Graphics.DrawString(My.Resources.ruota1, pFontPaint, Brushes.Black, SpostX, SpostY, sf)
            End If

            If MostraTestoGENERICO Then
                e.Graphics.DrawString(TestoGenerico, pFontPaint, Brushes.Black, SpostX, SpostY, sf)
            End If

            If MostraTestoSpostaDXF Then
                ' The DXF move prompt asks for the base point while MostraTestoSpostaDXFPrimo is
                ' set, and for the end point afterwards.
                If MostraTestoSpostaDXFPrimo Then
                    e.Graphics.DrawString(My.Resources.Clicca_il_punto_base_dello_sfo, pFontPaint, Brushes.Black, SpostX, SpostY, sf)
                Else
                    e.Graphics.DrawString(My.Resources.Clicca_il_punto_finale, pFontPaint, Brushes.Black, SpostX, SpostY, sf)
                End If

            End If
            ' Drops the grid rotation used for the cursor.
            e.Graphics.ResetTransform()
        End If

        If CurrentDesignMode = Common.nmDesignerMode.Zoom Then
            ' Disegno il rettangolo di Zoom.....
            e.Graphics.DrawLine(mSelectingRectanglePen, mStartZoomX, mStartZoomY, mStopZoomX, mStartZoomY)
            ' The zoom box is drawn as four separate lines, so it shows correctly for a drag in
            ' any direction without normalizing the rectangle.
            e.Graphics.DrawLine(mSelectingRectanglePen, mStartZoomX, mStartZoomY, mStartZoomX, mStopZoomY)
            e.Graphics.DrawLine(mSelectingRectanglePen, mStopZoomX, mStartZoomY, mStopZoomX, mStopZoomY)
            e.Graphics.DrawLine(mSelectingRectanglePen, mStartZoomX, mStopZoomY, mStopZoomX, mStopZoomY)
        End If

        If pVisualizzaCompass Then
            ' The compass's hit region is rebuilt on each paint. The old Region is disposed first.
            If pRegioneCompass IsNot Nothing Then
                pRegioneCompass.Dispose()
            End If

            Dim fw As Single = 40
            Dim H As Single = fw * 2
            Dim W As Single = fw * 2

            ' The compass is an 80 px square placed 10 px right of the vertical ruler and 10 px
            ' above the bottom.
            Dim X As Single = mhRuler + 10
            Dim Y As Single = Me.Height - H - 10

            ' Regione esterna alla quale é possibile fare il drag della busssola...
            Dim RR As Drawing.RectangleF = New RectangleF(X, Y, W, H)

            ' The stored region covers the whole compass square and marks where the compass can be
            ' dragged.
            pRegioneCompass = New Drawing.Region(RR)

            Dim cmps As New D2D.Entities.Compass

            ' 20162010
            ' Propago le variabili globali alla compass
            Entities.Compass.Sostenibilita = Sostenibilita


            ' Compass.Sostenibilita is set on the type, not on the instance, so it is shared by
            ' every compass before this one paints.
            cmps.AngoloCompass = pAngoloCompass
            cmps.Paint(e.Graphics, RR.Location, RR.Width)


        End If ' Bussola 


        '###############################
        ' 20141027 Richieste da gestione gallerie per la misura dell'area...

        If Misura_Mostra Then
            ' The measure overlay is drawn only when it has text. Smoothing is switched to high
            ' quality for it, and the dashed pen is 2 px RoyalBlue.
            If Misura_Testo <> "" Then
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                Dim p As New Pen(Color.RoyalBlue, 2)
                p.DashStyle = Drawing2D.DashStyle.Dash

                Dim pp As New List(Of PointF)
                For i = 0 To Misura_Conta - 1
                    pp.Add(New PointF(Misura_xt(i), Misura_yt(i)))
                Next

                Dim brush As New SolidBrush(Color.FromArgb(128, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B))
                Dim Misura_rg As Single = 0

                ' Two points draw a dashed line and rotate the label along it. Any other count
                ' closes the outline back to the first point and fills it half-transparent, with
                ' an unrotated label.
                If Misura_Conta = 2 Then
                    ' Disegno la linea 2 a 2
                    e.Graphics.DrawLines(p, pp.ToArray)
                    Dim DeltaX, DeltaY As Integer
                    ' The deltas are Integers, so the Single differences are rounded before the
                    ' angle is computed. The angle stays within ±90° so the label is never upside
                    ' down.
                    DeltaX = (pp.Item(1).X - pp.Item(0).X)
                    DeltaY = (pp.Item(1).Y - pp.Item(0).Y)

                    If DeltaX <> 0 Then
                        Misura_rg = Math.Atan(DeltaY / DeltaX) * 180 / Math.PI 'ANGOLO
                    Else
                        Misura_rg = Math.Sign(DeltaY) * 90 'ANGOLO
                    End If

                Else
                    pp.Add(New PointF(Misura_xt(0), Misura_yt(0)))

                    e.Graphics.FillPolygon(brush, pp.ToArray)
                    e.Graphics.DrawPolygon(p, pp.ToArray)

                End If

                sf = New Drawing.StringFormat
                sf.Alignment = StringAlignment.Center
                ' The label is centered at (Misura_xg, Misura_yg), with rotation 0 for polygons.
                e.Graphics.TranslateTransform(Misura_xg, Misura_yg)
                e.Graphics.RotateTransform(Misura_rg)
                ' The ClearType hint applies only to this label and is set back to the system
                ' default right after.
                e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                Dim fontMisura As New Font("Segoe UI", 12, FontStyle.Bold)
                Dim brushMisura As New SolidBrush(Color.Black)
                e.Graphics.DrawString(Misura_Testo, fontMisura, brushMisura, 0, 0, sf)
                fontMisura.Dispose()
                brushMisura.Dispose()
                e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
                e.Graphics.ResetTransform()
                sf.Dispose()
            End If

        End If


        Dim pzz As New Pen(Color.Silver, 1)
        ' Silver frame lines along the top, bottom and right edges, with the far edges taken from
        ' the current clip bounds. No left edge is drawn here.
        e.Graphics.DrawLine(pzz, 0, 0, e.Graphics.ClipBounds.Width, 0)
        e.Graphics.DrawLine(pzz, 0, e.Graphics.ClipBounds.Height - 1, e.Graphics.ClipBounds.Width, e.Graphics.ClipBounds.Height - 1)
        e.Graphics.DrawLine(pzz, e.Graphics.ClipBounds.Width - 1, 0, e.Graphics.ClipBounds.Width - 1, e.Graphics.ClipBounds.Height)


        If Sostenibilita Then
            ' The logo box is 150×60 px, with its corner 160 px from the right and 70 px from the
            ' bottom of picMain.
            e.Graphics.TranslateTransform(picMain.Width - 160, picMain.Height - 70)
            If logoUtenteOK Then
                If logoUtente IsNot Nothing Then
                    Dim LW As Single
                    ' The image is fitted with its aspect kept. A portrait image is 60 px tall and
                    ' centered across the 150 px width. Otherwise it is 100 px wide and centered
                    ' in the 60 px height. For example, a 200×100 image is drawn 100×50 at (25,
                    ' 5).
                    If logoUtente.Height > logoUtente.Width Then
                        LW = (logoUtente.Width * 60) / logoUtente.Height
                        e.Graphics.DrawImage(logoUtente, (150 - LW) / 2, 0, LW, 60)
                    Else
                        LW = (logoUtente.Height * 100) / logoUtente.Width
                        e.Graphics.DrawImage(logoUtente, 25, (60 - LW) / 2, 100, LW)
                    End If
                Else

                    ' When the logo is flagged but no image is loaded, the user's name is centered
                    ' in the box and trimmed with an ellipsis.
                    Dim r As Drawing.Rectangle
                    sf = New Drawing.StringFormat
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    sf.Trimming = StringTrimming.EllipsisCharacter
                    r = New Rectangle(0, 0, 150, 60)
                    e.Graphics.DrawString(logoUtenteNome, fontLogo, New SolidBrush(Color.Gray), r, sf)

                End If
            Else
                ' Without a logo, a gray placeholder text and a silver box mark the space.
                sf = New Drawing.StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center

                e.Graphics.DrawString("Il tuo logo qui...", fontLogo, New SolidBrush(Color.Gray), 75, 30, sf)
                e.Graphics.DrawRectangle(Pens.Silver, 0, 0, 150, 60)
            End If
            ' Restores the untransformed Graphics for any drawing after this point.
            e.Graphics.ResetTransform()
        End If

        pzz.Dispose()


    End Sub


#End Region


End Class
End Namespace
