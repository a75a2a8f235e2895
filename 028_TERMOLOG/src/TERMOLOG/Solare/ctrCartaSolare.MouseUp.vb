' Handles the mouse-button release on the solar-chart drawing surface. It turns the pointer
' position into grid-snapped chart coordinates, then acts on the current mode. That can mean
' opening the context menu, finishing a drag that moves obstacle polygons, ending a pan or zoom
' window, or adding a click to the shared p_Poligono buffer. The buffer builds up over successive
' releases for background shifting, callouts, dimensions and the several kinds of obstacle
' insertion. It is set back to Nothing once a shape is complete. Changes to the obstacles or the
' background are preceded by Undo_Push and followed by a redraw through Disegna. Tag, p_SkipDrag
' and the cursor are reset after every release.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Commands
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Collections
Imports System.Math
Imports TERMOLOG.Archivi.DXF
Imports System.Drawing

Namespace TERMOLOG.Solare
Partial Public Class ctrCartaSolare
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' p_MDown is not set here, so the drag and zoom-window branches depend on it having been
    ''' stored when the button went down.
    ''' </summary>
    Private Sub D2DF_eMouseUp(sender As Object, e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) Handles D2DF.eMouseUp
        ' Any runtime error makes execution continue at the next statement, so a bad key or a
        ' failed geometry call never stops the handler. The building branch relies on this and
        ' reads Err.Number to decide whether to show its dialog.
        On Error Resume Next
        ' Reverses the chart-to-screen mapping by removing the origin and the pan offset, then
        ' dividing by the scale. The y axis is also divided by p_Scalay. The zoom-window branch
        ' and the crosshair calls apply the inverse of these two lines.
        Dim Newx As Single = (e.RealX - p_Ox - p_DeltaX) / p_Scala
        Dim Newy As Single = (e.RealY - p_Oy - p_DeltaY) / (p_Scala * p_Scalay)

        ' Snaps to the grid with CInt, which rounds to nearest (halves go to even). For example,
        ' with p_gridx = 5 and Newx = 23: 23/5 = 4.6, CInt gives 5, so the result is 25.
        Newx = CInt(Newx / p_gridx) * p_gridx
        Newy = CInt(Newy / p_gridy) * p_gridy

        ' p_MUp is kept in snapped chart units so the drag delta and the zoom corners can be
        ' compared with p_MDown.
        p_MUp = New PointF(Newx, Newy)

        ' The raw control coordinates are kept separately from the snapped chart point.
        p_xmid = e.X
        p_ymid = e.Y

        Select Case Modo
            Case E_STATI.E_NORMAL, E_STATI.E_SELEZIONE 'se normale e cliccato col destro, apre il menu

                ' The right button first selects under the cursor so the menu acts on the clicked
                ' item, then shows the menu at the control-relative location.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    SelezionaSuClicDestro(True)
                    ContextMenuStrip1.Show(D2DF, e.Location)
                End If


            Case E_STATI.E_DRAG
                ' The delta is measured in snapped units, so a move smaller than half a grid step
                ' gives 0 and moves nothing.
                Dim DeltaX = p_MUp.X - p_MDown.X
                Dim DeltaY = p_MUp.Y - p_MDown.Y

                Dim sp() As String
                ' UndoPushed starts True, meaning an undo snapshot is still owed. It becomes False
                ' after the first push, so a multi-shape move produces a single undo step.
                Dim UndoPushed As Boolean = True

                ' p_SkipDrag lets a drag be cancelled for this release only; it is cleared again
                ' at the end of the handler.
                If (DeltaX <> 0 Or DeltaY <> 0) And Not p_SkipDrag Then

                    For i As Integer = 0 To D2DF.GetSelectedShape.Count - 1
                        ' Shape ids have the form prefix|key. The prefix chooses the handling and
                        ' the key indexes Ostacoli.Ostacoli.
                        sp = Split(D2DF.GetSelectedShape.Item(i).Id, "|")

                        Select Case sp(0)
                            Case "OST"
                                ' A locked obstacle moves only after the user confirms. Declining
                                ' leaves it where it was, while the other selected shapes still
                                ' move.
                                If Ostacoli.Ostacoli(sp(1)).Bloccato Then
                                    If MsgBox(My.Resources.Attenzione_questo_oggetto_è_bl, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione0) = MsgBoxResult.Yes Then
                                        If UndoPushed = True Then
                                            Undo_Push()
                                            UndoPushed = False
                                        End If
                                        ' Y is negated because obstacle points are stored with
                                        ' negated chart y, as the insertion branches show when
                                        ' they add -Newy.
                                        Ostacoli.Ostacoli(sp(1)).Poligono.Trasla(DeltaX, -DeltaY)
                                        Poligono_Verifica(sp(1))
                                    End If
                                Else

                                    If UndoPushed = True Then
                                        Undo_Push()
                                        UndoPushed = False
                                    End If
                                    Ostacoli.Ostacoli(sp(1)).Poligono.Trasla(DeltaX, -DeltaY)
                                    Poligono_Verifica(sp(1))
                                End If
                            ' Only obstacles move on drag; the other prefixes are matched and
                            ' ignored.
                            Case "INF"
                            Case "ARM"
                            Case "CAL"

                        End Select

                    Next
                    Disegna(D2DF)
                    Modo_Cambia(E_STATI.E_SELEZIONE, False)
                Else
                    If D2DF.GetSelectedShape.Count > 0 Then
                        sp = Split(D2DF.GetSelectedShape.Item(0).Id, "|")
                    End If
                End If
            Case E_STATI.E_PAN

                ' Tag holds a mode to return to after a temporary pan. When it is empty, the
                ' control falls back to selection.
                If Tag <> "" Then
                    Modo_Cambia(Tag, True)
                Else
                    Modo_Cambia(E_STATI.E_SELEZIONE, False)
                End If

            Case E_STATI.E_ZOOMWINDOW

                Zoom_Finestra(D2DF, p_Ox + p_DeltaX + (p_MDown.X * p_Scala), p_Oy + p_DeltaY + (p_MDown.Y * (p_Scala * p_Scalay)), p_Ox + p_DeltaX + (p_MUp.X * p_Scala), p_Oy + p_DeltaY + (p_MUp.Y * (p_Scala * p_Scalay)))
                If Tag <> "" Then
                    Modo_Cambia(Tag, True)
                Else
                    Modo_Cambia(E_STATI.E_SELEZIONE, False)
                End If

                Disegna(D2DF)
            Case E_STATI.E_SPOSTA_SFONDO

                If e.Button = Windows.Forms.MouseButtons.Left Then


                    If Not p_Poligono Is Nothing Then
                    Else
                        ' p_Poligono survives between releases, so it is created only on the first
                        ' click of a sequence.
                        p_Poligono = New Archivi.Geometria.Poligono
                    End If

                    ' The clicked point is stored with negated y, following the chart's
                    ' stored-point convention.
                    p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -Newy))
                    disegnaCrocino(D2DF, p_Ox + p_DeltaX + (Newx * p_Scala), p_Oy + p_DeltaY + (Newy * (p_Scala * p_Scalay)), "")

                    If p_Poligono.Count = 1 Then


                        ' The second point is the origin, so the background is shifted to bring
                        ' the clicked point onto the origin.
                        p_Poligono.Add(New Archivi.Geometria.Punto(0, 0))
                        Undo_Push()
                        ' Converts the chart-space offset into drawing units through DXFP_Scala.
                        ' For example, with Newx = 20, p_Scala = 2 and DXFP_Scala = 4: dX = (0 -
                        ' 20) * 2 / 4 = -10.
                        Dim dX As Single = ((p_Poligono.Item(1).X - p_Poligono.Item(0).X) * p_Scala) / D2DF.DXFP_Scala
                        Dim dY As Single = ((p_Poligono.Item(1).Y - p_Poligono.Item(0).Y) * (p_Scala * p_Scalay)) / D2DF.DXFP_Scala

                        ' Each line is rebuilt with its endpoints offset and written back into the
                        ' array; every other property is carried over unchanged.
                        For i As Integer = 0 To sfondoDaImportare.ListaLinee.Length - 1 Step 1
                            Dim Linea As New Archivi.DXF.CoordinatesCollector.LineaDXF
                            With sfondoDaImportare.ListaLinee(i)
                                Linea.Colore = .Colore
                                Linea.Layer = .Layer
                                Linea.p1 = New PointF(.p1.X + dX, .p1.Y + dY)
                                Linea.p2 = New PointF(.p2.X + dX, .p2.Y + dY)
                                Linea.Spessore = .Spessore
                                Linea.TipoLinea = .TipoLinea
                            End With
                            sfondoDaImportare.ListaLinee(i) = Linea
                        Next


                        ' Texts are copied with their position shifted into a new list, which then
                        ' replaces the old one.
                        Dim ListaTesti As New List(Of Archivi.DXF.CoordinatesCollector.TestoDXF)
                        For i As Integer = 0 To sfondoDaImportare.ListTesti.Count - 1 Step 1
                            With sfondoDaImportare.ListTesti(i)
                                Dim Testo As New Archivi.DXF.CoordinatesCollector.TestoDXF
                                Testo.Colore = .Colore
                                Testo.Layer = .Layer
                                Testo.p = New PointF(.p.X + dX, .p.Y + dY)
                                Testo.AllineaH = .AllineaH
                                Testo.AllineaV = .AllineaV
                                Testo.Testo = .Testo
                                Testo.Font = .Font
                                Testo.Rotazione = .Rotazione
                                ListaTesti.Add(Testo)
                            End With

                        Next
                        sfondoDaImportare.ListTesti = ListaTesti

                        Disegna(D2DF)
                        ' Clearing the buffer ends the sequence, so the next release starts a
                        ' fresh one.
                        p_Poligono = Nothing

                        Modo_Cambia(E_STATI.E_SELEZIONE, False)
                    Else
                        ' Shown when the buffer already held points on entry, so the single-click
                        ' path above was not taken.
                        D2DF.TestoGenerico = "CLIC su punto finale"
                    End If
                End If


            Case E_STATI.E_CALLOUT


                If e.Button = Windows.Forms.MouseButtons.Left Then


                    If Not p_Poligono Is Nothing Then
                    Else
                        p_Poligono = New Archivi.Geometria.Poligono
                    End If

                    p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -Newy))
                    disegnaCrocino(D2DF, p_Ox + p_DeltaX + (Newx * p_Scala), p_Oy + p_DeltaY + (Newy * (p_Scala * p_Scalay)), "")

                    ' A callout completes after two clicks; the first click only draws a crosshair
                    ' and waits.
                    If p_Poligono.Count = 2 Then
                        Disegna(D2DF)
                        p_Poligono = Nothing

                        Modo_Cambia(E_STATI.E_SELEZIONE, False)
                    End If
                End If
            Case E_STATI.E_QUOTA
                If e.Button = Windows.Forms.MouseButtons.Left Then

                    If Not p_Poligono Is Nothing Then
                    Else
                        p_Poligono = New Archivi.Geometria.Poligono
                    End If
                    p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -Newy))
                    disegnaCrocino(D2DF, p_Ox + p_DeltaX + (Newx * p_Scala), p_Oy + p_DeltaY + (Newy * (p_Scala * p_Scalay)), "")

                    ' A dimension needs three clicks before it is drawn and the buffer is
                    ' released.
                    If p_Poligono.Count = 3 Then
                        Disegna(D2DF)
                        p_Poligono = Nothing
                        Modo_Cambia(E_STATI.E_SELEZIONE, False)
                    End If
                End If
            Case E_STATI.E_INSERTOSTACOLO
                If e.Button = Windows.Forms.MouseButtons.Left Then

                    If p_Poligono Is Nothing Then p_Poligono = New Archivi.Geometria.Poligono
                    ' Y values above 45 are clamped. The crosshair label shows 45 - Newy with no
                    ' decimals, so a click at Newy = 30 is labelled 15.
                    If Newy > 45 Then Newy = 45
                    p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -Newy))

                    disegnaCrocino(D2DF, p_Ox + p_DeltaX + (Newx * p_Scala), p_Oy + p_DeltaY + (Newy * (p_Scala * p_Scalay)), (45 - Newy).ToString("0"))
                    ' From the second point on, the edge being built is drawn as the clicks
                    ' arrive.
                    If p_Poligono.Count >= 2 Then
                        DisegnaLinea(D2DF, -1)

                    End If

                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    ' A right click closes the obstacle. Only the first point is committed when
                    ' one point exists. Inflate then widens one- and two-point inputs; three or
                    ' more points are used as they are.
                    If Not p_Poligono Is Nothing Then

                        Dim f As New frmOstacolo2
                        Select Case p_Poligono.Count
                            Case 1
                                If Newy > 45 Then Newy = 45
                                p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -Newy))
                                p_Poligono.Inflate(1)
                            Case 2
                                p_Poligono.Inflate(1)
                        End Select

                        Dim O As New Archivi.Solare.clOstacolo(p_Poligono, "")
                        O.Tipo = Archivi.Solare.clOstacolo.E_TIPO.Rettangolo
                        f.Ostacolo = O

                        ' Undo is pushed only on OK, right before the obstacle is added, so
                        ' cancelling leaves no undo step.
                        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Undo_Push()
                            Ostacoli.Ostacoli.Add(O)
                        Else
                            p_Poligono.clear()
                        End If
                        Disegna(D2DF)

                        p_Poligono = Nothing
                    End If

                End If
            Case E_STATI.E_INSERTOSTACOLO_EDIFICIO
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    ' A new buffer is seeded with (0,0) as the observer point, so points 1 and 2
                    ' are the two clicks.
                    If p_Poligono Is Nothing Then
                        p_Poligono = New Archivi.Geometria.Poligono
                        p_Poligono.Add(New Archivi.Geometria.Punto(0, 0))
                    End If

                    ' These points are measured from the paper centre, divided by p_Scala only,
                    ' and not grid-snapped, unlike Newx and Newy.
                    p_Poligono.Add(New Archivi.Geometria.Punto((e.RealX - (D2DF.PaperWidth / 2) - p_DeltaX) / (p_Scala), -(e.RealY - (D2DF.PaperHeight / 2) - p_DeltaY) / (p_Scala)))

                    ' The third point completes the input. With imported background lines, a
                    ' building is derived from the two rays; without them, an angle-based
                    ' rectangle is built.
                    If Not p_Poligono Is Nothing AndAlso p_Poligono.Count = 3 Then
                        If Not sfondoDaImportare Is Nothing AndAlso sfondoDaImportare.ListaLinee.Length > 0 Then
                            ' Clears errors left by earlier statements so the check below reports
                            ' only failures from this computation.
                            Err.Clear()

                            Dim fed As New frmOstacoloEdificio
                            Dim O As New Archivi.Solare.clOstacolo
                            O.Altezza = 10
                            O.Descrizione = "Edificio"
                            ' Line1 and Line2 are rays from the observer toward each click, with
                            ' the click offset as their direction.
                            Dim Line1 As WW.Math.Geometry.Line2D = New WW.Math.Geometry.Line2D(p_Poligono(0).x, p_Poligono(0).y, p_Poligono(1).x - p_Poligono(0).x, p_Poligono(1).y - p_Poligono(0).y)
                            Dim Line2 As WW.Math.Geometry.Line2D = New WW.Math.Geometry.Line2D(p_Poligono(0).x, p_Poligono(0).y, p_Poligono(2).x - p_Poligono(0).x, p_Poligono(2).y - p_Poligono(0).y)
                            ' Point 1 is overwritten with the midpoint of the two clicks. The
                            ' distance is then measured from the observer to that midpoint.
                            p_Poligono(1).x += p_Poligono(2).x
                            p_Poligono(1).x = p_Poligono(1).x / 2
                            p_Poligono(1).y += p_Poligono(2).y
                            p_Poligono(1).y = p_Poligono(1).y / 2

                            O.Distanza = Math.Sqrt((p_Poligono(1).x - p_Poligono(0).x) ^ 2 + (p_Poligono(1).y - p_Poligono(0).y) ^ 2)
                            ' Line4 passes through the midpoint, perpendicular to the
                            ' observer-to-midpoint direction. Its crossings with the two rays, b1
                            ' and b2, give the building's width. For example, with clicks at
                            ' (10,10) and (10,-10), the midpoint is (10,0) and the distance is 10.
                            ' Line4 is then vertical, b1 = (10,10), b2 = (10,-10), and the width
                            ' is 20.
                            Dim Line4 As WW.Math.Geometry.Line2D = New WW.Math.Geometry.Line2D(p_Poligono(1).x, p_Poligono(1).y, (p_Poligono(0).y - p_Poligono(1).y), -(p_Poligono(0).x - p_Poligono(1).x))

                            Dim b1 = (WW.Math.Geometry.Line2D.GetIntersection(Line1, Line4)).Value
                            Dim b2 = (WW.Math.Geometry.Line2D.GetIntersection(Line2, Line4)).Value
                            O.Larghezza = Math.Sqrt((b1.X - b2.X) ^ 2 + (b1.Y - b2.Y) ^ 2)


                            ' Angles are measured against (0,-1), converted to degrees and rounded
                            ' to one decimal place.
                            Dim v1 = New WW.Math.Vector2D(0, -1)
                            Dim v2 = New WW.Math.Vector2D(((b1.X + b2.X) / 2) - p_Poligono(0).x, ((b1.Y + b2.Y) / 2) - p_Poligono(0).y)
                            O.AngoloSud = Math.Round(WW.Math.Vector2D.GetAngle(v2, v1) * 180 / Math.PI, 1)

                            ' The buffer is rebuilt as b1, the midpoint, and the end of the second
                            ' ray, which is the second click.
                            p_Poligono.clear()
                            p_Poligono.Add(New Archivi.Geometria.Punto(b1.X, b1.Y))
                            p_Poligono.Add(New Archivi.Geometria.Punto(Line4.Origin.X, Line4.Origin.Y))
                            p_Poligono.Add(New Archivi.Geometria.Punto(Line2.Origin.X + Line2.Direction.X, Line2.Origin.Y + Line2.Direction.Y))
                            fed.Altezza = O.Altezza
                            fed.Larghezza = Math.Round(O.Larghezza, 1)
                            fed.Angolo = O.AngoloSud
                            fed.Colore = O.ColoreSfondo
                            fed.Distanza = Math.Round(O.Distanza, 1)
                            fed.Opacita = O.Opacità
                            fed.Descrizione = O.Descrizione
                            fed.DescrioneVisibile = O.MostraTesto
                            ' A geometry error caught by Resume Next is reported here instead of
                            ' opening the dialog.
                            If Err.Number <> 0 Then
                                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                            ElseIf fed.ShowDialog() = Windows.Forms.DialogResult.OK Then

                                O.Poligono.clear()
                                ' The four X assignments that follow need the obstacle polygon to
                                ' have at least four points. A shorter polygon raises an error,
                                ' which the check below then reports.
                                Ostacolo_CalcolaPoligonoPerEdificio(O, fed)
                                ' Points 0 and 1 take the first ray's angle and points 2 and 3
                                ' take the second's, so the horizontal extent comes from the
                                ' clicked rays.
                                O.Poligono.Item(0).X = Math.Round(WW.Math.Vector2D.GetAngle(Line1.Direction, v1) * 180 / Math.PI, 1)
                                O.Poligono.Item(1).X = Math.Round(WW.Math.Vector2D.GetAngle(Line1.Direction, v1) * 180 / Math.PI, 1)
                                O.Poligono.Item(2).X = Math.Round((WW.Math.Vector2D.GetAngle(Line2.Direction, v1) * 180 / Math.PI), 1)
                                O.Poligono.Item(3).X = Math.Round((WW.Math.Vector2D.GetAngle(Line2.Direction, v1) * 180 / Math.PI), 1)

                                If Err.Number <> 0 Then
                                    MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                                Else
                                    Undo_Push()
                                    ' The dialog values replace the computed ones only when no
                                    ' error occurred, and after the undo snapshot.
                                    O.Opacità = fed.Opacita
                                    O.Descrizione = fed.Descrizione
                                    O.MostraTesto = fed.DescrioneVisibile

                                    O.Altezza = fed.Altezza
                                    O.Larghezza = fed.Larghezza
                                    O.AngoloSud = fed.Angolo
                                    O.Distanza = fed.Distanza
                                    O.ColoreSfondo = fed.Colore
                                    Ostacoli.Ostacoli.Add(O)
                                End If
                            End If

                        Else

                            Dim f As New frmOstacolo2
                            Dim O As New Archivi.Solare.clOstacolo(p_Poligono, "")
                            O.Tipo = Archivi.Solare.clOstacolo.E_TIPO.Rettangolo_a_Angolo

                            ' Without a background, each click's direction from the observer is
                            ' normalised and converted to an angle from (0,-1).
                            Dim VersoreSinistra As WW.Math.Vector2D = New WW.Math.Vector2D(p_Poligono.Item(1).X - p_Poligono.Item(0).X, p_Poligono.Item(1).Y - p_Poligono.Item(0).Y)
                            Dim VersoreDestra As WW.Math.Vector2D = New WW.Math.Vector2D(p_Poligono.Item(2).X - p_Poligono.Item(0).X, p_Poligono.Item(2).Y - p_Poligono.Item(0).Y)

                            Dim VersoreNord As WW.Math.Vector2D = New WW.Math.Vector2D(0, -1)

                            VersoreSinistra.Normalize()
                            VersoreDestra.Normalize()

                            Dim AngoloSinistra As Single = WW.Math.Vector2D.GetAngle(VersoreSinistra, VersoreNord) * 180 / Math.PI
                            Dim AngoloDestra As Single = WW.Math.Vector2D.GetAngle(VersoreDestra, VersoreNord) * 180 / Math.PI
                            AngoloSinistra = Math.Round(AngoloSinistra, 1)
                            AngoloDestra = Math.Round(AngoloDestra, 1)


                            O.Altezza = 10
                            O.Larghezza = 10
                            O.Distanza = 10
                            O.AngoloSud = 0
                            O.Poligono.clear()
                            ' The four points span from y 0 to -45 at the two ray angles. Height,
                            ' width, distance and the south angle are fixed defaults that the
                            ' dialog can change.
                            O.Poligono.Add(New Archivi.Geometria.Punto(AngoloSinistra, -45))
                            O.Poligono.Add(New Archivi.Geometria.Punto(AngoloSinistra, 0))
                            O.Poligono.Add(New Archivi.Geometria.Punto(AngoloDestra, 0))
                            O.Poligono.Add(New Archivi.Geometria.Punto(AngoloDestra, -45))

                            f.Ostacolo = O

                            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                Undo_Push()
                                Ostacoli.Ostacoli.Add(O)

                            End If

                        End If
                        ' The buffer is cleared and released in both branches, whatever the dialog
                        ' result.
                        p_Poligono.clear()

                        Disegna(D2DF)
                        p_Poligono = Nothing

                    End If
                End If
            Case E_STATI.E_INSERTOSTACOLO_RETTANGOLO

                If e.Button = Windows.Forms.MouseButtons.Left Then

                    If p_Poligono Is Nothing Then p_Poligono = New Archivi.Geometria.Poligono
                    ' Clicks are clamped at 45 in y. Int floors x to a multiple of 10, so 37
                    ' becomes 30 and -3 becomes -10.
                    If Newy > 45 Then Newy = 45

                    Newx = Int(Newx / 10) * 10
                    ' The first click adds the top corner at -45 and then the clicked height. The
                    ' second click adds its clicked height and then -45, which closes a four-point
                    ' outline in drawing order.
                    If p_Poligono.Count = 0 Then
                        p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -45))
                        p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -Newy))
                    Else
                        p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -Newy))
                        p_Poligono.Add(New Archivi.Geometria.Punto(Newx, -45))
                    End If


                    ' The fourth point means both clicks have been taken, so the rectangle goes to
                    ' the obstacle dialog.
                    If Not p_Poligono Is Nothing AndAlso p_Poligono.Count = 4 Then

                        Dim f As New frmOstacolo2
                        Dim O As New Archivi.Solare.clOstacolo(p_Poligono, "")
                        O.Tipo = Archivi.Solare.clOstacolo.E_TIPO.Rettangolo_a_Angolo
                        f.Ostacolo = O

                        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Undo_Push()
                            Ostacoli.Ostacoli.Add(O)

                        Else

                        End If
                        p_Poligono.clear()

                        Disegna(D2DF)
                        p_Poligono = Nothing
                    End If

                End If

        End Select

        ' Tag and p_SkipDrag apply to one release only. Clearing them here stops a stale return
        ' mode or drag skip from affecting the next event.
        Tag = ""
        p_SkipDrag = False
        D2DF.CursoreCorrente = Windows.Forms.Cursors.Arrow


    End Sub

End Class
End Namespace
