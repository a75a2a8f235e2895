' Snaps a mouse position on the plan view to nearby geometry and reports whether any snap took
' hold. hitTest takes the cursor in pixels, may lock it orthogonally to the last click, and
' converts it to model coordinates. It then tries several sources in a fixed order: object
' vertices, earlier clicks, object segments, the current level's DXF background, guide lines and
' finally the grid. Each stage writes the snapped pixel position into xong/yong and into the
' D2DImpianto marker fields (position, visibility, symbol, pivot). The symbol and the two
' snapped-axis flags carry from one stage to the next and decide whether to return early.
Imports WW.Math
Imports WW.Math.Geometry

Namespace TERMOLOG.IG
    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' These are the clicks so far. The last one is the reference for ortho locks and line
        ''' intersections.
        ''' </summary>
        ''' <summary>
        ''' There are 16 per-cell point lists for the background drawing, which are indexed by view
        ''' cell.
        ''' </summary>
        ''' <summary>
        ''' These are the layer names, parallel to ListaHit entry for entry.
        ''' </summary>




        Private Function hitTest(ByRef x As Single, ByRef y As Single, ByRef xong As Single, ByRef yong As Single, Optional ByRef Over As Boolean = False, Optional Forzato As Boolean = False) As Boolean
            ' With this setting, a runtime error in any statement skips that statement and carries
            ' on with the next one instead of leaving the function.
            On Error Resume Next

            ' No building or no level for the selected tab means there is nothing to snap to, so
            ' the caller keeps the raw position.
            If pEdificio Is Nothing Then Return False

            If TabControlAdv1.SelectedIndex > pEdificio.Livelli.Count - 1 Then Return False

            ' Pivot is cleared on every call, so the segment highlight stays on only while a
            ' near-line snap succeeds later in this same call.
            D2DImpianto.Pivot = False

            ' Holding Shift, or not being in insertion mode, turns snapping off and the output
            ' equals the input. Forzato overrides both conditions.
            If (ModifierKeys = Keys.Shift Or Not Input_InInserimento()) And Not Forzato Then
                xong = x : yong = y
                Return False
            End If

            Dim xtmp As Single
            Dim ytmp As Single

            Dim xmodello As Single
            Dim ymodello As Single

            Dim xpunto As Single
            Dim ypunto As Single

            Dim xpunto1 As Single
            Dim ypunto1 As Single

            Dim xray As Single
            Dim yray As Single

            Dim xmodellosnap As Single

            Dim pForzatoX As Boolean

            Dim PuntoSel As PointF

            Dim OrtoXCount As Integer
            Dim OrtoYCount As Integer

            Dim MostraSimboloOrtoY As Boolean

            Dim LiminaAccettabile As Single

            Dim XGia As Boolean
            Dim XClick As Boolean
            Dim YClick As Boolean

            Dim DeltaX As Single
            Dim DeltaY As Single

            ' Snap tolerance in model units. It shrinks as Scala grows: with Scala = 2 it is 5,
            ' and with Scala = 10 it is 1.
            LiminaAccettabile = 10 / pEdificio.Scala

            ' xmodello/ymodello give the cursor in model space. Only the orthogonal test below
            ' reads them before the grid stage reuses the variables.
            D2DImpianto.FromPixelToUser(x, y, xmodello, ymodello)

            ' CLICK is the default marker symbol. Each later stage that snaps replaces it, and
            ' several return checks below compare against the symbol that was last written.
            D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.CLICK

            ' Ortho locks work against the most recent click only. With no clicks yet, no lock is
            ' applied and XGia, XClick and YClick stay False.
            If pEdificio.SnapORTHO Then

                If pListaCLIC.Count > 0 Then

                    ' Stored clicks keep Y with the opposite sign to the model Y from
                    ' FromPixelToUser, hence -ymodello. Example: last click (0,0) and cursor
                    ' (2,-10) give 2 < 10, so X locks to the click's X and the cursor moves
                    ' vertically.
                    If Math.Abs(xmodello - pListaCLIC(pListaCLIC.Count - 1).X) < Math.Abs(-ymodello - pListaCLIC(pListaCLIC.Count - 1).Y) Then

                        ' Only the pixel X returned here is kept and written back into the
                        ' caller's x. Because x and y are ByRef, the caller sees the locked
                        ' position even when no later snap applies.
                        D2DImpianto.FromUserToPixel(pListaCLIC(pListaCLIC.Count - 1).X, y, xtmp, ytmp)
                        x = xtmp
                        XGia = True
                        XClick = True

                    Else

                        ' The horizontal offset is the larger one, so Y is locked to the last
                        ' click's Y and only the returned pixel y is kept.
                        D2DImpianto.FromUserToPixel(x, pListaCLIC(pListaCLIC.Count - 1).Y, xtmp, ytmp)
                        y = ytmp
                        XGia = True
                        YClick = True

                    End If

                End If

            Else

                ' SnapORTHO_X keeps the last click's Y, which allows only horizontal movement.
                ' SnapORTHO_Y keeps its X, which allows only vertical movement. SnapORTHO takes
                ' precedence over both.
                If pEdificio.SnapORTHO_X Then
                    If pListaCLIC.Count > 0 Then
                        D2DImpianto.FromUserToPixel(x, pListaCLIC(pListaCLIC.Count - 1).Y, xtmp, ytmp)
                        y = ytmp
                        XGia = True
                        YClick = True

                    End If

                ElseIf pEdificio.SnapORTHO_Y Then

                    If pListaCLIC.Count > 0 Then
                        D2DImpianto.FromUserToPixel(pListaCLIC(pListaCLIC.Count - 1).X, y, xtmp, ytmp)
                        x = xtmp
                        XGia = True
                        XClick = True
                    End If

                End If

            End If


            ' The possibly locked pixel position becomes the default result. Every later stage
            ' overwrites xong and/or yong only when it snaps.
            xong = x : yong = y
            D2DImpianto.FromPixelToUser(x, y, xtmp, ytmp)


            ' xpunto/ypunto is the locked cursor in model space and is the reference for every
            ' distance test that follows.
            D2DImpianto.FromPixelToUser(x, y, xpunto, ypunto)
            D2DImpianto.PosizioneMouse_Snappato_X = x
            D2DImpianto.PosizioneMouse_Snappato_y = y
            D2DImpianto.PosizioneMouse_Snappato_Mostra = False


            Dim VerticeSnappato As Boolean
            Dim SideSnappato As Boolean
            Dim SnappatoOrtogonale As Boolean

            Dim DistanzaPuntoMouse As Single
            ' DistanzaPuntoMouseSel tracks the best vertex or X-alignment distance, and
            ' DistanzaPuntoMouseorto the best Y-alignment distance. They are reset before each new
            ' source so each stage picks its own nearest candidate.
            Dim DistanzaPuntoMouseSel As Single = Single.MaxValue
            Dim DistanzaPuntoMouseorto As Single = Single.MaxValue
            ' Holds the model Y of the point that the magnet aligned Y to, for reuse by the
            ' vertical-segment case of the near-line snap.
            Dim puntoref_y As Single

            If pEdificio.SnapOGGETTI Then

                ' First pass is over the object points. Each is compared with the cursor using its
                ' Y negated, the same sign convention as the clicks.
                For z = 0 To pPuntiOggetti.Count - 1

                    PuntoSel = pPuntiOggetti(z)

                    DistanzaPuntoMouse = Math.Sqrt((PuntoSel.X - xpunto) ^ 2 + (-PuntoSel.Y - ypunto) ^ 2)

                    ' A full vertex snap needs the Euclidean distance inside the tolerance and
                    ' smaller than any earlier hit. It sets both axes and the STDPUNTO symbol.
                    If DistanzaPuntoMouse < LiminaAccettabile Then
                        If DistanzaPuntoMouseSel > DistanzaPuntoMouse Then

                            DistanzaPuntoMouseSel = DistanzaPuntoMouse
                            D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)
                            xong = xpunto1 : yong = ypunto1

                            D2DImpianto.PosizioneMouse_Snappato_X = xong
                            D2DImpianto.PosizioneMouse_Snappato_y = yong
                            D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                            VerticeSnappato = True
                            SideSnappato = True

                            D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.STDPUNTO

                        End If
                    End If


                    ' Magnet alignment runs only until a vertex snap has set both flags. After
                    ' that, later points in the loop only compete as vertices.
                    If pEdificio.SnapMagnete AndAlso (Not VerticeSnappato OrElse Not SideSnappato) Then


                        ' Aligns X to a point whose X is within tolerance, unless an ortho lock
                        ' already fixed X. It shares DistanzaPuntoMouseSel with the vertex test,
                        ' so a closer vertex beats a farther alignment.
                        If Not XClick AndAlso Math.Abs(PuntoSel.X - xpunto) < LiminaAccettabile Then

                            If DistanzaPuntoMouseSel > Math.Abs(PuntoSel.X - xpunto) Then

                                D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)

                                ' A point whose pixel Y falls outside the view is skipped for X
                                ' alignment. Continue For also skips its Y-alignment test below.
                                If ypunto1 < 0 OrElse ypunto1 > D2DImpianto.Height Then Continue For

                                DistanzaPuntoMouseSel = Math.Abs(PuntoSel.X - xpunto)
                                xong = xpunto1

                                D2DImpianto.PosizioneMouse_Snappato_X = xong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE

                                VerticeSnappato = True

                            End If

                        End If


                        ' Y alignment is tracked separately from X, so the cursor can align X to
                        ' one point and Y to another, giving both flags set under the ORTOGONALE_Y
                        ' symbol.
                        If Not YClick AndAlso Math.Abs(-PuntoSel.Y - ypunto) < LiminaAccettabile Then


                            If DistanzaPuntoMouseorto > Math.Abs(-PuntoSel.Y - ypunto) Then

                                D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)

                                ' A point lying horizontally outside the view cannot provide Y
                                ' alignment.
                                If xpunto1 < 0 OrElse xpunto1 > D2DImpianto.Width Then Continue For

                                DistanzaPuntoMouseorto = Math.Abs(-PuntoSel.Y - ypunto)
                                yong = ypunto1

                                D2DImpianto.PosizioneMouse_Snappato_y = yong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                SideSnappato = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_Y

                                ' Records the Y alignment so a later vertical segment snap lands
                                ' at this height instead of at the raw cursor height.
                                MostraSimboloOrtoY = True
                                puntoref_y = -PuntoSel.Y

                            End If

                        End If
                    End If

                Next

            End If

            ' Without the magnet, only a full vertex hit ends the search here. A lone axis flag is
            ' discarded so it cannot leak into later stages. With the magnet, partial alignments
            ' carry forward.
            If Not pEdificio.SnapMagnete Then
                If (VerticeSnappato And SideSnappato) Then Return True
                VerticeSnappato = False
                SideSnappato = False
            End If


            ' Second pass repeats the same vertex and magnet tests against the clicks already
            ' placed, with fresh best distances.
            DistanzaPuntoMouseSel = Single.MaxValue : DistanzaPuntoMouseorto = Single.MaxValue

            If pEdificio.SnapOGGETTI Then
                For z = 0 To pListaCLIC.Count - 1

                    PuntoSel = pListaCLIC(z)

                    DistanzaPuntoMouse = Math.Sqrt((PuntoSel.X - xpunto) ^ 2 + (-PuntoSel.Y - ypunto) ^ 2)

                    If DistanzaPuntoMouse < LiminaAccettabile Then
                        If DistanzaPuntoMouseSel > DistanzaPuntoMouse Then

                            DistanzaPuntoMouseSel = DistanzaPuntoMouse
                            D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)
                            xong = xpunto1 : yong = ypunto1

                            D2DImpianto.PosizioneMouse_Snappato_X = xong
                            D2DImpianto.PosizioneMouse_Snappato_y = yong

                            D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                            VerticeSnappato = True
                            SideSnappato = True

                            D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.STDPUNTO

                        End If
                    End If


                    If pEdificio.SnapMagnete AndAlso (Not VerticeSnappato OrElse Not SideSnappato) Then

                        If Not XClick AndAlso Math.Abs(PuntoSel.X - xpunto) < LiminaAccettabile Then

                            If DistanzaPuntoMouseSel > Math.Abs(PuntoSel.X - xpunto) Then

                                D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)

                                ' Same rule as for object points: an off-screen candidate is
                                ' ignored for X alignment and skips its Y test too.
                                If ypunto1 < 0 OrElse ypunto1 > D2DImpianto.Height Then Continue For

                                DistanzaPuntoMouseSel = Math.Abs(PuntoSel.X - xpunto)
                                xong = xpunto1

                                D2DImpianto.PosizioneMouse_Snappato_X = xong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                VerticeSnappato = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE

                            End If

                        End If

                        If Not YClick AndAlso Math.Abs(-PuntoSel.Y - ypunto) < LiminaAccettabile Then

                            If DistanzaPuntoMouseorto > Math.Abs(-PuntoSel.Y - ypunto) Then

                                D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)

                                If xpunto1 < 0 OrElse xpunto1 > D2DImpianto.Width Then Continue For

                                DistanzaPuntoMouseorto = Math.Abs(-PuntoSel.Y - ypunto)
                                yong = ypunto1

                                D2DImpianto.PosizioneMouse_Snappato_y = yong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                SideSnappato = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_Y


                                MostraSimboloOrtoY = True

                                puntoref_y = -PuntoSel.Y

                            End If

                        End If


                    End If

                Next
            End If


            ' With the magnet on, only a vertex hit (symbol STDPUNTO) returns here. Pure
            ' alignments go on to the segment stage and may be refined there.
            If Not pEdificio.SnapMagnete Then

                If (VerticeSnappato And SideSnappato) Then Return True

                VerticeSnappato = False
                SideSnappato = False

            Else

                If D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.STDPUNTO Then Return True

            End If


            ' True only when an axis flag is set by magnet alignment rather than by a vertex. The
            ' segment tests below then only accept positions that fall within the segment's
            ' extent.
            SnappatoOrtogonale = If(VerticeSnappato = True, True, SideSnappato)

            SnappatoOrtogonale = SnappatoOrtogonale And (D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE Or D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_Y)

            ' Near-line snapping is skipped while an ortho lock is active (XGia). pLineeOggetti is
            ' read as consecutive endpoint pairs, and a trailing unpaired point is never used.
            If pEdificio.SnapVICINO AndAlso Not XGia Then

                Dim dt_x As Single
                Dim dt_y As Single

                Dim dt2_x As Single
                Dim dt2_y As Single

                Dim cxsel As Single
                Dim cysel As Single

                For nline = 0 To pLineeOggetti.Count - 2 Step 2

                    Dim pt1 As PointF = pLineeOggetti(nline)
                    Dim pt2 As PointF = pLineeOggetti(nline + 1)
                    Dim cxOrigineRek As Single

                    ' Assigned each iteration but not read afterwards in this function.
                    cxOrigineRek = xpunto

                    ' Endpoints go to pixels with Y negated so the four tests below can drop
                    ' segments lying entirely beyond one edge of the view.
                    D2DImpianto.FromUserToPixel(pt1.X, -pt1.Y, dt_x, dt_y)
                    D2DImpianto.FromUserToPixel(pt2.X, -pt2.Y, dt2_x, dt2_y)

                    If dt_x < 0 AndAlso dt2_x < 0 Then
                        Continue For
                    End If

                    If dt_x > D2DImpianto.Width AndAlso dt2_x > D2DImpianto.Width Then
                        Continue For
                    End If

                    If dt_y < 0 AndAlso dt2_y < 0 Then
                        Continue For
                    End If

                    If dt_y > D2DImpianto.Height AndAlso dt2_y > D2DImpianto.Height Then
                        Continue For
                    End If

                    ' cxsel/cysel take the last click. With no clicks they keep their previous
                    ' values, which start at zero.
                    If (pListaCLIC.Count > 0) Then
                        cxsel = pListaCLIC(pListaCLIC.Count - 1).X
                        cysel = pListaCLIC(pListaCLIC.Count - 1).Y
                    End If


                    ' Vertical segment case: X differs by less than 0.001 and the cursor is within
                    ' tolerance of the segment's X. The first matching segment in list order wins,
                    ' not the nearest one.
                    If Math.Abs(pt1.X - pt2.X) < 1 / 1000 AndAlso Math.Abs(xpunto - pt1.X) < LiminaAccettabile Then

                        ' When an alignment snap is active, the cursor's Y must lie between the
                        ' endpoints. Both products having the same sign means it lies outside.
                        If SnappatoOrtogonale AndAlso (ypunto - pt1.Y) * (ypunto - pt2.Y) > 0 Then Continue For

                        ' If the cursor is level with the last click, the snap goes to the segment
                        ' at the click's height and the VICINO_ORTOGONALE symbol is shown.
                        If Math.Abs(-ypunto - cysel) < LiminaAccettabile Then


                            D2DImpianto.FromUserToPixel(pt1.X, cysel, xpunto1, ypunto1)
                            D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO_ORTOGONALE

                        Else

                            ' Otherwise the height is the Y chosen by the magnet alignment if
                            ' there was one, else the cursor's own height.
                            If MostraSimboloOrtoY Then
                                D2DImpianto.FromUserToPixel(pt1.X, -puntoref_y, xpunto1, ypunto1)
                            Else
                                D2DImpianto.FromUserToPixel(pt1.X, -ypunto, xpunto1, ypunto1)
                            End If


                            D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO


                        End If


                        xong = xpunto1 : yong = ypunto1

                        ' The pivot fields receive the segment's pixel endpoints so the view can
                        ' highlight the segment that was snapped to.
                        D2DImpianto.PosizioneMousePivot1_X = dt_x
                        D2DImpianto.PosizioneMousePivot1_y = dt_y

                        D2DImpianto.PosizioneMousePivot2_X = dt2_x
                        D2DImpianto.PosizioneMousePivot2_y = dt2_y


                        D2DImpianto.Pivot = True

                        D2DImpianto.PosizioneMouse_Snappato_X = xong
                        D2DImpianto.PosizioneMouse_Snappato_y = yong
                        D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                        VerticeSnappato = True
                        SideSnappato = True

                        Exit For

                    ElseIf Math.Abs(pt1.Y - pt2.Y) < 1 / 1000 AndAlso Math.Abs(ypunto - pt1.Y) < LiminaAccettabile Then

                        ' Horizontal segment case, mirroring the vertical one: the cursor's X must
                        ' be within the segment's span when an alignment snap is active.
                        If SnappatoOrtogonale AndAlso (xpunto - pt1.X) * (xpunto - pt2.X) > 0 Then Continue For

                        ' If the cursor is above or below the last click, the snap goes to the
                        ' segment at the click's X.
                        If Math.Abs(xpunto - cxsel) < LiminaAccettabile Then

                            D2DImpianto.FromUserToPixel(cxsel, -pt1.Y, xpunto1, ypunto1)
                            D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO_ORTOGONALE


                        Else

                            D2DImpianto.FromUserToPixel(xpunto, -pt1.Y, xpunto1, ypunto1)

                            D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO


                        End If


                        xong = xpunto1 : yong = ypunto1
                        D2DImpianto.PosizioneMousePivot1_X = dt_x
                        D2DImpianto.PosizioneMousePivot1_y = dt_y

                        D2DImpianto.PosizioneMousePivot2_X = dt2_x
                        D2DImpianto.PosizioneMousePivot2_y = dt2_y

                        D2DImpianto.Pivot = True

                        D2DImpianto.PosizioneMouse_Snappato_X = xong
                        D2DImpianto.PosizioneMouse_Snappato_y = yong
                        D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                        VerticeSnappato = True
                        SideSnappato = True
                        Exit For

                    ElseIf (Math.Abs(pt2.X - pt1.X) > 1 / 1000 AndAlso Math.Abs(pt2.Y - pt1.Y) > 1 / 1000) Then


                        ' Oblique segment case: both coordinate differences exceed 0.001, so m is
                        ' finite and non-zero and the divisions by m below are defined.
                        Dim pya As Single
                        Dim pyb As Single
                        Dim pxa As Single

                        Dim xv As Single
                        Dim yv As Single

                        Dim m As Single

                        Dim DistanzaDaRetta As Single

                        pyb = -pt1.Y
                        pya = -pt2.Y
                        ' Slope in the negated-Y space, the same space that cxsel/cysel and the
                        ' Line2D guides use.
                        m = (pya - pyb) / (pt2.X - pt1.X)


                        ' Foot of the perpendicular from the last click onto the segment's line,
                        ' found by solving the line and its perpendicular together. yray holds the
                        ' foot's X and xray its Y.
                        yray = (cysel - pyb + (cxsel / m + pt1.X * m)) / (m + 1.0 / m)
                        xray = pyb + m * (yray - pt1.X)

                        ' Distance from the cursor, with Y negated, to that foot. When it is
                        ' within tolerance the snap jumps to the foot instead of the plain nearest
                        ' point.
                        DistanzaDaRetta = Math.Sqrt((xpunto - yray) ^ 2 + (-ypunto - xray) ^ 2)

                        ' The sign is flipped so the projections below work in the un-negated Y of
                        ' the stored points and of ypunto.
                        m = -m

                        ' A mostly horizontal segment is sampled at the cursor's X and a mostly
                        ' vertical one at the cursor's Y. This keeps the projection well
                        ' conditioned.
                        If Math.Abs(pt2.X - pt1.X) > Math.Abs(pt2.Y - pt1.Y) Then

                            'ortogonale su x

                            yv = (xpunto - pt1.X) * m
                            ' Y of the line at the cursor's X. Example: for (0,0)-(10,5), m
                            ' becomes 0.5, and xpunto = 4 gives pxa = 2. A ypunto of 2.3 with
                            ' tolerance 1 then snaps.
                            pxa = pt1.Y + yv

                            If Math.Abs(pxa - ypunto) < LiminaAccettabile Then

                                ' During an alignment snap, both the cursor's X and the projected
                                ' Y must fall inside the segment's box, otherwise the next segment
                                ' is tried.
                                If SnappatoOrtogonale AndAlso Not ((xpunto - pt1.X) * (xpunto - pt2.X) <= 0 And (pxa - pt1.Y) * (pxa - pt2.Y) <= 0) Then Continue For

                                ' The perpendicular foot is used only when there is a last click
                                ' to drop it from.
                                If DistanzaDaRetta < LiminaAccettabile AndAlso pListaCLIC.Count > 0 Then

                                    D2DImpianto.FromUserToPixel(yray, xray, xpunto1, ypunto1)
                                    D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO_ORTOGONALE

                                Else

                                    ' The plain near snap keeps the cursor's X and moves it onto
                                    ' the line.
                                    D2DImpianto.FromUserToPixel(xpunto, -pxa, xpunto1, ypunto1)

                                    D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO


                                End If

                                xong = xpunto1 : yong = ypunto1
                                D2DImpianto.PosizioneMousePivot1_X = dt_x
                                D2DImpianto.PosizioneMousePivot1_y = dt_y

                                D2DImpianto.PosizioneMousePivot2_X = dt2_x
                                D2DImpianto.PosizioneMousePivot2_y = dt2_y

                                D2DImpianto.Pivot = True

                                D2DImpianto.PosizioneMouse_Snappato_X = xong
                                D2DImpianto.PosizioneMouse_Snappato_y = yong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                VerticeSnappato = True
                                SideSnappato = True
                                Exit For

                            End If


                        Else

                            'ortogonale su y
                            xv = (ypunto - (pt1.Y)) / m
                            ' X of the line at the cursor's Y, for segments steeper than 45
                            ' degrees.
                            pxa = pt1.X + xv

                            If Math.Abs(pxa - xpunto) < LiminaAccettabile Then

                                If SnappatoOrtogonale AndAlso Not ((ypunto - pt1.Y) * (ypunto - pt2.Y) <= 0 And (pxa - pt1.X) * (pxa - pt2.X) <= 0) Then Continue For

                                If DistanzaDaRetta < LiminaAccettabile AndAlso pListaCLIC.Count > 0 Then

                                    D2DImpianto.FromUserToPixel(yray, xray, xpunto1, ypunto1)
                                    D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO_ORTOGONALE

                                Else

                                    ' The plain near snap keeps the cursor's Y and moves it across
                                    ' onto the line.
                                    D2DImpianto.FromUserToPixel(pxa, -ypunto, xpunto1, ypunto1)
                                    D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO

                                End If


                                xong = xpunto1 : yong = ypunto1
                                D2DImpianto.PosizioneMousePivot1_X = dt_x
                                D2DImpianto.PosizioneMousePivot1_y = dt_y

                                D2DImpianto.PosizioneMousePivot2_X = dt2_x
                                D2DImpianto.PosizioneMousePivot2_y = dt2_y

                                D2DImpianto.Pivot = True

                                D2DImpianto.PosizioneMouse_Snappato_X = xong
                                D2DImpianto.PosizioneMouse_Snappato_y = yong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                VerticeSnappato = True
                                SideSnappato = True

                                Exit For

                            End If

                        End If

                    End If

                Next

            End If


            ' With the magnet on, only a plain VICINO result returns here. A VICINO_ORTOGONALE
            ' result and pure alignments continue to the DXF stage.
            If Not pEdificio.SnapMagnete Then

                If (VerticeSnappato And SideSnappato) Then Return True
                VerticeSnappato = False
                SideSnappato = False

            Else

                If D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.VICINO Then Return True

            End If


            ' Fresh best distances for the DXF background stage.
            DistanzaPuntoMouseSel = Single.MaxValue : DistanzaPuntoMouseorto = Single.MaxValue

            Dim Distanza As Single
            If pEdificio.SnapDXF Then

                ' DXF snapping needs the current level to have a visible background.
                ' pDizionarioLayer and pDizionarioLayerSnap are refreshed from it on every call.
                If pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF IsNot Nothing AndAlso pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.Visibile Then

                    ' -1 means no DXF vertex has been chosen yet. The comparison below uses it
                    ' because Distanza starts at zero.
                    Dim IndiceSel As Integer = -1

                    pDizionarioLayer = pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.DizionarioLayer
                    pDizionarioLayerSnap = pEdificio.Livelli(Livelli_LivelloCorrente()).SfondoDXF.DizionarioLayerSnap

                    Dim yPiano0 As Single
                    Dim yPiano1 As Single
                    Dim yPiano2 As Single

                    Dim xPiano0 As Single
                    Dim xPiano1 As Single
                    Dim xPiano2 As Single
                    Dim Diversita As Single
                    Dim Divisore As Single
                    Dim pLayer As Boolean
                    Dim CIndexRek As Integer

                    ' The model coordinates of the view's quarter, half and three-quarter pixel
                    ' positions split the screen into a 4 by 4 grid of cells.
                    Diversita = D2DImpianto.Width / 4
                    Divisore = D2DImpianto.Height / 4
                    D2DImpianto.FromPixelToUser(Diversita, Divisore, xPiano0, yPiano0)

                    Diversita = D2DImpianto.Width / 2
                    Divisore = D2DImpianto.Height / 2
                    D2DImpianto.FromPixelToUser(Diversita, Divisore, xPiano1, yPiano1)

                    Diversita = 3 * D2DImpianto.Width / 4
                    Divisore = 3 * D2DImpianto.Height / 4
                    D2DImpianto.FromPixelToUser(Diversita, Divisore, xPiano2, yPiano2)

                    yPiano0 = -yPiano0
                    yPiano1 = -yPiano1
                    yPiano2 = -yPiano2


                    OrtoXCount = 0

                    ' Column 0 to 3 from the cursor's model X against the three split lines.
                    If xpunto > xPiano1 Then
                        If xpunto > xPiano2 Then
                            OrtoXCount = 3
                        Else
                            OrtoXCount = 2
                        End If
                    Else
                        If xpunto > xPiano0 Then OrtoXCount = 1
                    End If


                    OrtoYCount = 0

                    ' Row 0 to 3 from the cursor's negated model Y against the negated split
                    ' heights.
                    If -ypunto < yPiano1 Then
                        If -ypunto < yPiano2 Then
                            OrtoYCount = 3
                        Else
                            OrtoYCount = 2
                        End If
                    Else
                        If -ypunto < yPiano0 Then OrtoYCount = 1
                    End If

                    ' Cell index is column + 4 × row. For example, column 2 and row 1 give cell 6,
                    ' so only points stored for that cell are tested.
                    OrtoXCount += 4 * OrtoYCount

                    ' With ListaHit empty, CIndexRek stays 0 and the loop below does nothing.
                    If ListaHit.Count > 0 Then

                        CIndexRek = ListaHit(OrtoXCount).Count

                    End If

                    For zRek = 0 To CIndexRek - 1

                        ' A point is considered only if its layer is True in both dictionaries.
                        ' ListaHitLayer gives the layer name for the same index in ListaHit.
                        pLayer = pDizionarioLayer(ListaHitLayer(OrtoXCount)(zRek))

                        pLayer = pLayer And pDizionarioLayerSnap(ListaHitLayer(OrtoXCount)(zRek))

                        If Not pLayer Then Continue For

                        PuntoSel = ListaHit(OrtoXCount)(zRek)

                        DeltaX = Math.Abs(PuntoSel.X - xpunto)
                        ' PuntoSel.Y + ypunto is the distance to the cursor with the stored Y
                        ' negated, matching the other stages.
                        DeltaY = Math.Abs(PuntoSel.Y + ypunto)

                        ' Vertex picking is skipped under an ortho lock. Candidates must lie
                        ' inside a square of side twice the tolerance, and the smallest squared
                        ' distance wins.
                        If Not XGia Then

                            If DeltaX < LiminaAccettabile Then
                                If DeltaY < LiminaAccettabile Then
                                    If Distanza > DeltaX * DeltaX + DeltaY * DeltaY Or IndiceSel = -1 Then

                                        Distanza = DeltaX * DeltaX + DeltaY * DeltaY
                                        IndiceSel = zRek

                                    End If

                                End If

                            End If

                        End If

                        ' Magnet alignment against DXF points works as for object points and may
                        ' overwrite an X or Y alignment from earlier stages when it is closer.
                        If pEdificio.SnapMagnete Then

                            If Not XClick AndAlso DeltaX < LiminaAccettabile AndAlso DistanzaPuntoMouseSel > DeltaX Then

                                D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)

                                ' Off-screen candidates are ignored for X alignment, and their Y
                                ' test is skipped as well.
                                If ypunto1 < 0 OrElse ypunto1 > D2DImpianto.Height Then Continue For

                                DistanzaPuntoMouseSel = DeltaX

                                xong = xpunto1

                                D2DImpianto.PosizioneMouse_Snappato_X = xong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                VerticeSnappato = True

                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE

                            End If

                            If Not YClick AndAlso DeltaY < LiminaAccettabile AndAlso DistanzaPuntoMouseorto > DeltaY Then

                                D2DImpianto.FromUserToPixel(PuntoSel.X, PuntoSel.Y, xpunto1, ypunto1)

                                If xpunto1 < 0 OrElse xpunto1 > D2DImpianto.Width Then Continue For

                                DistanzaPuntoMouseorto = DeltaY

                                yong = ypunto1

                                D2DImpianto.PosizioneMouse_Snappato_y = yong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_Y
                                SideSnappato = True

                            End If

                        End If


                    Next


                    ' A DXF vertex hit beats all alignments. The stored point is converted to
                    ' pixels as is, and its pixel position becomes the result.
                    If IndiceSel > -1 Then

                        PuntoSel = ListaHit(OrtoXCount)(IndiceSel)

                        xong = PuntoSel.X
                        VerticeSnappato = True
                        yong = PuntoSel.Y
                        SideSnappato = True

                        D2DImpianto.FromUserToPixel(xong, yong, xpunto1, ypunto1)

                        D2DImpianto.PosizioneMouse_Snappato_X = xpunto1
                        D2DImpianto.PosizioneMouse_Snappato_y = ypunto1

                        xong = xpunto1
                        yong = ypunto1


                        D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                        D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.STDPUNTO

                        Return True

                    End If

                End If

            End If

            ' With the magnet on and both axes set by alignment, the symbol becomes
            ' ORTOGONALE_RING during insertion, and CLICK otherwise (reachable only with Forzato).
            If pEdificio.SnapMagnete AndAlso VerticeSnappato AndAlso SideSnappato Then

                If Not Input_InInserimento() Then
                    D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.CLICK
                Else
                    If D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE Or D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_Y Then D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_RING

                End If

            End If


            ' Fresh best distances for the guide lines.
            DistanzaPuntoMouseSel = Single.MaxValue : DistanzaPuntoMouseorto = Single.MaxValue

            Dim pSnappedGuideX As Boolean
            Dim pSnappedGuideY As Boolean

            If pEdificio.SnapGUIDE Then

                ' Guides come from the current level. Each kind fills one or both axes and the
                ' nearest guide wins.
                For Each gu As Archivi.Edificio.Guida In pEdificio.Livelli(Livelli_LivelloCorrente()).LineeGuida

                    Select Case gu.Tipo

                        ' A vertical guide fixes X to its X1 and keeps the cursor's height.
                        Case Archivi.Edificio.Guida.eTipo.VERTICALE

                            xmodellosnap = gu.X1

                            If Math.Abs(xmodellosnap - xpunto) < LiminaAccettabile AndAlso DistanzaPuntoMouseSel > Math.Abs(xmodellosnap - xpunto) Then

                                D2DImpianto.FromUserToPixel(xmodellosnap, -ypunto, xpunto1, ypunto1)

                                DistanzaPuntoMouseSel = Math.Abs(xmodellosnap - xpunto)
                                xong = xpunto1

                                D2DImpianto.PosizioneMouse_Snappato_X = xong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE
                                pSnappedGuideX = True

                            End If

                        Case Archivi.Edificio.Guida.eTipo.ORIZZONTALE

                            ' A horizontal guide is compared with ypunto directly, without the
                            ' negation used for stored points.
                            xmodellosnap = gu.Y1

                            If Math.Abs(xmodellosnap - ypunto) < LiminaAccettabile AndAlso DistanzaPuntoMouseorto > Math.Abs(xmodellosnap - ypunto) Then

                                D2DImpianto.FromUserToPixel(xpunto, -xmodellosnap, xpunto1, ypunto1)

                                DistanzaPuntoMouseorto = Math.Abs(xmodellosnap - ypunto)
                                pSnappedGuideY = True
                                yong = ypunto1

                                D2DImpianto.PosizioneMouse_Snappato_y = yong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_Y

                            End If

                        Case Else


                            ' Other guides are treated as lines in negated-Y space, starting at
                            ' (X1, -Y1) with direction (X2 - X1, Y1 - Y2).
                            Dim l_guida As New Line2D(gu.X1, -gu.Y1, gu.X2 - gu.X1, gu.Y1 - gu.Y2)
                            Dim p_guida As New Point2D(xpunto, -ypunto)

                            Dim pClip As Point2D
                            pClip = l_guida.GetClosestPoint(p_guida)


                            xmodellosnap = Math.Sqrt((p_guida.X - pClip.X) ^ 2 + (p_guida.Y - pClip.Y) ^ 2)

                            ' The oblique guide point must beat both the current X and the current
                            ' Y best, because it sets both axes at once.
                            If xmodellosnap < LiminaAccettabile AndAlso DistanzaPuntoMouseSel > xmodellosnap AndAlso DistanzaPuntoMouseorto > xmodellosnap Then

                                D2DImpianto.FromUserToPixel(pClip.X, pClip.Y, xpunto1, ypunto1)

                                DistanzaPuntoMouseorto = xmodellosnap
                                DistanzaPuntoMouseSel = xmodellosnap

                                pSnappedGuideY = True
                                pSnappedGuideX = True

                                xong = xpunto1
                                yong = ypunto1

                                D2DImpianto.PosizioneMouse_Snappato_X = xong
                                D2DImpianto.PosizioneMouse_Snappato_y = yong
                                D2DImpianto.PosizioneMouse_Snappato_Mostra = True
                                D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.ORTOGONALE_RING

                            End If

                    End Select

                Next

                ' Both axes fixed by guides, whether by two crossing guides or one oblique guide,
                ' counts as a point snap and returns at once.
                If pSnappedGuideX And pSnappedGuideY Then
                    If pEdificio.Livelli(Livelli_LivelloCorrente()).LineeGuida.Count > 0 Then
                        D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.STDPUNTO
                        Return True
                    End If
                End If

                ' A single guide axis only adds to the flags and never clears them, so the grid
                ' stage below fills in just the other axis.
                If pSnappedGuideX Then VerticeSnappato = pSnappedGuideX
                If pSnappedGuideY Then SideSnappato = pSnappedGuideY

            End If


            ' The grid is drawn exactly when grid snapping is on.
            D2DImpianto.GridON = pEdificio.SnapGriglia

            If pEdificio.SnapGriglia Then

                Dim delta_1 As Vector2D
                Dim a1 As Single
                Dim a2 As Single

                ' Offset from the grid origin in negated-Y space, projected onto the grid's two
                ' unit directions.
                delta_1 = New Vector2D(xpunto - grid_ox, -ypunto - grid_oy)

                a1 = Vector2D.DotProduct(delta_1, grid_versore_x)
                a2 = Vector2D.DotProduct(delta_1, grid_versore_y)

                ' Each projection is rounded to a multiple of GridX, which is used for both axes.
                ' CInt rounds halves to even: with GridX 50, 130 gives 150, 75 gives 100 and 125
                ' also gives 100.
                a1 = CInt(a1 / pEdificio.GridX) * pEdificio.GridX
                a2 = CInt(a2 / pEdificio.GridX) * pEdificio.GridX

                delta_1 = grid_versore_x * a1 + grid_versore_y * a2

                ' The grid node is rebuilt from the origin and the rounded projections, then
                ' converted to pixels.
                xmodello = grid_ox + delta_1.X
                ymodello = grid_oy + delta_1.Y

                D2DImpianto.FromUserToPixel(xmodello, ymodello, xpunto1, ypunto1)

                ' The marker shows only when the magnet is on and some earlier stage set an axis.
                ' A pure grid snap moves the cursor without a marker.
                pForzatoX = Not (VerticeSnappato Or SideSnappato)

                If Not pEdificio.SnapMagnete Then pForzatoX = True


                ' The grid fills only axes that neither an earlier snap nor an ortho lock has
                ' fixed.
                If Not VerticeSnappato AndAlso Not XClick Then


                    xong = xpunto1
                    VerticeSnappato = True
                    D2DImpianto.PosizioneMouse_Snappato_X = xong

                End If


                If Not SideSnappato AndAlso Not YClick Then

                    yong = ypunto1
                    SideSnappato = True
                    D2DImpianto.PosizioneMouse_Snappato_y = yong

                End If


                D2DImpianto.PosizioneMouse_Snappato_Mostra = Not pForzatoX

                ' With the grid on, the result always counts as snapped.
                Return True


            ElseIf (VerticeSnappato Or SideSnappato) Then

                ' Without the grid, any axis set by an earlier stage counts as a snap, even if
                ' only one axis was aligned.
                Return True

            Else

                D2DImpianto.PosizioneMouse_Snappato_Mostra = False

                ' No snap: the output returns to the possibly ortho-locked input position and the
                ' marker is hidden.
                xong = x : yong = y

                Return False
            End If
        End Function

    End Class
End Namespace
