' Turns a mouse-button release on the D2DImpianto drawing surface into an editing action chosen by
' the current mode held in p_Modo. A release is first screened: a flagged right-click timer or the
' pTermopad flag swallows it once, and a middle-button or pan-mode release pans the view, or zooms
' it by 5 if the mouse did not move. Otherwise the cursor position is read from the
' Pxg/Pyg/Pxp/Pyp fields, and while an input command is active a left click appends its snapped
' point to pListaCLIC, with pListaPASSI or pListaCLIC3D filled in step for some modes. The large
' Select Case then uses the button, the modifier keys and the number of collected points to either
' call an Aggiungi_*, Impianti_*, Modifica_* or background routine, change p_Modo, or simply reset
' the list. Most branches clear the shared point list after acting and call Aggiorna to redraw,
' and any path that reaches the end raises DisegnoModificato and gives focus back to the surface.
Option Explicit On

Imports TERMOLOG.Archivi
Imports Bralerex.XCAD2D
Imports Syncfusion.Drawing
Imports Bralerex.XCAD2D.D2D.Entities.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports WW.Math
Imports Bralerex.XCAD2D.Mutualships
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Comune
Imports TERMOLOG.Archivi.Backup

Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handler for the surface's eMouseUp event. Collected points use a y-negated convention: every
    ''' entry added to pListaCLIC stores -mouse_y, so branches that read mouse_y directly pass
    ''' -mouse_y, while branches that read list entries pass them unchanged.
    ''' </summary>
    Private Sub D2DImpianto_eMouseUp(ByVal sender As Object, ByVal e As D2DMouseEventArgs) Handles D2DImpianto.eMouseUp
        ' With this in force, a runtime error in any statement below does not leave the handler.
        ' Execution resumes at the next statement, for example after indexing pListaCLIC(0) on an
        ' empty list, so later redraws and the final DisegnoModificato event still run.
        On Error Resume Next
        ' mouse_x/mouse_y and mouse_xp/mouse_yp are the two coordinate pairs handed to
        ' FromPixelToUser. The "p" pair is its pixel input, and the other pair receives the
        ' converted value.
        Dim mouse_x As Single
        Dim mouse_y As Single
        Dim x As Single
        Dim Y As Single
        Dim mouse_xp As Single
        Dim mouse_yp As Single
        ' Receives an extra output from hitTest_SonoSuUnaOpacaAtXY in the E_SPEZZA_MURO branch.
        ' Nothing else reads it here.
        Dim i1 As Single
        ' Passed to Impianti_LastClicOnObject. This handler never assigns it, so its value depends
        ' only on that call.
        Dim CTRL As Boolean
        Dim NID As String
        Dim z As Single
        Dim i As Int32
        ' a, S and TipoPoly hold the copy answer from SfondoDXF.ChiediCopia for the rotate, mirror
        ' and translate background modes respectively. Each is reset to False before use, so the
        ' image-only and vector-only variants always pass False.
        Dim a As Boolean
        Dim S As Boolean
        ' Zoom factor for a middle click. A factor of 5 magnifies the view fivefold around the
        ' cursor.
        Dim k As Single
        Dim delta_x As Single
        Dim delta_y As Single
        Dim TipoPoly As Boolean
        Dim BitmapPath As String


        ' A Tag of "A" on the right-click timer makes exactly one release be ignored. The tag is
        ' cleared first, so the following release is handled normally, and the exit skips goFAST,
        ' panning and every mode action.
        If ctrTimerClicDestro.Tag = "A" Then
            ctrTimerClicDestro.Tag = ""
            Exit Sub
        End If

        ' Set back to False on every release that passes the timer check, before panning or any
        ' mode-specific work.
        D2DImpianto.goFAST = False

        ' Like the timer tag, pTermopad swallows a single release and is reset so it does not
        ' block the next one.
        If pTermopad = True Then
            pTermopad = False
            Exit Sub
        End If

        ' In VB, And binds tighter than Or, so this reads: middle button, or (left button while in
        ' E_PAN mode). A left click in any other mode goes straight on to the point capture below.
        If (e.Button = Windows.Forms.MouseButtons.Middle Or p_Modo = E_MODO.E_PAN And e.Button = Windows.Forms.MouseButtons.Left) Then
            D2DImpianto.CursoreCorrente = Cursors.Arrow

            ' Panning needs both anchor coordinates to be non-zero. If either p_xmid or p_ymid is
            ' zero, the release falls through to point capture and the mode dispatch instead of
            ' panning.
            If p_xmid <> 0 And p_ymid <> 0 Then

                ' A middle release whose position equals p_xmid2/p_ymid2 on both axes, meaning
                ' zero movement, counts as a click and zooms in. A zero-movement left release in
                ' pan mode takes the empty ElseIf and falls through to the mode dispatch.
                If e.X - p_xmid2 = 0 And e.Y - p_ymid2 = 0 And e.Button = Windows.Forms.MouseButtons.Middle Then
                    k = 5
                    ' Converts the screen position to drawing units by removing the Dx+OxZ and
                    ' Dy+OyZ offsets and dividing by Scala. This is the inverse of screen = Dx +
                    ' OxZ + x·Scala.
                    x = ((e.X - pEdificio.Dx - pEdificio.OxZ) / pEdificio.Scala)
                    Y = ((e.Y - pEdificio.Dy - pEdificio.OyZ) / pEdificio.Scala)
                    ' The offset change keeps the drawing point under the cursor fixed on screen.
                    ' For example, with Scala 2 and x 10, delta_x = 10·2·(1−5) = −80. After
                    ' scaling, x·Scala grows from 20 to 100 (+80) while Dx drops by 80, so the
                    ' screen position is unchanged.
                    delta_x = x * pEdificio.Scala * (1 - k)
                    delta_y = Y * pEdificio.Scala * (1 - k)
                    pEdificio.Scala *= k
                    pEdificio.Dx += delta_x
                    pEdificio.Dy += delta_y
                    ' The view transform has just changed, so the buffered image is invalidated
                    ' before Aggiorna redraws.
                    D2DImpianto.invalidateBufferedGraphics()

                    Aggiorna(False)
                    D2DImpianto.CursoreCorrente = Cursors.SizeAll
                    ' Leaving here means a zoom click never reaches the mode dispatch and never
                    ' raises DisegnoModificato.
                    Exit Sub

                ElseIf e.X - p_xmid2 = 0 And e.Y - p_ymid2 = 0 Then

                Else
                    ' Drag pan: the view offset moves by the cursor's travel since the last
                    ' anchor. For example, anchor x 100 and release at 130 add 30 to Dx.
                    pEdificio.Dx += (e.X - p_xmid)
                    pEdificio.Dy += (e.Y - p_ymid)

                    ' Only a real movement redraws the view and moves the anchor to the release
                    ' point, so the next pan step measures its travel from here.
                    If (e.X - p_xmid <> 0 Or e.Y - p_ymid <> 0) Then
                        D2DImpianto.invalidateBufferedGraphics()
                        Aggiorna(False)
                        p_xmid = e.X
                        p_ymid = e.Y
                        D2DImpianto.CursoreCorrente = Cursors.SizeAll
                        D2DImpianto.Focus()
                    End If
                    ' Reached whether or not the view moved, so a pan release never creates or
                    ' edits anything.
                    Exit Sub
                End If
            End If
        End If

        ' Snapshot of the cursor fields. p_mousey is stored negated, the same y flip used for
        ' pListaCLIC entries.
        mouse_x = Pxg
        mouse_y = Pyg
        mouse_xp = Pxp
        mouse_yp = Pyp
        p_mousex = mouse_x
        p_mousey = -mouse_y

        ' Left-button point capture happens only while Input_InInserimento reports an input
        ' command in progress. The point is appended before the mode dispatch, so the counts
        ' tested below already include this click.
        If Input_InInserimento() Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                x = e.X
                Y = e.Y
                ' hitTest receives the raw pixel position together with the mouse_xp/mouse_yp
                ' pair. FromPixelToUser then turns that pair into the drawing position stored in
                ' the list.
                hitTest(x, Y, mouse_xp, mouse_yp, False, False)
                D2DImpianto.FromPixelToUser(mouse_xp, mouse_yp, mouse_x, mouse_y)
                pListaCLIC.Add(New System.Drawing.PointF(mouse_x, -mouse_y))
                ' In the two panel modes the current pImpianto.Passo is recorded once per click.
                ' pListaPASSI stays index-aligned with pListaCLIC as long as both are cleared
                ' together, as the E_INSERT_PANNELLO3/4 branch does.
                If p_Modo = E_MODO.E_INSERT_PANNELLO3 Or p_Modo = E_MODO.E_INSERT_PANNELLO4 Then
                    pListaPASSI.Add(pImpianto.Passo)
                End If
                ' The three copertura modes also store a height from hitTest_ScopriZ, building
                ' pListaCLIC3D as a 3D copy of the same clicks.
                If p_Modo = E_MODO.E_INSERT_COPERTURA Or p_Modo = E_MODO.E_INSERT_COPERTURA_ANGOLO Or p_Modo = E_MODO.E_INSERT_COPERTURA_VETRATA Then
                    z = hitTest_ScopriZ(mouse_xp, mouse_yp)
                    pListaCLIC3D.Add(New Punto3D(mouse_x, -mouse_y, z))
                End If
            End If
        End If

        ' Most branches below follow one pattern: test the button and the number of collected
        ' points, act on pListaCLIC, clear it, then call Aggiorna(False). In two-point modes,
        ' Count = 2 means this release supplied the second point.
        Select Case p_Modo
            Case E_MODO.E_SELEZIONA
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Ctrl+left in selection mode splits at the cursor, but only when
                        ' OttimizzaPerImpianti is on. The y value is negated back to the list
                        ' convention.
                        If My.Computer.Keyboard.CtrlKeyDown Then
                            If (OttimizzaPerImpianti) Then
                                Impianti_SpezzaTubo(mouse_x, -mouse_y, True)
                            End If
                        End If
                        ' In pSostenibilita mode the left release is forwarded to listeners of
                        ' Mouse_Up, with no event arguments.
                        If pSostenibilita Then
                            RaiseEvent Mouse_Up(Me, Nothing)
                        End If

                    Case Windows.Forms.MouseButtons.Right
                        ' When pViewer is set, a right release opens no menu at all and goes on to
                        ' Filtro/Aggiorna.
                        If Not pViewer Then
                            If pSostenibilita Then
                                ' In pSostenibilita mode the menu is left to the MenuContestuale
                                ' listeners, which receive a fresh MouseEventArgs copied from e.
                                RaiseEvent MenuContestuale(Me, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
                            Else
                                ' The timer is stopped and its tag cleared so the check at the top
                                ' will not swallow the next release. The menu is placed at the
                                ' global MousePosition converted to client coordinates, and Exit
                                ' Sub skips Filtro, Aggiorna and DisegnoModificato.
                                ctrTimerClicDestro.Stop()
                                ctrTimerClicDestro.Tag = ""
                                MenuContestuale_Prepara()
                                ContextMenuStrip1.Show(D2DImpianto, D2DImpianto.PointToClient(New Point(MousePosition.X, MousePosition.Y)))
                                Exit Sub
                            End If
                        End If
                End Select
                ' Runs after a left release or a right release that did not open the local menu.
                Filtro()
                Aggiorna(False)

            ' Acts only when this click is the second collected point. Fewer points just redraw.
            Case E_MODO.E_ALLUNGA_REGOLA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Impianti_RegolaDistanza()
                        pListaCLIC.Clear()
                    End If
                End If
                Aggiorna(False)
            ' Same two-click pattern as E_ALLUNGA_REGOLA, calling Impianti_InfittisciPannello
            ' instead.
            Case E_MODO.E_INFITTISCI_PANNELLO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Impianti_InfittisciPannello()
                        pListaCLIC.Clear()
                    End If
                End If
                Aggiorna(False)


            ' A left click finishes only once at least four points exist and
            ' Impianti_PoligonoChiusoSuSeStesso confirms the outline closes on itself. A right
            ' click finishes at any time with two or more points: four or more use the closed
            ' variant if closed, otherwise Impianti_EstendiPannello(False). A single point instead
            ' tries Impianti_SpostaRitorno, clearing the list only if that returns True.
            Case E_MODO.E_ALLUNGA_PANNELLO, E_MODO.E_INSERT_SPIRALE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count > 3 Then
                        If Impianti_PoligonoChiusoSuSeStesso() Then
                            Impianti_EstendiPannello2(True)
                            pListaCLIC.Clear()
                        End If
                    End If
                    Aggiorna(False)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count > 1 Then
                        If pListaCLIC.Count > 3 Then
                            If Impianti_PoligonoChiusoSuSeStesso() Then
                                Impianti_EstendiPannello2(True)
                            Else
                                Impianti_EstendiPannello(False)
                            End If
                        Else
                            Impianti_EstendiPannello(False)
                        End If
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    ElseIf pListaCLIC.Count = 1 Then
                        If Impianti_SpostaRitorno() Then
                            pListaCLIC.Clear()
                            Aggiorna(False)
                        End If
                    End If
                End If
            ' Same rules as the previous group, but the closed case passes False to
            ' Impianti_EstendiPannello2. A right click with a single point does nothing.
            Case E_MODO.E_ALLUNGA_PANNELLO2, E_MODO.E_INSERT_SERPENTINA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count > 3 Then
                        If Impianti_PoligonoChiusoSuSeStesso() Then
                            Impianti_EstendiPannello2(False)
                            pListaCLIC.Clear()
                        End If
                    End If
                    Aggiorna(False)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count > 1 Then
                        If pListaCLIC.Count > 3 Then
                            If Impianti_PoligonoChiusoSuSeStesso() Then
                                Impianti_EstendiPannello2(False)
                            Else
                                Impianti_EstendiPannello(False)
                            End If
                        Else
                            Impianti_EstendiPannello(False)
                        End If
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    End If
                End If
            ' Any button finishes once two points are collected. With fewer points, nothing is
            ' redrawn either.
            Case E_MODO.E_ESTENDI
                If pListaCLIC.Count = 2 Then
                    Impianti_EstendiTubo(False)
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If


            ' Any release in this mode splits at the cursor, with no point-count check.
            Case E_MODO.E_SPEZZA_TUBO
                Impianti_SpezzaTubo(mouse_x, -mouse_y, False)
                Filtro()
                pListaCLIC.Clear()
                Aggiorna(False)
            ' A left click finishes the line only when the last click landed on an object and at
            ' least one earlier point exists, so a first click on an object starts a line instead
            ' of ending it. The object's type chooses the routine. For example, reaching a
            ' radiatore calls Aggiungi_Impianto_Tubo and reaching an adduzione calls
            ' Aggiungi_Impianto_Adduzione. Any other type leaves the points so drawing continues.
            Case E_MODO.E_INSERT_TUBOSEC, E_MODO.E_INSERT_TUBO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Dim e1 As clClasseBase = Nothing
                    ' e1 is filled by Impianti_LastClicOnObject. It is read only when that call
                    ' returns True.
                    If Impianti_LastClicOnObject(e1, CTRL) Then
                        If pListaCLIC.Count > 1 Then
                            Select Case e1.TipoOggetto
                                Case clClasseBase.E_TIPO_OGGETTO.pannello,
                                     clClasseBase.E_TIPO_OGGETTO.centrale,
                                     clClasseBase.E_TIPO_OGGETTO.tubo,
                                     clClasseBase.E_TIPO_OGGETTO.caldaia,
                                     clClasseBase.E_TIPO_OGGETTO.piede,
                                     clClasseBase.E_TIPO_OGGETTO.radiatore,
                                     clClasseBase.E_TIPO_OGGETTO.ventilconvettore,
                                     clClasseBase.E_TIPO_OGGETTO.collettore,
                                     clClasseBase.E_TIPO_OGGETTO.illuminazione,
                                     clClasseBase.E_TIPO_OGGETTO.pannello_fv,
                                     clClasseBase.E_TIPO_OGGETTO.serbatoio
                                    Aggiungi_Impianto_Tubo(pListaCLIC(0).X, pListaCLIC(0).Y)
                                    Aggiorna(False)
                                    pListaCLIC.Clear()
                                Case clClasseBase.E_TIPO_OGGETTO.adduzione
                                    Aggiungi_Impianto_Adduzione(pListaCLIC(0).X, pListaCLIC(0).Y)
                                    Aggiorna(False)
                                    pListaCLIC.Clear()
                            End Select
                        End If
                    End If
                    Aggiorna(False)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count > 1 Then
                        Aggiungi_Impianto_Tubo(pListaCLIC(0).X, pListaCLIC(0).Y)
                        Aggiorna(False)
                        pListaCLIC.Clear()
                    End If
                End If
            ' A left click closes the outline as in the extend modes. A right click finishes with
            ' three or more points and passes False for both variant flags.
            Case E_MODO.E_INSERT_PANNELLO3, E_MODO.E_INSERT_PANNELLO4
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count > 3 Then
                        If Impianti_PoligonoChiusoSuSeStesso() Then
                            ' The case admits only these two modes, so the fourth argument is True
                            ' only for E_INSERT_PANNELLO3 and the fifth only for
                            ' E_INSERT_PANNELLO4.
                            Aggiungi_Impianto_Pannello2(pListaCLIC(0).X, pListaCLIC(0).Y, True, p_Modo = E_MODO.E_INSERT_PANNELLO3, (p_Modo <> E_MODO.E_INSERT_PANNELLO3))
                            pListaCLIC.Clear()
                            ' Cleared together with pListaCLIC so the per-click step values stay
                            ' aligned for the next outline.
                            pListaPASSI.Clear()
                        End If
                    End If
                    Aggiorna(False)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count >= 3 Then
                        Aggiungi_Impianto_Pannello2(pListaCLIC(0).X, pListaCLIC(0).Y, True, False, False)
                        Aggiorna(False)
                        pListaCLIC.Clear()
                        pListaPASSI.Clear()
                    End If
                End If
            ' Same finishing rule as the tubo modes, with a different type mapping. The listed
            ' types end the line with Aggiungi_Impianto_Adduzione, while tubo and serbatoio end it
            ' with Aggiungi_Impianto_Tubo.
            Case E_MODO.E_INSERT_ADDUZIONE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Dim e1 As clClasseBase = Nothing
                    If Impianti_LastClicOnObject(e1, CTRL) Then
                        If pListaCLIC.Count > 1 Then
                            Select Case e1.TipoOggetto
                                Case clClasseBase.E_TIPO_OGGETTO.pannello,
                                     clClasseBase.E_TIPO_OGGETTO.centrale,
                                     clClasseBase.E_TIPO_OGGETTO.adduzione,
                                     clClasseBase.E_TIPO_OGGETTO.radiatore,
                                     clClasseBase.E_TIPO_OGGETTO.ventilconvettore,
                                     clClasseBase.E_TIPO_OGGETTO.collettore,
                                     clClasseBase.E_TIPO_OGGETTO.illuminazione,
                                     clClasseBase.E_TIPO_OGGETTO.pannello_fv
                                    Aggiungi_Impianto_Adduzione(pListaCLIC(0).X, pListaCLIC(0).Y)
                                    Aggiorna(False)
                                    pListaCLIC.Clear()
                                Case clClasseBase.E_TIPO_OGGETTO.tubo
                                    Aggiungi_Impianto_Tubo(pListaCLIC(0).X, pListaCLIC(0).Y)
                                    Aggiorna(False)
                                    pListaCLIC.Clear()
                                Case clClasseBase.E_TIPO_OGGETTO.serbatoio
                                    Aggiungi_Impianto_Tubo(pListaCLIC(0).X, pListaCLIC(0).Y)
                                    Aggiorna(False)
                                    pListaCLIC.Clear()
                            End Select
                        End If
                    End If
                    Aggiorna(False)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count > 1 Then
                        Aggiungi_Impianto_Adduzione(pListaCLIC(0).X, pListaCLIC(0).Y)
                        Aggiorna(False)
                        pListaCLIC.Clear()
                    End If
                End If
            ' Single-click placement: a left click places the element at the first collected
            ' point. A right click turns p_Angolo by 90, or by 45 when Shift alone is held. The
            ' equality test means Shift+Ctrl still turns by 90, and p_Angolo is not wrapped here,
            ' so three right clicks add 270.
            Case E_MODO.E_INSERT_CURVA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Curva(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    ' Runs after Aggiorna, so this preview is the last drawing step of the
                    ' release.
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If
            ' Same place-or-rotate pattern as E_INSERT_CURVA, placing through Aggiungi_Impianto_T.
            Case E_MODO.E_INSERT_T
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_T(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If

            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Rubinetto.
            Case E_MODO.E_INSERT_RUBINETTO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Rubinetto(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If

            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Valvola.
            Case E_MODO.E_INSERT_VALVOLA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Valvola(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If

            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Collega.
            Case E_MODO.E_INSERT_COLLEGA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Collega(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If

            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Proviene.
            Case E_MODO.E_INSERT_PROVIENE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Proviene(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If

            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Generatore.
            Case E_MODO.E_INSERT_GENERATORE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Generatore(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If

            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Collettore.
            Case E_MODO.E_INSERT_COLLETTORE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Collettore(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If


            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Radiatore.
            Case E_MODO.E_INSERT_RADIATORE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Radiatore(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If


            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Ventilconvettore.
            Case E_MODO.E_INSERT_VENTILCONVETTORE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Ventilconvettore(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If


            ' Same place-or-rotate pattern, placing through Aggiungi_Impianto_Pannello.
            Case E_MODO.E_INSERT_PANNELLO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Impianto_Pannello(pListaCLIC(0).X, pListaCLIC(0).Y)
                    Aggiorna(False)
                    pListaCLIC.Clear()
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Then
                        p_Angolo = p_Angolo + 45
                    Else
                        p_Angolo = p_Angolo + 90
                    End If
                    Aggiorna(False)
                    Disegna_GhostElemento(e.X, e.Y, "")
                End If

            ' A left click only adds a point, captured above. A right click finishes the outline
            ' with all three flags False.
            Case E_MODO.E_INSERT_PANNELLO2
                If e.Button = Windows.Forms.MouseButtons.Left Then
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    Aggiungi_Impianto_Pannello2(pListaCLIC(0).X, pListaCLIC(0).Y, False, False, False)
                    pListaCLIC.Clear()
                End If
                Aggiorna(False)

            ' A left click only collects seed points. A right click moves them into pListaCLIC2,
            ' because IG_RiconosciLocale refills pListaCLIC for each seed and would otherwise
            ' overwrite them.
            Case E_MODO.E_RICONOSCI_LOCALE_DAPUNTI
                If e.Button = Windows.Forms.MouseButtons.Left Then
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC2.Clear()
                    pListaCLIC2.AddRange(pListaCLIC.ToArray)
                    pListaCLIC.Clear()
                    Aggiorna(False)

                    'calcola snap muri ----------------------------------
                    pPuntiOggetti.Clear()
                    'aggiungo punto/intersezioni ed estremità delle strutture al giusto elenco
                    Snap_calcolaIntersezioniFraiMuri2(True, Livelli_LivelloCorrente())

                    ' The seeds in pListaCLIC2 already carry the negated y, so they are passed as
                    ' they are. The single-point mode passes -mouse_y instead.
                    For i = 0 To pListaCLIC2.Count - 1
                        mouse_x = pListaCLIC2(i).X
                        mouse_y = pListaCLIC2(i).Y
                        pListaPuntiRicLocale.Clear()
                        pListaCLIC.Clear()
                        ' Silenzia is True for every seed except the last. With three seeds it
                        ' goes True, True, False.
                        Silenzia = i <> pListaCLIC2.Count - 1
                        If IG_RiconosciLocale(Livelli_LivelloCorrente(), mouse_x, mouse_y, False, True) Then
                            Aggiungi_Involucro_LocaleClimatizzato(pListaCLIC, 0, 0)
                            ' The structure just added is the last one in the current level's
                            ' Strutture. Marking it selected lets the two calls after the loop
                            ' treat it along with the others.
                            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1).Grafica.Selezionata = True
                        End If
                    Next

                    ' The selection list must be built before Modifica_RipetiSuCollezione works on
                    ' it. The selection is cleared only afterwards by Edificio_DeselezionaDisegno.
                    Modifica_CostruisciElencoSelezionate()
                    Modifica_RipetiSuCollezione()
                    pListaPuntiRicLocale.Clear()
                    pListaCLIC.Clear()
                    pListaCLIC2.Clear()
                    ' After a batch, the mode returns to single-point recognition.
                    p_Modo = E_MODO.E_RICONOSCI_LOCALE_DAPUNTO
                    Edificio_DeselezionaDisegno()
                    Aggiorna(False)

                End If

            ' A left click with exactly one of Shift, Ctrl or Alt switches to multi-seed mode
            ' without recognizing anything. Combinations of modifiers fall through to a normal
            ' recognition at the cursor.
            Case E_MODO.E_RICONOSCI_LOCALE_DAPUNTO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Or Control.ModifierKeys = Windows.Forms.Keys.Control Or Control.ModifierKeys = Windows.Forms.Keys.Alt Then
                        p_Modo = E_MODO.E_RICONOSCI_LOCALE_DAPUNTI
                    Else
                        If IG_RiconosciLocale(Livelli_LivelloCorrente(), mouse_x, -mouse_y, False, False) Then
                            Aggiungi_Involucro_LocaleClimatizzato(pListaCLIC, 0, 0)
                            pListaPuntiRicLocale.Clear()
                            pListaCLIC.Clear()
                        End If
                        Aggiorna(False)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    ' A right click adds whatever outline pListaCLIC holds, without running
                    ' recognition.
                    Aggiorna(False)
                    Aggiungi_Involucro_LocaleClimatizzato(pListaCLIC, 0, 0)
                    Aggiorna(False)
                    pListaPuntiRicLocale.Clear()
                    pListaCLIC.Clear()
                End If

            ' Mirrors E_RICONOSCI_LOCALE_DAPUNTO, adding through
            ' Aggiungi_Involucro_ZonaNonRiscaldata.
            Case E_MODO.E_RICONOSCI_ZNR_DAPUNTO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If Control.ModifierKeys = Windows.Forms.Keys.Shift Or Control.ModifierKeys = Windows.Forms.Keys.Control Or Control.ModifierKeys = Windows.Forms.Keys.Alt Then
                        p_Modo = E_MODO.E_RICONOSCI_ZNR_DAPUNTI
                    Else
                        If IG_RiconosciLocale(Livelli_LivelloCorrente(), mouse_x, -mouse_y, False, False) Then
                            Aggiungi_Involucro_ZonaNonRiscaldata(pListaCLIC, 0, 0)
                            pListaPuntiRicLocale.Clear()
                            pListaCLIC.Clear()
                        End If
                        Aggiorna(False)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    Aggiorna(False)
                    Aggiungi_Involucro_ZonaNonRiscaldata(pListaCLIC, 0, 0)
                    Aggiorna(False)
                    pListaPuntiRicLocale.Clear()
                    pListaCLIC.Clear()
                End If

            ' Mirrors E_RICONOSCI_LOCALE_DAPUNTI, adding through
            ' Aggiungi_Involucro_ZonaNonRiscaldata and returning to E_RICONOSCI_ZNR_DAPUNTO.
            Case E_MODO.E_RICONOSCI_ZNR_DAPUNTI
                If e.Button = Windows.Forms.MouseButtons.Left Then
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC2.Clear()
                    pListaCLIC2.AddRange(pListaCLIC.ToArray)
                    pListaCLIC.Clear()
                    Aggiorna(False)

                    'calcola snap muri ----------------------------------
                    pPuntiOggetti.Clear()
                    'aggiungo punto/intersezioni ed estremità delle strutture al giusto elenco
                    Snap_calcolaIntersezioniFraiMuri2(True, Livelli_LivelloCorrente())

                    For i = 0 To pListaCLIC2.Count - 1
                        mouse_x = pListaCLIC2(i).X
                        mouse_y = pListaCLIC2(i).Y
                        pListaPuntiRicLocale.Clear()
                        pListaCLIC.Clear()
                        Silenzia = i <> pListaCLIC2.Count - 1
                        If IG_RiconosciLocale(Livelli_LivelloCorrente(), mouse_x, mouse_y, False, True) Then
                            Aggiungi_Involucro_ZonaNonRiscaldata(pListaCLIC, 0, 0)
                            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1).Grafica.Selezionata = True
                        End If
                    Next

                    Modifica_CostruisciElencoSelezionate()
                    Modifica_RipetiSuCollezione()
                    pListaPuntiRicLocale.Clear()
                    pListaCLIC.Clear()
                    pListaCLIC2.Clear()
                    p_Modo = E_MODO.E_RICONOSCI_ZNR_DAPUNTO
                    Edificio_DeselezionaDisegno()
                    Aggiorna(False)

                End If


            ' The dialog receives the click position and the current level, and is told the
            ' level's background file name. Only an OK result adds the outline, taken from the
            ' dialog's ListaCLIC. The dialog is disposed and the points cleared either way.
            Case E_MODO.E_RICONOSCI_LOCALE_DADXF
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Dim d As frmRiconosciPolilinea
                    d = New frmRiconosciPolilinea(mouse_x, -mouse_y, Livelli_LivelloCorrente)
                    d.nomeFile = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.FileName
                    If d.ShowDialog = DialogResult.OK Then
                        Aggiungi_Involucro_LocaleClimatizzato(d.ListaCLIC, 0, 0)
                    End If
                    d.Dispose()
                    Aggiorna(False)
                    pListaCLIC.Clear()
                End If
            ' Same dialog flow as E_RICONOSCI_LOCALE_DADXF, adding through
            ' Aggiungi_Involucro_ZonaNonRiscaldata.
            Case E_MODO.E_RICONOSCI_ZNR_DADXF
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Dim d As frmRiconosciPolilinea
                    d = New frmRiconosciPolilinea(mouse_x, -mouse_y, Livelli_LivelloCorrente)
                    d.nomeFile = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.FileName
                    If d.ShowDialog = DialogResult.OK Then
                        Aggiungi_Involucro_ZonaNonRiscaldata(d.ListaCLIC, 0, 0)
                    End If
                    d.Dispose()
                    Aggiorna(False)
                    pListaCLIC.Clear()
                End If
            ' Each left click places one element at the point just captured.
            Case E_MODO.E_INSERISCI_SONDA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Sonda(pListaCLIC(0).X, pListaCLIC(0).Y)
                    pListaCLIC.Clear()
                End If
                Aggiorna(False)
            ' Placed with an empty bitmap path and the width from pInputBfinestra.
            Case E_MODO.E_INSERT_FINESTRASUP
                BitmapPath = ""
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiungi_Involucro_Velux(pListaCLIC(0).X, pListaCLIC(0).Y, BitmapPath, pInputBfinestra)
                    pListaCLIC.Clear()
                End If
                Aggiorna(False)

            ' A right click finishes unconditionally. Any other button finishes only when
            ' Input_PoligonoChiuso reports the outline closed.
            Case E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Aggiungi_Impianto_PannelloFotovoltaico()
                    pListaCLIC.Clear()
                ElseIf Input_PoligonoChiuso() Then
                    Aggiungi_Impianto_PannelloFotovoltaico()
                    pListaCLIC.Clear()
                End If
                Aggiorna(False)
            ' Same finishing rule as the fotovoltaico mode, calling
            ' Aggiungi_Impianto_PannelloSolareTermico.
            Case E_MODO.E_INSERT_PANNELLO_TERMICO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Aggiungi_Impianto_PannelloSolareTermico()
                    pListaCLIC.Clear()
                ElseIf Input_PoligonoChiuso() Then
                    Aggiungi_Impianto_PannelloSolareTermico()
                    pListaCLIC.Clear()
                End If
                Aggiorna(False)


            ' Only a right click finishes, and only with two or more points. A lone point stays in
            ' the list.
            Case E_MODO.E_INSERT_POLILINEA
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count > 1 Then
                        Aggiungi_ElementoGrafico_Polilinea(pListaCLIC)
                        pListaCLIC.Clear()
                    End If
                End If
                Aggiorna(False)


            ' A right click with fewer than three points first asks Input_LeggiPoligonoDaPosizione
            ' for an outline at the cursor, and creates only if that brings the count to three.
            ' Whatever happens, the list is then cleared.
            Case E_MODO.E_INSERT_PANNELLO_AREA
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        If pListaCLIC.Count < 3 Then
                            Input_LeggiPoligonoDaPosizione(mouse_x, -mouse_y)
                        End If
                        If pListaCLIC.Count >= 3 Then
                            Aggiungi_Impianto_Pannello()
                        End If
                    Else
                        Aggiungi_Impianto_Pannello()
                    End If
                    pListaCLIC.Clear()
                Else
                    ' A left click closes the outline when the last point matches the first within
                    ' 0.0001 on both axes. For example, (2, 3) and (2.00005, 3) close. Here the
                    ' repeated closing point stays in the list passed on.
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Impianto_Pannello()
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' Closing follows the same 0.0001 rule as E_INSERT_PANNELLO_AREA and passes 0.3 as the
            ' third argument.
            Case E_MODO.E_INSERT_LOCALE

                If e.Button = Windows.Forms.MouseButtons.Right Then
                    ' Too few points show a message and leave at once. The points are kept, and
                    ' Aggiorna and DisegnoModificato are skipped.
                    If pListaCLIC.Count < 3 Then
                        MsgBox(My.Resources.Resources.Numero_di_punti_insufficiente, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        Exit Sub
                    End If
                    Aggiungi_Involucro_LocaleClimatizzato(pListaCLIC, 0, 0.3)
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Involucro_LocaleClimatizzato(pListaCLIC, 0, 0.3)
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)
            ' Same rules as E_INSERT_LOCALE, adding through Aggiungi_Involucro_ZonaNonRiscaldata.
            Case E_MODO.E_INSERT_ZONANON
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        MsgBox(My.Resources.Resources.Numero_di_punti_insufficiente, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        Exit Sub
                    End If
                    Aggiungi_Involucro_ZonaNonRiscaldata(pListaCLIC, 0, 0.3)
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Involucro_ZonaNonRiscaldata(pListaCLIC, 0, 0.3)
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' A right click with fewer than three points tries to read an outline at the cursor,
            ' as the area panel mode does. A closing left click uses the 0.0001 rule.
            Case E_MODO.E_INSERT_SOFFITTO, E_MODO.E_INSERT_PAVIMENTIO, E_MODO.E_INSERT_TETTOVERDE
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        Input_LeggiPoligonoDaPosizione(mouse_x, -mouse_y)
                    End If
                    ' The second = is a comparison, so Silenzia becomes True exactly when
                    ' pInputIDStruttura is 0. It is set back to False right after the call so
                    ' later operations are unaffected.
                    Silenzia = pInputIDStruttura = 0
                    If pListaCLIC.Count >= 3 Then
                        Aggiungi_Involucro_Soffitto_Pavimento(pListaCLIC, 0, 0.3, False, True)
                    End If
                    Silenzia = False
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Silenzia = pInputIDStruttura = 0
                                Aggiungi_Involucro_Soffitto_Pavimento(pListaCLIC, 0, 0.3, False, True)
                                Silenzia = False
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)


            ' With a right click, three or more points are required. On a closing left click the
            ' repeated closing point is removed before the outline is passed on, and pListaCLIC3D
            ' is cleared along with pListaCLIC.
            Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        MsgBox(My.Resources.Resources.Numero_di_punti_insufficiente, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        Exit Sub
                    End If
                    Silenzia = pInputIDStruttura = 0
                    Aggiungi_Involucro_Copertura(pListaCLIC, 0, InputSpessoreStruttura)
                    Silenzia = False
                    pListaCLIC.Clear()
                    pListaCLIC3D.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                pListaCLIC.RemoveAt(pListaCLIC.Count - 1)
                                Silenzia = pInputIDStruttura = 0
                                Aggiungi_Involucro_Copertura(pListaCLIC, 0, InputSpessoreStruttura)
                                Silenzia = False
                                pListaCLIC.Clear()
                                pListaCLIC3D.Clear()
                                ' Leaving here skips Aggiorna and the DisegnoModificato event for
                                ' a left-click close.
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' Same rules as the copertura modes, adding through
            ' Aggiungi_Involucro_CoperturaVetrata.
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        MsgBox(My.Resources.Resources.Numero_di_punti_insufficiente, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        Exit Sub
                    End If
                    Silenzia = pInputIDStruttura = 0
                    Aggiungi_Involucro_CoperturaVetrata(pListaCLIC, 0, InputSpessoreStruttura)
                    Silenzia = False
                    pListaCLIC.Clear()
                    pListaCLIC3D.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                pListaCLIC.RemoveAt(pListaCLIC.Count - 1)
                                Silenzia = pInputIDStruttura = 0
                                Aggiungi_Involucro_CoperturaVetrata(pListaCLIC, 0, InputSpessoreStruttura)
                                Silenzia = False
                                pListaCLIC.Clear()
                                pListaCLIC3D.Clear()
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' The pixel pair is converted again on its own. The last flag tells whether any shape
            ' is currently selected on the surface.
            Case E_MODO.E_POLIGONO_INSERT_PUNTO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    D2DImpianto.FromPixelToUser(mouse_xp, mouse_yp, mouse_x, mouse_y)
                    Modifica_Poligono_AggiungiPunto(mouse_x, -mouse_y, D2DImpianto.GetSelectedShape.Count > 0, "")
                End If
            ' Same conversion as the previous mode, removing a vertex through
            ' Modifica_Poligono_EliminaPunto.
            Case E_MODO.E_POLIGONO_ERASE_PUNTO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    D2DImpianto.FromPixelToUser(mouse_xp, mouse_yp, mouse_x, mouse_y)
                    Modifica_Poligono_EliminaPunto(mouse_x, -mouse_y, D2DImpianto.GetSelectedShape.Count > 0)
                End If

            ' Same conversion, removing a point through Impianti_EliminaPunto.
            Case E_MODO.E_TUBO_ERASE_PUNTO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    D2DImpianto.FromPixelToUser(mouse_xp, mouse_yp, mouse_x, mouse_y)
                    Impianti_EliminaPunto(mouse_x, -mouse_y)
                End If

            ' A left click only redraws while points are collected. Any other button removes the
            ' area outlined by pListaCLIC and resets the list.
            Case E_MODO.E_POLIGONO_ERASE_AREA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiorna(False)
                Else
                    D2DImpianto.FromPixelToUser(mouse_xp, mouse_yp, mouse_x, mouse_y)
                    Modifica_Poligono_EliminaArea(pListaCLIC)
                    pListaCLIC.Clear()
                End If

            ' The hit test returns the id of the structure under the cursor in NID. The structure
            ' is then looked up in the current level, and the split runs only if the lookup finds
            ' it. The points are cleared only when the hit test succeeds.
            Case E_MODO.E_SPEZZA_MURO
                If e.Button = Windows.Forms.MouseButtons.Left Then

                    D2DImpianto.FromPixelToUser(mouse_xp, mouse_yp, mouse_x, mouse_y)
                    NID = String.Empty
                    If hitTest_SonoSuUnaOpacaAtXY(mouse_x, -mouse_y, NID, i1, True, False, False) Then
                        Dim s1 As ElementiGrafici.Struttura
                        s1 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(NID)
                        If Not s1 Is Nothing Then
                            Modifica_Pareti_Spezza_PareteAtP(mouse_x, -mouse_y, s1, True, False)
                        End If
                        pListaCLIC.Clear()
                    End If
                End If

            ' A left click only redraws. A right click discards the measured points.
            Case E_MODO.E_MISURA_L
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Aggiorna(False)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If

            ' Acts only when this click is the first and only collected point.
            Case E_MODO.E_COLONNINA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 1 Then
                        Aggiungi_Involucro_Colonnina(pListaCLIC(0).X, pListaCLIC(0).Y)
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    End If
                End If

            ' Same single-point rule as E_COLONNINA, calling Aggiungi_Involucro_Illuminazione.
            Case E_MODO.E_ILLUMINAZIONE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 1 Then
                        Aggiungi_Involucro_Illuminazione()
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    End If
                End If


            ' Same single-point rule, calling Aggiungi_Involucro_Centrale.
            Case E_MODO.E_INSERT_CENTRALE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 1 Then
                        Aggiungi_Involucro_Centrale()
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    End If
                End If

            ' Removing only the first point keeps the end of this cut as the start of the next
            ' one, so clicks chain. For example, clicks A, B cut along AB and leave [B], and a
            ' click C then cuts along BC.
            Case E_MODO.E_DIVIDI_AREA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Modifica_Poligono_TagliaLungoSegmento(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y)
                        pListaCLIC.RemoveAt(0)
                        Aggiorna(False)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If


            ' Two points define the cutting line, then the list is reset. A right click abandons
            ' it.
            Case E_MODO.E_INSERT_SEZIONE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Aggiungi_SezioneConPianoDiTaglio(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y)
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If

            ' Walls chain the same way as E_DIVIDI_AREA: each wall's end point starts the next
            ' wall until a right click clears the list.
            Case E_MODO.E_INSERT_MURO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Silenzia = pInputIDStruttura = 0
                        Aggiungi_Involucro_Parete(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                        Silenzia = False
                        pListaCLIC.RemoveAt(0)
                        Aggiorna(False)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If


            ' The first point becomes the grid origin and the second sets the x direction. The y
            ' direction is Z × x, which rotates x by +90° in the plane. For example, points (0,0)
            ' and (3,4) give x = (0.6, 0.8) and y = (−0.8, 0.6).
            Case E_MODO.E_DRAW_GRID_LOCALE
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        grid_ox = pListaCLIC(0).X
                        grid_oy = pListaCLIC(0).Y
                        Dim p As New Vector3D(pListaCLIC(1).X - pListaCLIC(0).X, pListaCLIC(1).Y - pListaCLIC(0).Y, 0)
                        p.Normalize()
                        grid_versore_x = New WW.Math.Vector2D(p.X, p.Y)
                        p = Vector3D.CrossProduct(Vector3D.ZAxis, p)
                        p.Normalize()
                        grid_versore_y = New WW.Math.Vector2D(p.X, p.Y)
                        D2DImpianto.griglia_ox = grid_ox
                        ' The surface receives the origin with y negated back out of the list
                        ' convention.
                        D2DImpianto.griglia_oy = -grid_oy
                        ' GetAngle's result is converted from radians to degrees with 180/π. The
                        ' mode then returns to E_SELEZIONA.
                        D2DImpianto.griglia_angolo = WW.Math.Vector2D.GetAngle(grid_versore_x, WW.Math.Vector2D.XAxis) * 180 / Math.PI
                        pListaCLIC.Clear()
                        Aggiorna(False)
                        Modo_Cambia(E_MODO.E_SELEZIONA)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If


            ' Acts on every left release, using the first point as the center and an angle from
            ' frmRuota. Cancelling clears the points and leaves without an undo step.
            Case E_MODO.E_RUOTA_SFONDODXF, E_MODO.E_RUOTA_SFONDODXFVETT, E_MODO.E_COPIA_RUOTA_SFONDODXF, E_MODO.E_RUOTA_SFONDODXFIMG
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    Dim F1 As frmRuota
                    F1 = New frmRuota
                    If F1.ShowDialog <> DialogResult.OK Then
                        pListaCLIC.Clear()
                        F1.Dispose()
                        Exit Sub
                    End If
                    ' The undo state is pushed before the background changes.
                    Undo_Push(True)
                    a = False
                    ' The last two flags are (False, True) for the image-only mode, (True, False)
                    ' for the vector-only mode, and (True, True) otherwise. Only the general modes
                    ' ask ChiediCopia whether to copy.
                    Select Case p_Modo
                        Case E_MODO.E_RUOTA_SFONDODXFIMG
                            pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ruota(pListaCLIC(0).X, pListaCLIC(0).Y, F1.Angolo, a, False, True)
                        Case E_MODO.E_RUOTA_SFONDODXFVETT
                            pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ruota(pListaCLIC(0).X, pListaCLIC(0).Y, F1.Angolo, a, True, False)
                        Case Else
                            a = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ChiediCopia
                            pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ruota(pListaCLIC(0).X, pListaCLIC(0).Y, F1.Angolo, a, True, True)
                    End Select
                    F1.Dispose()
                    pListaCLIC.Clear()
                    Aggiorna(True)
                End If

            ' Two points define the mirror axis. The flag and copy rules match the rotate modes.
            Case E_MODO.E_SPECCHIA_SFONDODXF, E_MODO.E_SPECCHIA_SFONDODXFVETT, E_MODO.E_COPIA_SPECCHIA_SFONDODXF, E_MODO.E_SPECCHIA_SFONDODXFIMG
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Undo_Push(True)
                        S = False
                        Select Case p_Modo
                            Case E_MODO.E_SPECCHIA_SFONDODXFVETT
                                pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.specchia(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, S, True, False)
                            Case E_MODO.E_SPECCHIA_SFONDODXFIMG
                                pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.specchia(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, S, False, True)
                            Case Else
                                S = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ChiediCopia
                                pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.specchia(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, S, True, True)
                        End Select
                        pListaCLIC.Clear()
                    End If
                    Aggiorna(True)
                End If

            ' The shift is the second point minus the first. For example, (1,1) then (4,5) moves
            ' by (3,4). E_COPIA_SFONDODXF uses Copia, and the other modes use Trasla with the same
            ' flag pattern as rotate and mirror.
            Case E_MODO.E_COPIA_TRASLA_SFONDODXF, E_MODO.E_TRASLA_SFONDODXF, E_MODO.E_COPIA_SFONDODXF, E_MODO.E_TRASLA_SFONDODXFVETT, E_MODO.E_TRASLA_SFONDODXFIMG
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Undo_Push(True)
                        TipoPoly = False
                        Select Case p_Modo
                            Case E_MODO.E_COPIA_SFONDODXF
                                pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Copia((pListaCLIC(1).X - pListaCLIC(0).X), (pListaCLIC(1).Y - pListaCLIC(0).Y), 0, 0)
                            Case E_MODO.E_TRASLA_SFONDODXFVETT
                                pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Trasla((pListaCLIC(1).X - pListaCLIC(0).X), (pListaCLIC(1).Y - pListaCLIC(0).Y), TipoPoly, True, False)
                            Case E_MODO.E_TRASLA_SFONDODXFIMG
                                pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Trasla((pListaCLIC(1).X - pListaCLIC(0).X), (pListaCLIC(1).Y - pListaCLIC(0).Y), TipoPoly, False, True)
                            Case Else
                                TipoPoly = pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.ChiediCopia
                                pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF.Trasla((pListaCLIC(1).X - pListaCLIC(0).X), (pListaCLIC(1).Y - pListaCLIC(0).Y), TipoPoly, True, True)
                        End Select
                        pListaCLIC.Clear()
                    End If
                    Aggiorna(True)
                End If


            ' Two points drive Selezione_TagliaCopiaSpostaRuota. In E_RUOTA a single point also
            ' calls it, with (0,0) as the second point, and the list is kept.
            Case E_MODO.E_COPIA, E_MODO.E_SPECCHIA, E_MODO.E_RUOTA, E_MODO.E_TAGLIA
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Selezione_TagliaCopiaSpostaRuota(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y)
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    ElseIf p_Modo = E_MODO.E_RUOTA Then
                        If pListaCLIC.Count = 1 Then Selezione_TagliaCopiaSpostaRuota(pListaCLIC(0).X, pListaCLIC(0).Y, 0, 0)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If

            ' Chained like E_INSERT_MURO, drawing through Aggiungi_Involucro_MuroVetrato.
            Case E_MODO.E_INSERT_MURO_VETRATO
                If e.Button = Windows.Forms.MouseButtons.Left And pListaCLIC.Count = 2 Then
                    Silenzia = pInputIDStruttura = 0
                    Aggiungi_Involucro_MuroVetrato(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    Silenzia = False
                    pListaCLIC.RemoveAt(0)
                    Aggiorna(False)

                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If

            ' Same closing rules as E_INSERT_LOCALE, but only the first point is passed on.
            Case E_MODO.E_INSERT_AGGETTOH
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        MsgBox(My.Resources.Resources.Numero_di_punti_insufficiente, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        Exit Sub
                    End If
                    Aggiungi_Involucro_AggettoOrizzontale(pListaCLIC(0).X, pListaCLIC(0).Y)
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Involucro_AggettoOrizzontale(pListaCLIC(0).X, pListaCLIC(0).Y)
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' Runs for any button. Two points create the element only if they differ by at least
            ' 0.0001 on some axis. A coincident pair is left in the list.
            Case E_MODO.E_INSERT_AGGETTOV
                If pListaCLIC.Count = 2 Then
                    If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 And Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                    Else
                        Aggiungi_Involucro_AggettoVerticale(pListaCLIC(0).X, pListaCLIC(0).Y)
                        pListaCLIC.Clear()
                    End If
                End If

                Aggiorna(False)

            ' Same rules as the copertura modes, calling Aggiungi_Involucro_AggettoInclinato with
            ' no thickness argument.
            Case E_MODO.E_INSERT_AGGETTOINCLINATO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        MsgBox(My.Resources.Resources.Numero_di_punti_insufficiente, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        Exit Sub
                    End If
                    Silenzia = pInputIDStruttura = 0
                    Aggiungi_Involucro_AggettoInclinato(pListaCLIC, 0)
                    Silenzia = False
                    pListaCLIC.Clear()
                    pListaCLIC3D.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                pListaCLIC.RemoveAt(pListaCLIC.Count - 1)
                                Silenzia = pInputIDStruttura = 0
                                Aggiungi_Involucro_AggettoInclinato(pListaCLIC, 0)
                                Silenzia = False
                                pListaCLIC.Clear()
                                pListaCLIC3D.Clear()
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' The first left click turns off MostraTestoSpostaDXFPrimo. The second click aligns,
            ' and no Aggiorna follows in this branch.
            Case E_MODO.E_ALLINEA_STRUTTURE_SFONDO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    D2DImpianto.MostraTestoSpostaDXFPrimo = False
                    If pListaCLIC.Count = 2 Then
                        Sfondo_AllineaStrutture(pListaCLIC)
                        pListaCLIC.Clear()
                    End If
                End If

            ' Same as E_ALLINEA_STRUTTURE_SFONDO, calling Sfondo_AllineaStrutture2.
            Case E_MODO.E_ALLINEA_STRUTTURE_SFONDO2
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    D2DImpianto.MostraTestoSpostaDXFPrimo = False
                    If pListaCLIC.Count = 2 Then
                        Sfondo_AllineaStrutture2(pListaCLIC)
                        pListaCLIC.Clear()
                    End If
                End If

            ' Two points are needed, and it is the second point that is passed.
            Case E_MODO.E_INSERT_OSTACOLO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If pListaCLIC.Count = 2 Then
                        Aggiungi_Involucro_Ostacolo(pListaCLIC(1).X, pListaCLIC(1).Y, True, False)
                        pListaCLIC.Clear()
                        Aggiorna(False)
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If

            ' A right click picks the anchor by count: one point uses it with True, two points use
            ' the second with True, and three or more use the first with (Count < 3), which is
            ' False there. A closing left click passes False.
            Case E_MODO.E_INSERT_OSTACOLO_POLIGONALE
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        If pListaCLIC.Count = 1 Then
                            Aggiungi_Involucro_Ostacolo(pListaCLIC(0).X, pListaCLIC(0).Y, True, False)
                        Else
                            Aggiungi_Involucro_Ostacolo(pListaCLIC(1).X, pListaCLIC(1).Y, True, False)
                        End If
                    Else
                        Aggiungi_Involucro_Ostacolo(pListaCLIC(0).X, pListaCLIC(0).Y, (pListaCLIC.Count < 3), False)
                    End If
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Involucro_Ostacolo(pListaCLIC(0).X, pListaCLIC(0).Y, False, False)
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)


            ' Any non-right release places at the first point with the last flag True. A right
            ' release just discards the points.
            Case E_MODO.E_INSERT_ALBERO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                Else
                    Aggiungi_Involucro_Ostacolo(pListaCLIC(0).X, pListaCLIC(0).Y, False, True)
                    pListaCLIC.Clear()
                End If
                Aggiorna(False)

            ' A right release discards the points. Otherwise the callout is created once two
            ' points exist.
            Case E_MODO.E_CALLOUT
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count = 2 Then
                        Aggiungi_Involucro_CallOut()
                        pListaCLIC.Clear()
                    End If
                End If
                Aggiorna(False)

            ' The clicked point is replaced by the four corners of a 2×2 square around it. For
            ' example, (10,20) becomes (9,21), (11,21), (11,19), (9,19). The center is removed
            ' only after all four corners have been computed from it.
            Case E_MODO.E_IMMAGINE
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                Else
                    pListaCLIC.Add(New PointF(pListaCLIC(0).X - 1, pListaCLIC(0).Y + 1))
                    pListaCLIC.Add(New PointF(pListaCLIC(0).X + 1, pListaCLIC(0).Y + 1))
                    pListaCLIC.Add(New PointF(pListaCLIC(0).X + 1, pListaCLIC(0).Y - 1))
                    pListaCLIC.Add(New PointF(pListaCLIC(0).X - 1, pListaCLIC(0).Y - 1))
                    pListaCLIC.RemoveAt(0)

                    Aggiungi_Involucro_Immagine()
                    pListaCLIC.Clear()
                End If
                Aggiorna(False)

            ' Same count-based anchor rules as E_INSERT_OSTACOLO_POLIGONALE, calling
            ' Aggiungi_Involucro_Pilastro.
            Case E_MODO.E_INSERT_PILASTRO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        If pListaCLIC.Count = 1 Then
                            Aggiungi_Involucro_Pilastro(pListaCLIC(0).X, pListaCLIC(0).Y, True)
                        Else
                            Aggiungi_Involucro_Pilastro(pListaCLIC(1).X, pListaCLIC(1).Y, True)
                        End If
                    Else
                        Aggiungi_Involucro_Pilastro(pListaCLIC(0).X, pListaCLIC(0).Y, (pListaCLIC.Count < 3))
                    End If
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Involucro_Pilastro(pListaCLIC(0).X, pListaCLIC(0).Y, False)
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' Same count-based anchor rules, calling Aggiungi_Involucro_CampoGeotermico.
            Case E_MODO.E_INSERT_CAMPO_GEOTERMICO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count < 3 Then
                        If pListaCLIC.Count = 1 Then
                            Aggiungi_Involucro_CampoGeotermico(pListaCLIC(0).X, pListaCLIC(0).Y, True)
                        Else
                            Aggiungi_Involucro_CampoGeotermico(pListaCLIC(1).X, pListaCLIC(1).Y, True)
                        End If
                    Else
                        Aggiungi_Involucro_CampoGeotermico(pListaCLIC(0).X, pListaCLIC(0).Y, (pListaCLIC.Count < 3))
                    End If
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Involucro_CampoGeotermico(pListaCLIC(0).X, pListaCLIC(0).Y, False)
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)

            ' A right click finishes only with two or more points, and clears the list either way.
            ' A closing left click uses the 0.0001 rule.
            Case E_MODO.E_INSERT_PARAPETTO
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If pListaCLIC.Count > 1 Then
                        Aggiungi_Involucro_Parapetto(pListaCLIC(0).X, pListaCLIC(0).Y)
                    End If
                    pListaCLIC.Clear()
                Else
                    If pListaCLIC.Count > 2 Then
                        If Math.Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < 0.0001 Then
                            If Math.Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < 0.0001 Then
                                Aggiungi_Involucro_Parapetto(pListaCLIC(0).X, pListaCLIC(0).Y)
                                pListaCLIC.Clear()
                            End If
                        End If
                    End If
                End If
                Aggiorna(False)


            ' Chained like E_INSERT_MURO, drawing through Aggiungi_Involucro_Ponte_Orizzontale.
            Case E_MODO.E_INSERT_PONTEH
                If e.Button = Windows.Forms.MouseButtons.Left And pListaCLIC.Count = 2 Then
                    Silenzia = pInputIDStruttura = 0
                    Aggiungi_Involucro_Ponte_Orizzontale(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    Silenzia = False
                    pListaCLIC.RemoveAt(0)
                    Aggiorna(False)

                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If


            ' Needs a single point, and removing it empties the list for the next placement.
            Case E_MODO.E_INSERT_PONTEV
                If e.Button = Windows.Forms.MouseButtons.Left And pListaCLIC.Count = 1 Then
                    Silenzia = pInputIDStruttura = 0
                    Aggiungi_Involucro_Ponte_Verticale(pListaCLIC(0).X, pListaCLIC(0).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    Silenzia = False
                    pListaCLIC.RemoveAt(0)
                    Aggiorna(False)

                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If

            ' Uses the same Aggiungi_Involucro_Parete call and chaining as E_INSERT_MURO.
            Case E_MODO.E_INSERT_TRAMEZZO
                If e.Button = Windows.Forms.MouseButtons.Left And pListaCLIC.Count = 2 Then
                    Silenzia = pInputIDStruttura = 0
                    Aggiungi_Involucro_Parete(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    Silenzia = False
                    pListaCLIC.RemoveAt(0)
                    Aggiorna(False)

                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    pListaCLIC.Clear()
                    Aggiorna(False)
                End If

            ' Any button places at the first point, muted when pInputIDStruttura is 0.
            Case E_MODO.E_INSERT_FINESTRA
                Silenzia = pInputIDStruttura = 0
                Aggiungi_Involucro_Finestra(pListaCLIC(0).X, pListaCLIC(0).Y, 0, 0, "", pInputIDStruttura, True, False, False)
                Silenzia = False
                pListaCLIC.Clear()
                Aggiorna(False)

            ' Same as the window mode, also passing the width and height from pInputBfinestra and
            ' pInputHfinestra.
            Case E_MODO.E_INSERT_PORTA
                Silenzia = pInputIDStruttura = 0
                Aggiungi_Involucro_Porta(pListaCLIC(0).X, pListaCLIC(0).Y, "", 0, 0, pInputBfinestra, pInputHfinestra, pInputIDStruttura, True, False, False)
                Silenzia = False
                pListaCLIC.Clear()
                Aggiorna(False)

            Case E_MODO.E_ZOOM_FINESTRA
                ' Min and Max normalize the rectangle between p_rmd and the release point, so any
                ' drag direction works. For example, (200,50) to (100,150) gives
                ' (100,50)–(200,150).
                Zoom_Finestra(Math.Min(e.X, p_rmd.X), Math.Min(e.Y, p_rmd.Y), Math.Max(e.X, p_rmd.X), Math.Max(e.Y, p_rmd.Y), True)

            ' Nothing happens on release in this mode, but DisegnoModificato is still raised
            ' below.
            Case E_MODO.E_ZOOM_ROTELLA

            ' Switches to E_INSERT_GUIDA_G and discards the points.
            Case E_MODO.E_INSERT_GUIDA_F
                p_Modo = E_MODO.E_INSERT_GUIDA_G
                pListaCLIC.Clear()

            Case E_MODO.E_INSERT_GUIDA_V, E_MODO.E_INSERT_GUIDA_G
                If D2DImpianto.ShowRuler Then
                    If pListaCLIC.Count = 0 Then
                        ' With no points collected, a release inside the ruler strip (either
                        ' coordinate under hRuler) switches to E_INSERT_GUIDA_G, stops selection
                        ' and leaves at once.
                        If e.Y < D2DImpianto.hRuler OrElse e.X < D2DImpianto.hRuler Then
                            p_Modo = E_MODO.E_INSERT_GUIDA_G
                            D2DImpianto.StopSelecting()
                            Exit Sub
                        End If
                        If e.Button = Windows.Forms.MouseButtons.Right Then
                            ' A right click adds a guide at the cursor: False with exactly Shift
                            ' or exactly Ctrl, True otherwise. mouse_y is passed as read, without
                            ' the list's negation.
                            If Control.ModifierKeys = Windows.Forms.Keys.Shift Or Control.ModifierKeys = Windows.Forms.Keys.Control Then
                                Guide_Aggiungi(mouse_x, mouse_y, False)
                            Else
                                Guide_Aggiungi(mouse_x, mouse_y, True)
                            End If
                            pListaCLIC.Clear()
                        End If
                    Else
                        If e.X > D2DImpianto.hRuler AndAlso e.Y > D2DImpianto.hRuler Then
                            If e.Button = Windows.Forms.MouseButtons.Left Then
                                If pListaCLIC.Count = 2 Then
                                    ' The list's y values are negated back, so this two-point call
                                    ' gets the same convention as the single-point call.
                                    Guide_Aggiungi(pListaCLIC(0).X, -pListaCLIC(0).Y, pListaCLIC(1).X, -pListaCLIC(1).Y)
                                    pListaCLIC.Clear()
                                End If
                            End If
                        End If
                    End If

                End If
                ' Redraws whether or not the ruler is shown.
                Aggiorna(False)

        End Select

        ' Raised for every release that reaches this point. Exits taken earlier (timer or
        ' pTermopad skips, pan, the local menu, too-few-point messages, closes via left click,
        ' cancelled rotation, ruler strip) skip it.
        RaiseEvent DisegnoModificato()
        ' Focus is returned to the surface so the next key and mouse input go to it.
        D2DImpianto.Focus()

    End Sub

End Class

End Namespace
