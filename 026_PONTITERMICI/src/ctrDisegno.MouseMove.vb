' Handles mouse movement and several clicks on a drawing control built on an Eyeshot viewport. On
' a move with the middle button held, the camera pans. On any other move, the cursor is projected
' onto the XY plane, straightened by Snappa_Ortho and then snapped by Snappa. The result is stored
' in p_xmm/p_ymm and shown in lblPosMouse. The current Editing mode decides what else happens: a
' tooltip for the entity under the cursor, dragging a callout leader, or redrawing preview
' geometry (snap guides, an opaque-insert rectangle, a construction rubber band). Double-clicking
' a layer label isolates that layer: CeccaTutto checks every lock button, then the handler unlocks
' only the named layer. Three buttons toggle lock, selection and visibility for everything,
' keeping their state in Tag. pEsci is set True while button Checked states are changed and set
' back to False afterwards.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl
#Region "Eventi Mouse"




    ''' <summary>
    ''' Every branch reads _x/_y as the final snapped position. With On Error Resume Next in effect,
    ''' a statement that throws is skipped and the handler goes on to the next one.
    ''' </summary>
    Private Sub ViewportLayout1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ViewportLayout1.MouseMove

        Dim _x As Single
        Dim _y As Single
        On Error Resume Next
        ' Pans from p_xmid, the point stored on the previous move, to the current pixel. Storing
        ' the current point afterwards makes each move pan only by its own delta; without that,
        ' the pan would grow with the total distance from the first point.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            Dim t As New System.Drawing.Point(e.X, e.Y)
            ViewportLayout1.PanCamera(p_xmid, t)
            ViewportLayout1.Invalidate()
            p_xmid = New System.Drawing.Point(e.X, e.Y)
        Else
            Dim wpnt As devDept.Geometry.Point3D
            Dim scrpnt As New List(Of System.Drawing.Point)
            Dim pnt4D As devDept.Geometry.Point3D()
            Dim snapTrovato As Boolean
            Dim postoString As String


            ViewportLayout1.ScreenToPlane(e.Location, devDept.Geometry.Plane.XY, wpnt)
            scrpnt.Add(e.Location)
            ' The list overload returns one projected point per screen point, so pnt4D(0) is the
            ' cursor on the XY plane.
            pnt4D = ViewportLayout1.ScreenToPlane(scrpnt, devDept.Geometry.Plane.XY)
            'ORTONORMALIZZA IL PUNTO
            Snappa_Ortho(pnt4D(0).X, pnt4D(0).Y, _x, _y)
            ' The straightened coordinates replace the raw ones before Snappa runs, so snapping
            ' starts from the ortho-corrected point.
            pnt4D(0).X = _x
            pnt4D(0).Y = _y

            'ricerca dello snap
            snapTrovato = Snappa(pnt4D(0).X, pnt4D(0).Y, _x, _y, 1 / 1000)

            'imposta la posizione del mouse nella status bar con le due variabili globali
            p_xmm = _x
            p_ymm = _y
            ' N2 rounds to two decimals using the current culture, e.g. 1.2345 becomes "1.23".
            postoString = String.Format(My.Resources.Resources.Posizione_0_1_m, p_xmm.ToString("N2"), p_ymm.ToString("N2"))
            ' The cursor is forced to a crosshair only when no viewport action is running, so an
            ' active action keeps its own cursor.
            If ViewportLayout1.ActionMode = actionType.None Then
                ViewportLayout1.Cursor = Cursors.Cross
            End If
            Select Case Editing
                Case E_EDITING.Seleziona
                    ViewportLayout1.MostraCross = False
                    ' Only the first index returned is used for the tooltip.
                    Dim ents As Integer() = ViewportLayout1.GetAllEntitiesUnderMouseCursor(e.Location, True)
                    If ents.Length > 0 Then
                        Dim elems() As String
                        ' EntityData is read as '|'-separated fields. Field 0 selects the
                        ' collection and field 2 is parsed as the integer key. For example, fields
                        ' "M", anything, "5" look up SegmentiDiMisura(5).
                        elems = ViewportLayout1.Entities(ents(0)).EntityData.ToString.Split("|"c)
                        If elems.Length > 1 Then
                            Dim _info As String = String.Empty

                            Dim uid As Integer = CInt(elems(2))
                            Select Case elems(0)
                                Case "M"
                                    _info = Globale.ilPonte.SegmentiDiMisura(uid).ToString
                                Case "C"
                                    _info = Globale.ilPonte.CondizioniAlContorno(uid).ToString
                                Case "I"
                                    _info = Globale.ilPonte.SegmentiInfittimento(uid).ToString
                                Case "D"
                                    _info = Globale.ilPonte.LineeCostruzione(uid).ToString
                                ' "L" has no body, so _info stays empty and the tooltip is
                                ' cleared.
                                Case "L"
                                Case "P"
                                    _info = Globale.ilPonte.Poligoni(uid).ToString
                            End Select
                            ' The tooltip is only reassigned when its text changes, so it is not
                            ' reset on every pixel of movement over the same entity.
                            If _info <> pLastTooltip Then
                                ToolTip1.SetToolTip(ViewportLayout1, _info)
                            End If
                            pLastTooltip = _info
                        Else
                            ' An entity whose data has no '|' separator, and an empty spot, both
                            ' clear the tooltip and the remembered text.
                            pLastTooltip = ""
                            ToolTip1.SetToolTip(ViewportLayout1, "")
                        End If
                    Else
                        pLastTooltip = ""
                        ToolTip1.SetToolTip(ViewportLayout1, "")
                    End If
                    ViewportLayout1.MostraCostruzione = False
                Case E_EDITING.TrascinaCallOut
                    ViewportLayout1.MostraCross = False
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        ' While the left button is held, the leader end of the selected
                        ' OrdinateDim follows the snapped cursor. Regen(0.001) rebuilds the
                        ' dimension geometry so the redraw shows the new leader.
                        DirectCast(DirectCast(pEntitàSelezionata, OrdinateDim).LeaderEndPoint, devDept.Geometry.Point2D).X = _x
                        DirectCast(DirectCast(pEntitàSelezionata, OrdinateDim).LeaderEndPoint, devDept.Geometry.Point2D).Y = _y

                        DirectCast(pEntitàSelezionata, OrdinateDim).Regen(0.001)
                        ViewportLayout1.Invalidate()
                        ViewportLayout1.Refresh()


                    End If
                    ViewportLayout1.MostraCostruzione = False
                Case E_EDITING.AggiungiCallout, E_EDITING.AggiungiCommento,
                    E_EDITING.MisuraDistanza,
                    E_EDITING.MisuraU,
                    E_EDITING.AggiungiCondizioneAlContorno,
                    E_EDITING.AggiungiInfittimento, E_EDITING.AggiungiLineaDiCalcolo, E_EDITING.AggiungiLineaMisuraU, E_EDITING.Poligono, E_EDITING.TagliaPoligono, E_EDITING.TagliaPoligonoDuePunti, E_EDITING.TagliaSegmento, E_EDITING.RuotaPerPunto, E_EDITING.TraslaPerPunto, E_EDITING.IncollaPoligoni, E_EDITING.SpostaPunto, E_EDITING.Estendi, E_EDITING.Cliccapunto, E_EDITING.InserisciOpaca,
                    E_EDITING.SPECCHIA_X, E_EDITING.SPECCHIA_Y, E_EDITING.SPECCHIA_QUARANTACINQUE, E_EDITING.SPECCHIA_MENOQUARANTACINQUE, E_EDITING.SPECCHIA_GENERICO,
                    E_EDITING.disegnaRettangolo, E_EDITING.disegnaT, E_EDITING.disegnaL, E_EDITING.disegnaU, E_EDITING.disegnaCerchio, E_EDITING.LineaCostruzione

                    ' In all drawing modes the cross is always shown, and the snap marker only
                    ' when Snappa reported a hit.
                    ViewportLayout1.MostraSnap = snapTrovato
                    ViewportLayout1.MostraCross = True

                    ' Once at least one point has been picked, the length and angle from the last
                    ' picked point are appended. For example, last point (0,0) and cursor (3,4)
                    ' give L=5.000 and β=53.13, from the vector angle converted from radians to
                    ' degrees.
                    If pListaPunti2.Count >= 1 Then
                        Dim vLunghezza As New devDept.Geometry.Vector2D(_x - pListaPunti2(pListaPunti2.Count - 1).X, _y - pListaPunti2(pListaPunti2.Count - 1).Y)
                        postoString &= String.Format(" ; L={0} m", vLunghezza.Length.ToString("N3"))
                        postoString &= String.Format(" ; {0}={1}", "β", (vLunghezza.Angle * 180 / Math.PI).ToString("N2"))
                    End If
                    ' pSnapVer is used alongside pSnapHor in this block without its own check.
                    If Not pSnapHor Is Nothing Then
                        Dim l As Single = 10 / ViewportLayout1.ActiveViewport.Camera.ZoomFactor
                        ' This is the half-length of the guide segments, so each guide spans 200
                        ' drawing units centred on the cursor.
                        Dim llx As Single = 100
                        ' Vertices are rewritten in local coordinates before every Translate, so
                        ' the move to the cursor does not build up across events. In 45° mirror
                        ' mode pSnapHor is reused as the diagonal from (100,100) to (-100,-100).
                        If pEditing = E_EDITING.SPECCHIA_QUARANTACINQUE Then
                            pSnapHor.Visible = True
                            pSnapHor.Vertices(0).X = llx
                            pSnapHor.Vertices(0).Y = llx
                            pSnapHor.Vertices(1).X = -llx
                            pSnapHor.Vertices(1).Y = -llx
                            pSnapHor.Translate(_x, _y, 0)
                            pSnapVer.Visible = False
                        ElseIf pEditing = E_EDITING.SPECCHIA_MENOQUARANTACINQUE Then
                            pSnapHor.Visible = True
                            pSnapHor.Vertices(0).X = llx
                            pSnapHor.Vertices(0).Y = -llx
                            pSnapHor.Vertices(1).X = -llx
                            pSnapHor.Vertices(1).Y = llx
                            pSnapHor.Translate(_x, _y, 0)
                            pSnapVer.Visible = False

                        Else
                            ' Here pSnapHor is laid out as the vertical segment and pSnapVer as
                            ' the horizontal one. SPECCHIA_X hides pSnapHor and SPECCHIA_Y hides
                            ' pSnapVer, so only the relevant mirror axis is shown.
                            pSnapHor.Visible = pEditing <> E_EDITING.SPECCHIA_X
                            pSnapHor.Vertices(0).X = 0
                            pSnapHor.Vertices(0).Y = llx
                            pSnapHor.Vertices(1).X = 0
                            pSnapHor.Vertices(1).Y = -llx
                            pSnapHor.Translate(_x, _y, 0)
                            pSnapHor.UpdateBoundingBox(Nothing)
                            pSnapVer.Visible = pEditing <> E_EDITING.SPECCHIA_Y
                            pSnapVer.Vertices(0).X = -llx
                            pSnapVer.Vertices(0).Y = 0
                            pSnapVer.Vertices(1).X = llx
                            pSnapVer.Vertices(1).Y = 0
                            pSnapVer.Translate(_x, _y, 0)
                            pSnapVer.UpdateBoundingBox(Nothing)
                            ' puntoSnap is updated only in this branch, not in the diagonal mirror
                            ' modes.
                            ViewportLayout1.puntoSnap = New devDept.Geometry.Point3D(_x, _y, 0)
                        End If
                        ' Previews the opaque insert as a rectangle anchored at the cursor, with
                        ' Spessore divided by 1000 as the short side. With Spessore 300 and
                        ' pAngoloOpaca True, delta=0.3 and deltaV=0.9, giving a rectangle 0.3 wide
                        ' going up 0.9. With pAngoloOpaca False, deltaV=-0.3 and delta=0.9, giving
                        ' 0.9 wide going down 0.3.
                        If pEditing = E_EDITING.InserisciOpaca Then
                            Dim delta, deltaV As Single
                            If pAngoloOpaca Then
                                delta = pOpaca.Spessore / 1000
                                deltaV = delta * 3
                            Else
                                deltaV = -pOpaca.Spessore / 1000
                                delta = (-deltaV) * 3

                            End If
                            ' pR1 to pR4 form a closed loop: bottom, right, top, left. Each one
                            ' starts where the previous one ends.
                            pR1.Visible = True
                            pR1.Vertices(0).X = _x
                            pR1.Vertices(0).Y = _y
                            pR1.Vertices(1).X = _x + delta
                            pR1.Vertices(1).Y = _y
                            pR1.UpdateBoundingBox(Nothing)

                            pR2.Visible = True
                            pR2.Vertices(0).X = _x + delta
                            pR2.Vertices(0).Y = _y
                            pR2.Vertices(1).X = _x + delta
                            pR2.Vertices(1).Y = _y + deltaV
                            pR2.UpdateBoundingBox(Nothing)

                            pR3.Visible = True
                            pR3.Vertices(0).X = _x + delta
                            pR3.Vertices(0).Y = _y + deltaV
                            pR3.Vertices(1).X = _x
                            pR3.Vertices(1).Y = _y + deltaV
                            pR3.UpdateBoundingBox(Nothing)

                            pR4.Visible = True
                            pR4.Vertices(0).X = _x
                            pR4.Vertices(0).Y = _y + deltaV
                            pR4.Vertices(1).X = _x
                            pR4.Vertices(1).Y = _y
                            pR4.UpdateBoundingBox(Nothing)

                        End If
                    End If


                    ' Only vertex 1 follows the cursor; vertex 0 stays where it was set. Both ends
                    ' are handed to the viewport for its construction display.
                    If Not pLineaCostruzione Is Nothing Then
                        pLineaCostruzione.Vertices(1).X = _x
                        pLineaCostruzione.Vertices(1).Y = _y
                        pLineaCostruzione.Translate(0, 0, 0)
                        pLineaCostruzione.UpdateBoundingBox(Nothing)
                        ViewportLayout1.puntoCostruzione1 = pLineaCostruzione.Vertices(0)
                        ViewportLayout1.puntoCostruzione2 = pLineaCostruzione.Vertices(1)
                    Else
                        ViewportLayout1.MostraCostruzione = False
                    End If


                    ' Bounding boxes are recomputed after the preview entities have moved, then
                    ' the viewport is invalidated and repainted at once so the preview tracks the
                    ' mouse.
                    ViewportLayout1.Entities.UpdateBoundingBox()
                    ViewportLayout1.Invalidate(True)
                    ViewportLayout1.Refresh()

            End Select

            ' The status text is written for every non-pan move, including the length and angle
            ' added in drawing modes.
            lblPosMouse.Text = postoString
        End If
    End Sub

    ''' <summary>
    ''' CeccaTutto first checks every lock button. The loop then shows and unlocks only the layer
    ''' named pInfittimenti and locks all others, leaving their visibility as it was. Finally this
    ''' layer's visibility and lock buttons are synced.
    ''' </summary>
    Private Sub lblInfittimenti_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfittimenti.DoubleClick
        On Error Resume Next
        CeccaTutto()
        For Each l As Layer In ViewportLayout1.Layers
            If l.Name = pInfittimenti Then
                l.Visible = True
                l.Locked = False


            Else
                l.Locked = True

            End If
        Next
        btnVisibile_Inf.Checked = True
        btnLock_Inf.Checked = False
        ' Bounding boxes are updated only when the viewport holds at least one entity.
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()

    End Sub


    ''' <summary>
    ''' Same isolation as lblInfittimenti_DoubleClick, applied to the layer named pMateriali and its
    ''' buttons.
    ''' </summary>
    Private Sub lblMateriali_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMateriali.DoubleClick
        CeccaTutto()
        For Each l As Layer In ViewportLayout1.Layers
            If l.Name = pMateriali Then
                l.Visible = True
                l.Locked = False

            Else
                l.Locked = True

            End If
        Next
        btnVisibile_Mat.Checked = True
        btnLock_Mat.Checked = False
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Same isolation, applied to the layer named pContorni with the Disegno buttons.
    ''' </summary>
    Private Sub lblPonteTermico_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPonteTermico.DoubleClick
        CeccaTutto()
        For Each l As Layer In ViewportLayout1.Layers
            If l.Name = pContorni Then
                l.Visible = True
                l.Locked = False

            Else
                l.Locked = True

            End If
        Next
        btnVisibile_Disegno.Checked = True
        btnLock_Disegno.Checked = False
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()

    End Sub


    ''' <summary>
    ''' Same isolation, applied to the layer named pCC.
    ''' </summary>
    Private Sub lblCondizioniAlContorno_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCondizioniAlContorno.DoubleClick
        CeccaTutto()
        For Each l As Layer In ViewportLayout1.Layers
            If l.Name = pCC Then
                l.Visible = True
                l.Locked = False

            Else
                l.Locked = True

            End If
        Next
        btnVisibile_CC.Checked = True
        btnLock_CC.Checked = False
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()

    End Sub


    ''' <summary>
    ''' Same isolation, applied to the layer named pQuote.
    ''' </summary>
    Private Sub lblQuote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuote.DoubleClick
        CeccaTutto()
        For Each l As Layer In ViewportLayout1.Layers
            If l.Name = pQuote Then
                l.Visible = True
                l.Locked = False

            Else
                l.Locked = True

            End If
        Next
        btnVisibile_quote.Checked = True
        btnLock_quote.Checked = False
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Same isolation, applied to the layer named pLineeDiCostruzione with the Rif buttons.
    ''' </summary>
    Private Sub lblLineeRif_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLineeRif.DoubleClick
        CeccaTutto()
        For Each l As Layer In ViewportLayout1.Layers
            If l.Name = pLineeDiCostruzione Then
                l.Visible = True
                l.Locked = False

            Else
                l.Locked = True

            End If
        Next
        btnVisibile_Rif.Checked = True
        btnLock_rif.Checked = False
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()

    End Sub
    ''' <summary>
    ''' Checks all seven lock buttons, with pEsci raised while they change. The double-click
    ''' handlers then uncheck the one button for the layer they isolate.
    ''' </summary>
    Private Sub CeccaTutto()
        pEsci = True
        btnLock_quote.Checked = True
        btnLock_Disegno.Checked = True
        btnLock_Mat.Checked = True
        btnLock_Inf.Checked = True
        btnLock_SegCalc.Checked = True
        btnLock_CC.Checked = True
        btnLock_rif.Checked = True
        pEsci = False
    End Sub

    ''' <summary>
    ''' Same isolation, applied to the layer named pSegmentiCalcolo.
    ''' </summary>
    Private Sub lblSegmentiDiCalcolo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSegmentiDiCalcolo.DoubleClick
        CeccaTutto()
        For Each l As Layer In ViewportLayout1.Layers
            If l.Name = pSegmentiCalcolo Then
                l.Visible = True
                l.Locked = False

            Else
                l.Locked = True

            End If
        Next
        btnVisibile_SegCalc.Checked = True
        btnLock_SegCalc.Checked = False
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()
    End Sub

    ''' <summary>
    ''' The toggle state lives in Tag, and CBool(Nothing) is False, so on the first click lock
    ''' becomes True. Every layer gets Locked = Not lock, so the first click unlocks all layers and
    ''' the second locks them all.
    ''' </summary>
    Private Sub btn_Lock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Lock.Click
        Dim lock As Boolean = CBool(btn_Lock.Tag)
        lock = Not lock
        btn_Lock.Tag = lock
        For Each l As Layer In ViewportLayout1.Layers
            l.Locked = Not lock
        Next
        If ViewportLayout1.Entities.Count > 0 Then
            ViewportLayout1.Entities.UpdateBoundingBox()
        End If
        ViewportLayout1.Invalidate()

        ' The seven lock buttons mirror the layers' Locked value, with pEsci raised while they
        ' change.
        pEsci = True
        btnLock_CC.Checked = Not lock
        btnLock_Disegno.Checked = Not lock
        btnLock_Inf.Checked = Not lock
        btnLock_Mat.Checked = Not lock
        btnLock_SegCalc.Checked = Not lock
        btnLock_quote.Checked = Not lock
        btnLock_rif.Checked = Not lock
        pEsci = False
    End Sub
    ''' <summary>
    ''' Tag holds the toggle. On the first click, when Tag is still Nothing, _sel becomes True and
    ''' everything is selected; the next click clears the selection.
    ''' </summary>
    Private Sub btn_Sel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sel.Click
        Dim _sel As Boolean = CBool(btn_Sel.Tag)
        _sel = Not _sel
        btn_Sel.Tag = _sel
        If _sel Then

            ViewportLayout1.Entities.SelectAll()
        Else
            ViewportLayout1.Entities.ClearSelection()

        End If
        ViewportLayout1.Invalidate()

    End Sub

    ''' <summary>
    ''' Turns every layer on or off from the Tag toggle, starting with on, then sets the seven
    ''' visibility buttons to match with pEsci raised.
    ''' </summary>
    Private Sub btn_Vis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Vis.Click
        Dim _visible As Boolean = CBool(btn_Vis.Tag)
        _visible = Not _visible
        btn_Vis.Tag = _visible
        If _visible Then
            ViewportLayout1.Layers.TurnAllOn()

        Else
            ViewportLayout1.Layers.TurnAllOff()

        End If
        ViewportLayout1.Invalidate()

        pEsci = True
        btnVisibile_CC.Checked = _visible
        btnVisibile_Disegno.Checked = _visible
        btnVisibile_Inf.Checked = _visible
        btnVisibile_Mat.Checked = _visible
        btnVisibile_SegCalc.Checked = _visible
        btnVisibile_quote.Checked = _visible
        btnVisibile_Rif.Checked = _visible
        pEsci = False

    End Sub


#End Region

End Class
