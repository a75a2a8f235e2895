' Handles the end of a mouse drag or click on the D2DImpianto drawing control and writes the
' resulting move or reshape back into the building model (pEdificio) or the plant model
' (pImpianto). The ID of the shape being deformed is split on "|": its first field picks a case,
' and later fields give indexes into the current level's Strutture or LineeGuida, the building's
' PianiDiTAglio, or pImpianto.collOggetti. Pixel deltas from the translation are divided by
' pEdificio.Scala. The release position goes through HitTest and FromPixelToUser to give user
' coordinates, and their Y is negated when stored as a drawing point. Edits usually call Undo_Push
' before changing data, and many end with helper_CalcolaIntersezioniFraMuri or
' Modifica_SistemaFinestreFuoriMuro. The handler then calls Aggiorna for real moves, recalculates
' plant connections in OttimizzaPerImpianti mode and raises DisegnoModificato, unless a case
' returned early.
Imports DevComponents.AdvTree
Imports System.Xml, System.IO
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json
Imports System.Security.Cryptography.X509Certificates
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D
Imports WW.Math
Imports WW.Cad.Drawing
Imports TERMOLOG.Archivi
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi.Edificio
Imports DevComponents.DotNetBar.SuperGrid
Imports System.Drawing
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Runs when D2DImpianto reports that a mouse action ended. Only DrawingAction instances change
    ''' the model. Any other action skips straight to the closing steps, so it still triggers
    ''' Impianti_RicalcolaConnessioni in OttimizzaPerImpianti mode and still raises
    ''' DisegnoModificato.
    ''' </summary>
    Private Sub D2DImpianto_eActionDoneMouseUp(ByVal piAction As BaseAction) Handles D2DImpianto.eActionDoneMouseUp


        ' With this handler active, a runtime error in any statement makes execution resume at the
        ' next statement. Such errors include an index past the end of Tmp, a failed CInt or an
        ' invalid cast. Later steps then run on whatever values the scratch variables already
        ' hold, and the closing steps at the end are still reached.
        On Error Resume Next
        ' i1 and i2 hold user coordinates produced by FromPixelToUser. Stored drawing points are
        ' written as (i1, -i2), so i2 carries the opposite Y sign from the model's point lists.
        Dim i1 As Single, i2 As Single
        ' Loop counters and indexes reused by several cases; l1 mostly holds the index of the
        ' object or structure being edited, and l4 the index of the dragged vertex.
        Dim l1 As Integer, l2 As Integer, l3 As Integer, l4 As Integer, l5 As Integer
        ' x1 and y1 hold coordinates in the stored convention, typically the old position of a
        ' point or its predicted position after the move.
        Dim x1 As Single, y1 As Single
        Dim P1 As PointF
        ' Forzato is passed to HitTest on every call and is reset to False before each HitTest
        ' made after the first one.
        Dim Forzato As Boolean
        ' Tmp holds the fields of a shape ID split on "|". Field 0 selects the case below; it is
        ' reassigned when selected shapes are parsed one by one.
        Dim Tmp() As String
        ' Struttura holds the element of the current level's Strutture picked by field 1 of the
        ' ID, in the cases that edit structures.
        Dim Struttura As Archivi.ElementiGrafici.Struttura

        If TypeOf piAction Is DrawingAction Then
            Dim DrawingAction As DrawingAction = piAction

            ' Raw deltas of the drag, before any scaling. sIsEvent is True only when either
            ' component exceeds 2 in absolute value: (1.5, -3) gives True, while (2, 2) gives
            ' False. The value is passed to HitTest as its last argument.
            Dim sDeltaX As Single = DrawingAction.Transformation.DeltaX
            Dim sDeltaY As Single = DrawingAction.Transformation.DeltaY
            Dim sIsEvent As Boolean = (Math.Abs(sDeltaX) > 2 OrElse Math.Abs(sDeltaY) > 2)
            ' From here on, sDeltaX and sDeltaY are the raw deltas divided by pEdificio.Scala;
            ' these are the amounts added to stored coordinates. For example, a DeltaX of 20 with
            ' Scala 40 becomes 0.5. Several later tests still read the raw Transformation deltas
            ' instead.
            sDeltaX /= pEdificio.Scala
            sDeltaY /= pEdificio.Scala
            Dim sX As Single, sY As Single

            ' bFound tells whether HitTest found a point at the release position. The sX, sY pair
            ' is converted just below into i1, i2. Several cases use i1, i2 as the absolute
            ' target, whether or not a point was found.
            Dim bFound As Boolean = HitTest(DrawingAction.X, DrawingAction.Y, sX, sY, Forzato, sIsEvent)

            D2DImpianto.FromPixelToUser(sX, sY, i1, i2)

            ' Only translations are handled. Other transformation types leave the model untouched
            ' but still reach the closing steps.
            If TypeOf DrawingAction.Transformation Is Bralerex.XCAD2D.D2D.Entities.Translation Then

                ' The deformed shape's ID encodes its kind in field 0. Field 1 indexes Strutture,
                ' LineeGuida or PianiDiTAglio, while field 3 or field 4 indexes
                ' pImpianto.collOggetti, depending on the case.
                Tmp = Split(DrawingAction.CurrendDeformingShapeID, "|")

                ' Each case groups IDs that share one edit rule. An ID whose field 0 matches no
                ' case changes nothing, but it still reaches Aggiorna and the closing steps.
                Select Case Tmp(0)
                    Case "é"

                        ' A zero scaled move returns at once, skipping Aggiorna,
                        ' Impianti_RicalcolaConnessioni and the DisegnoModificato event at the
                        ' end.
                        If sDeltaX = 0 AndAlso sDeltaY = 0 Then Exit Sub
                        ' The scaled delta is added as it is, without the Y inversion applied to
                        ' stored drawing points elsewhere.
                        pEdificio.SunChart_x += sDeltaX
                        pEdificio.SunChart_y += sDeltaY

                    Case "ì"

                        If sDeltaX = 0 AndAlso sDeltaY = 0 Then Exit Sub
                        ' The radius changes by the vertical delta divided by 45, and Math.Abs
                        ' keeps it non-negative. For example, a radius of 2 with sDeltaY = -135
                        ' gives 2 - 3 = -1, which is stored as 1.
                        pEdificio.SunChart_R = Math.Abs(pEdificio.SunChart_R + (sDeltaY / 45.0))

                    Case "§", "ç", "A", "T"

                        ' In OttimizzaPerImpianti mode these IDs address objects of
                        ' pImpianto.collOggetti; outside that mode only "T" has any effect.
                        If OttimizzaPerImpianti Then
                            ' A click with no movement, on an ID whose field 3 is numeric, records
                            ' that index in pPrimoTuboSelezionato, but only while it still holds
                            ' -1. It then returns without pushing an undo step.
                            If sDeltaX = 0 And sDeltaY = 0 Then
                                If IsNumeric(Tmp(3)) Then
                                    l1 = Tmp(3)
                                    If pPrimoTuboSelezionato = -1 Then pPrimoTuboSelezionato = l1
                                    Exit Sub
                                End If
                            End If

                            Undo_Push(True)

                            ' A single D2DPoint base shape means one vertex is being dragged,
                            ' identified by DeformingPointNumber. Anything else moves every
                            ' selected object as a whole by the same scaled delta.
                            If DrawingAction.BaseShapes.Count = 1 And TypeOf DrawingAction.BaseShapes.Item(0) Is D2DPoint Then

                                ' For "§", the object at field 4 is treated as a clPannello, and
                                ' the dragged vertex belongs to its PuntiPannello list.
                                If Tmp(0) = "§" Then

                                    l1 = Tmp(4)
                                    Dim p As clPannello = pImpianto.collOggetti.Item(l1)

                                    If bFound Then
                                        P1 = p.istanzaDisegno.PuntiPannello.Item(DrawingAction.DeformingPointNumber)
                                        x1 = P1.X
                                        P1 = p.istanzaDisegno.PuntiPannello.Item(DrawingAction.DeformingPointNumber)
                                        y1 = P1.Y
                                        ' When a snap point was found, the delta is recomputed so
                                        ' the vertex lands on it. Stored Y is -i2, so choosing
                                        ' sDeltaY = i2 + y1 makes y1 - sDeltaY equal -i2. For
                                        ' example, y1 = 3 and i2 = -5 give sDeltaY = -2 and a new
                                        ' Y of 5.
                                        sDeltaX = i1 - x1
                                        sDeltaY = i2 + y1
                                    End If

                                    ' TraslaPuntiPannello receives the Y delta already negated,
                                    ' which matches the x + dx, y - dy rule used for direct point
                                    ' edits.
                                    p.istanzaDisegno.TraslaPuntiPannello(sDeltaX, -sDeltaY, DrawingAction.DeformingPointNumber)
                                ElseIf Tmp(0) = "ç" Then
                                    l1 = Tmp(4)
                                    Dim p As clPannello = pImpianto.collOggetti.Item(l1)

                                    If DrawingAction.BaseShapes.Item(0).Tag = "R" Then
                                        x1 = p.Tubi.Item(0).PuntiRitorno.Item(DrawingAction.DeformingPointNumber).X
                                        y1 = p.Tubi.Item(0).PuntiRitorno.Item(DrawingAction.DeformingPointNumber).Y
                                    Else
                                        x1 = p.Tubi.Item(0).PuntiMandata.Item(DrawingAction.DeformingPointNumber).X
                                        y1 = p.Tubi.Item(0).PuntiMandata.Item(DrawingAction.DeformingPointNumber).Y
                                    End If
                                    ' This is the same snap recomputation as for panels. Without a
                                    ' snap, the point moves by the plain scaled delta from its old
                                    ' position.
                                    If bFound Then
                                        sDeltaX = i1 - x1
                                        sDeltaY = i2 + y1
                                    End If

                                    If DrawingAction.BaseShapes.Item(0).Tag = "R" Then
                                        p.Tubi.Item(0).PuntiRitorno.Item(DrawingAction.DeformingPointNumber) = New Point2D(x1 + sDeltaX, y1 - sDeltaY)
                                    Else
                                        p.Tubi.Item(0).PuntiMandata.Item(DrawingAction.DeformingPointNumber) = New Point2D(x1 + sDeltaX, y1 - sDeltaY)

                                    End If

                                Else
                                    ' For "A" and "T", the object index is field 3 and the dragged
                                    ' vertex lives in istanzaDisegno.Punti.
                                    l1 = Tmp(3)
                                    P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(DrawingAction.DeformingPointNumber)
                                    x1 = P1.X
                                    P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(DrawingAction.DeformingPointNumber)
                                    y1 = P1.Y

                                    ' Without a snap, the vertex moves by the scaled delta. With a
                                    ' snap, it is placed exactly at (i1, -i2), and the delta is
                                    ' recomputed from the old position, so connected points below
                                    ' move by the same amount.
                                    If Not bFound Then
                                        pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(DrawingAction.DeformingPointNumber) =
                                            New PointF(x1 + sDeltaX, y1 - sDeltaY)
                                    Else
                                        pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(DrawingAction.DeformingPointNumber) =
                                            New PointF(i1, -i2)
                                        sDeltaX = i1 - x1
                                        sDeltaY = i2 + y1
                                    End If

                                    ' Points of other pipe or adduzione objects that sat on the
                                    ' vertex's old position (x1, y1) move by the same delta, so
                                    ' joined ends stay joined. The dragged shape's own selection
                                    ' entry and object l1 itself are skipped.
                                    For l2 = 0 To D2DImpianto.GetSelectedShape.Count - 1
                                        If D2DImpianto.GetSelectedShape.Item(l2).Id = DrawingAction.CurrendDeformingShapeID Then
                                            Continue For
                                        End If
                                        Tmp = Split(D2DImpianto.GetSelectedShape.Item(l2).Id, "|")
                                        For l3 = 0 To pImpianto.collOggetti.Count - 1
                                            If l3 = l1 Then Continue For
                                            If pImpianto.collOggetti.Item(l3).isTubo = True OrElse pImpianto.collOggetti.Item(l3).isAdduzione = True Then

                                                For l4 = 0 To pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Count - 1
                                                    P1 = pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l4)

                                                    ' Coincidence uses a tolerance of 0.01 on each axis
                                                    ' separately. With x1 = 2 and y1 = 3, a point at
                                                    ' (2.005, 2.996) matches, while one at (2.02, 3)
                                                    ' does not.
                                                    If Math.Abs(P1.X - x1) < 0.01 And Math.Abs(P1.Y - y1) < 0.01 Then
                                                        pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l4) = New PointF(pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l4).X + sDeltaX, pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l4).Y - sDeltaY)
                                                    End If
                                                Next
                                            End If
                                        Next
                                    Next
                                End If

                            Else
                                ' Whole-object move. Every selected shape's ID is parsed again,
                                ' and its object is shifted by the uncorrected scaled delta, with
                                ' no snapping.
                                For l2 = 0 To D2DImpianto.GetSelectedShape.Count - 1
                                    Tmp = D2DImpianto.GetSelectedShape.Item(l2).Id.Split("|")

                                    ' IDs starting with "P", "R", "K" or "§" carry the object
                                    ' index in field 4; all other IDs carry it in field 3.
                                    If Tmp(0) = "P" Or
                               Tmp(0) = "R" Or
                               Tmp(0) = "K" Or
                               Tmp(0) = "§" Then
                                        l1 = CInt(Tmp(4))
                                    Else
                                        l1 = CInt(Tmp(3))
                                    End If

                                    ' Panels shift every PuntiPannello point. If the panel has any
                                    ' Tubi, the first one is translated by the same delta with Y
                                    ' negated, so the pipe keeps its place on the panel.
                                    If Tmp(0) = "§" Then

                                        For l3 = 0 To pImpianto.collOggetti.Item(l1).istanzaDisegno.PuntiPannello.Count - 1
                                            P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.PuntiPannello.Item(l3)
                                            x1 = P1.X
                                            P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.PuntiPannello.Item(l3)
                                            y1 = P1.Y
                                            pImpianto.collOggetti.Item(l1).istanzaDisegno.PuntiPannello.Item(l3) = New PointF(x1 + sDeltaX, y1 - sDeltaY)
                                        Next
                                        If CType(pImpianto.collOggetti.Item(l1), clPannello).Tubi.Count > 0 Then
                                            CType(pImpianto.collOggetti.Item(l1), clPannello).Tubi.Item(0).Trasla(sDeltaX, -sDeltaY)
                                        End If
                                    Else
                                        ' Other objects shift all points of istanzaDisegno.Punti
                                        ' using the x + dx, y - dy rule.
                                        For l3 = 0 To pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Count - 1
                                            P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(l3)
                                            x1 = P1.X
                                            P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(l3)
                                            y1 = P1.Y
                                            pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(l3) = New PointF(x1 + sDeltaX, y1 - sDeltaY)
                                        Next
                                    End If
                                Next
                            End If
                        Else
                            ' Outside OttimizzaPerImpianti, a zero move returns early, and only
                            ' "T" changes data. The current level's abaco offsets grow by the
                            ' scaled delta, added without Y inversion and without an Undo_Push.
                            If sDeltaX = 0 AndAlso sDeltaY = 0 Then Exit Sub
                            If Tmp(0) = "T" Then
                                pEdificio.Livelli.Item(Livelli_LivelloCorrente).abaco_dx += sDeltaX
                                pEdificio.Livelli.Item(Livelli_LivelloCorrente).abaco_dy += sDeltaY
                            End If
                        End If

                    ' In OttimizzaPerImpianti mode these IDs are plant objects. Otherwise they are
                    ' structures of the current level, selected by field 1.
                    Case "Q", "P", "R", "C", "Z", "X", "H", "J", "V", "Y", "K"
                        If OttimizzaPerImpianti Then
                            If sDeltaX = 0 AndAlso sDeltaY = 0 Then Exit Sub
                            If Tmp(0) = "P" OrElse Tmp(0) = "R" OrElse Tmp(0) = "K" Then
                                l1 = CInt(Tmp(4))
                            Else
                                l1 = CInt(Tmp(3))
                            End If
                            Undo_Push(True)
                            ' With one selected shape, the move snaps. The predicted new position
                            ' of a reference point (port 0 for "Q", point 0 otherwise) is
                            ' converted to pixels and hit-tested. If a point is found, the delta
                            ' is corrected so that the reference lands on it.
                            If D2DImpianto.GetSelectedShape.Count = 1 Then
                                If Tmp(0) = "Q" Then
                                    x1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Porte.Item(0).x + sDeltaX
                                    y1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Porte.Item(0).y - sDeltaY
                                Else
                                    P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(0)
                                    x1 = P1.X + sDeltaX
                                    P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(0)
                                    y1 = P1.Y - sDeltaY
                                End If
                                D2DImpianto.FromUserToPixel(x1, y1, i1, i2)
                                Forzato = False
                                bFound = HitTest(i1, i2, sX, sY, Forzato, True)
                                If bFound Then
                                    D2DImpianto.FromPixelToUser(sX, sY, i1, i2)
                                    ' Correction example: a predicted x1 = 5.0 and a snapped i1 =
                                    ' 5.2 give sDeltaX += 0.2. For Y, adding y1 + i2 makes the
                                    ' final stored Y equal -i2, which is the snapped point in
                                    ' stored convention.
                                    sDeltaX -= x1 - i1
                                    sDeltaY += y1 - -i2
                                End If
                                ' In the single-selection case, only point 0 of
                                ' istanzaDisegno.Punti is rewritten. It is re-read from the model
                                ' and moved by the corrected delta.
                                P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(0)
                                x1 = P1.X + sDeltaX
                                P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(0)
                                y1 = P1.Y - sDeltaY
                                pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(0) = New PointF(x1, y1)
                                ' Unless Alt, Shift or Ctrl is held, points of other pipe or
                                ' adduzione objects that lie within 0.01 on each axis of any port
                                ' of this object are shifted by the same delta, so attached pipes
                                ' follow. Holding any of these keys leaves them in place.
                                If Not My.Computer.Keyboard.AltKeyDown And Not My.Computer.Keyboard.ShiftKeyDown And Not My.Computer.Keyboard.CtrlKeyDown Then
                                    For l3 = 0 To pImpianto.collOggetti.Count - 1
                                        If l3 = l1 Then Continue For
                                        If pImpianto.collOggetti.Item(l3).isTubo Or pImpianto.collOggetti.Item(l3).isAdduzione Then
                                            ' Port positions are read at this point, after point 0
                                            ' was rewritten, and are compared with the other
                                            ' objects' current points.
                                            For l4 = 0 To pImpianto.collOggetti.Item(l1).istanzaDisegno.Porte.Count - 1
                                                x1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Porte.Item(l4).x
                                                y1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Porte.Item(l4).y
                                                For l5 = 0 To pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Count - 1
                                                    P1 = pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l5)
                                                    If Math.Abs(P1.X - x1) < 0.01 And Math.Abs(P1.Y - y1) < 0.01 Then
                                                        pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l5) = New PointF(pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l5).X + sDeltaX, pImpianto.collOggetti.Item(l3).istanzaDisegno.Punti.Item(l5).Y - sDeltaY)
                                                    End If
                                                Next
                                            Next
                                        End If
                                    Next
                                End If
                            Else
                                ' With several selected shapes, every point of each shape's object
                                ' is shifted by the uncorrected scaled delta. There is no snapping
                                ' and no pipe following.
                                For l2 = 0 To D2DImpianto.GetSelectedShape.Count - 1
                                    Tmp = D2DImpianto.GetSelectedShape.Item(l2).Id.Split("|")

                                    If Tmp(0) = "P" Or
                               Tmp(0) = "R" Or
                               Tmp(0) = "K" Or
                               Tmp(0) = "§" Then
                                        l1 = CInt(Tmp(4))
                                    Else
                                        l1 = CInt(Tmp(3))
                                    End If

                                    For l3 = 0 To pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Count - 1
                                        P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(l3)
                                        x1 = P1.X
                                        P1 = pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(l3)
                                        y1 = P1.Y
                                        pImpianto.collOggetti.Item(l1).istanzaDisegno.Punti.Item(l3) = New PointF(x1 + sDeltaX, y1 - sDeltaY)
                                    Next
                                Next
                            End If
                        Else
                            ' Structure editing on the current level: field 1 is the index into
                            ' Strutture.
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            ' Dragging one vertex of a "C", "P", "V" or "Z" structure places it at
                            ' (i1, -i2). When the structure has 3D points, the matching Punti3D
                            ' entry gets the same X and Y and keeps its Z, so both lists stay in
                            ' step.
                            If DrawingAction.BaseShapes.Count = 1 And _
                               (Tmp(0) = "C" Or Tmp(0) = "P" Or Tmp(0) = "V" Or Tmp(0) = "Z") Then
                                Undo_Push(True)
                                Struttura.Grafica.Punti.Item(DrawingAction.DeformingPointNumber) = New PointF(i1, -i2)
                                If Struttura.Grafica.Punti3D.Count > 0 Then
                                    Struttura.Grafica.Punti3D.Item(DrawingAction.DeformingPointNumber) = New Punto3D(i1, -i2, Struttura.Grafica.Punti3D.Item(DrawingAction.DeformingPointNumber).Z)
                                End If
                            Else
                                ' The whole structure moves only when Ctrl is the sole modifier.
                                ' ModifierKeys must equal Keys.Control, so Ctrl+Shift does nothing
                                ' here. Without Ctrl, the drag leaves the data unchanged.
                                If Control.ModifierKeys = Keys.Control Then
                                    Undo_Push(True)
                                    Dim MiniMaDist As Single = Single.MaxValue, MiniMaPt As Integer
                                    Dim Xpt As Single
                                    Dim Ypt As Single
                                    Dim dist As Single
                                    ' The release position is converted to user coordinates, and
                                    ' i2 is flipped to the stored convention. The vertex whose
                                    ' shifted position is closest to that point, by squared
                                    ' distance, becomes the snap reference. A tie keeps the lower
                                    ' index, because the test is strictly less-than.
                                    D2DImpianto.FromPixelToUser(DrawingAction.X, DrawingAction.Y, i1, i2)
                                    i2 *= -1
                                    For l1 = 0 To Struttura.Grafica.Punti.Count - 1
                                        x1 = Struttura.Grafica.Punti.Item(l1).X + sDeltaX
                                        y1 = Struttura.Grafica.Punti.Item(l1).Y - sDeltaY
                                        dist = (x1 - i1) ^ 2 + (y1 - i2) ^ 2
                                        If dist < MiniMaDist Then
                                            MiniMaDist = dist
                                            MiniMaPt = l1
                                        End If
                                    Next
                                    ' The reference vertex's predicted position is hit-tested. If
                                    ' a point is found, the delta is corrected as in the plant
                                    ' case, so that vertex lands exactly on it and the rest of the
                                    ' structure follows rigidly.
                                    Xpt = Struttura.Grafica.Punti.Item(MiniMaPt).X + sDeltaX
                                    Ypt = Struttura.Grafica.Punti.Item(MiniMaPt).Y - sDeltaY
                                    D2DImpianto.FromUserToPixel(Xpt, Ypt, i1, i2)

                                    Forzato = False
                                    Dim bFound1 As Boolean = HitTest(i1, i2, sX, sY, Forzato, True)
                                    If bFound1 = True Then
                                        D2DImpianto.FromPixelToUser(sX, sY, i1, i2)
                                        sDeltaX -= Xpt - i1
                                        sDeltaY += Ypt - -i2
                                    End If

                                    ' All 2D points, and all 3D points when present, are shifted
                                    ' by the same corrected delta; Z values are kept.
                                    For l1 = 0 To Struttura.Grafica.Punti.Count - 1
                                        x1 = Struttura.Grafica.Punti.Item(l1).X + sDeltaX
                                        y1 = Struttura.Grafica.Punti.Item(l1).Y - sDeltaY

                                        Struttura.Grafica.Punti.Item(l1) = New PointF(x1, y1)
                                    Next
                                    If Struttura.Grafica.Punti3D.Count > 0 Then
                                        For l1 = 0 To Struttura.Grafica.Punti3D.Count - 1
                                            Struttura.Grafica.Punti3D.Item(l1) = New Punto3D(Struttura.Grafica.Punti3D.Item(l1).X + sDeltaX, Struttura.Grafica.Punti3D.Item(l1).Y - sDeltaY, Struttura.Grafica.Punti3D.Item(l1).Z)
                                        Next
                                    End If
                                End If
                            End If
                        End If

                    ' Vertex move or whole-shape move, only outside OttimizzaPerImpianti, after a
                    ' zero-move early return. Once the points change, wall intersections are
                    ' recalculated with helper_CalcolaIntersezioniFraMuri(False, -1).
                    Case "U", "("
                        If sDeltaX = 0 And sDeltaY = 0 Then Exit Sub

                        If Not OttimizzaPerImpianti Then
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            Undo_Push(True)
                            ' A single dragged vertex moves by the scaled delta from its old
                            ' position, not to (i1, -i2), so no snap is applied here.
                            If DrawingAction.BaseShapes.Count = 1 And TypeOf DrawingAction.BaseShapes.Item(0) Is D2DPoint Then
                                l4 = DrawingAction.DeformingPointNumber
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                x1 = P1.X + sDeltaX
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                y1 = P1.Y - sDeltaY
                                Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                            Else
                                For l4 = 0 To Struttura.Grafica.Punti.Count - 1
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    x1 = P1.X + sDeltaX
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    y1 = P1.Y - sDeltaY
                                    Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                                Next
                            End If
                            helper_CalcolaIntersezioniFraMuri(False, -1)
                        End If

                    Case "~", "Ą"
                        If sDeltaX = 0 And sDeltaY = 0 Then Exit Sub

                        If Not OttimizzaPerImpianti Then
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            Undo_Push(True)
                            If DrawingAction.BaseShapes.Count = 1 And TypeOf DrawingAction.BaseShapes.Item(0) Is D2DPoint Then
                            Else
                                ' A whole-shape move also shifts centroAlbero by the same delta,
                                ' keeping it in step with the points.
                                For l4 = 0 To Struttura.Grafica.Punti.Count - 1
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    x1 = P1.X + sDeltaX
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    y1 = P1.Y - sDeltaY
                                    Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                                Next
                                Struttura.centroAlbero = New Point2D(Struttura.centroAlbero.X + sDeltaX, Struttura.centroAlbero.Y - sDeltaY)
                            End If
                            helper_CalcolaIntersezioniFraMuri(False, -1)
                        End If

                    ' Same vertex or whole-shape rule as the "U" case, followed by the
                    ' intersection recalculation.
                    Case "Ë", "ê", "ä"
                        If sDeltaX = 0 And sDeltaY = 0 Then Exit Sub

                        If Not OttimizzaPerImpianti Then
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            Undo_Push(True)
                            If DrawingAction.BaseShapes.Count = 1 And TypeOf DrawingAction.BaseShapes.Item(0) Is D2DPoint Then
                                l4 = DrawingAction.DeformingPointNumber
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                x1 = P1.X + sDeltaX
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                y1 = P1.Y - sDeltaY
                                Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                            Else
                                For l4 = 0 To Struttura.Grafica.Punti.Count - 1
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    x1 = P1.X + sDeltaX
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    y1 = P1.Y - sDeltaY
                                    Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                                Next
                            End If
                            helper_CalcolaIntersezioniFraMuri(False, -1)
                        End If

                    ' Four-point shapes. Dragging a corner carries along the Y of the corner
                    ' sharing edge 0-1 or 2-3 with it, and the X of the corner sharing edge 1-2 or
                    ' 3-0. This keeps those edges horizontal and vertical. No intersection
                    ' recalculation follows.
                    Case "Ý"
                        If sDeltaX = 0 And sDeltaY = 0 Then Exit Sub

                        If Not OttimizzaPerImpianti Then
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            Undo_Push(True)
                            If DrawingAction.BaseShapes.Count = 1 And
                                TypeOf DrawingAction.BaseShapes.Item(0) Is D2DPoint Then

                                l4 = DrawingAction.DeformingPointNumber
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                x1 = P1.X + sDeltaX
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                y1 = P1.Y - sDeltaY
                                Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)

                                ' Example: corners 0(0,0), 1(4,0), 2(4,3) and 3(0,3), with corner
                                ' 0 dragged by sDeltaX = 1 and sDeltaY = -1. Corner 0 becomes
                                ' (1,1), corner 1 becomes (4,1), corner 3 becomes (1,3), and
                                ' corner 2 stays put.
                                Select Case l4
                                    Case 0
                                        Struttura.Grafica.Punti.Item(1) = New PointF(Struttura.Grafica.Punti.Item(1).X, Struttura.Grafica.Punti.Item(1).Y - sDeltaY)
                                        Struttura.Grafica.Punti.Item(3) = New PointF(Struttura.Grafica.Punti.Item(3).X + sDeltaX, Struttura.Grafica.Punti.Item(3).Y)
                                    Case 1
                                        Struttura.Grafica.Punti.Item(0) = New PointF(Struttura.Grafica.Punti.Item(0).X, Struttura.Grafica.Punti.Item(0).Y - sDeltaY)
                                        Struttura.Grafica.Punti.Item(2) = New PointF(Struttura.Grafica.Punti.Item(2).X + sDeltaX, Struttura.Grafica.Punti.Item(2).Y)
                                    Case 2
                                        Struttura.Grafica.Punti.Item(1) = New PointF(Struttura.Grafica.Punti.Item(1).X + sDeltaX, Struttura.Grafica.Punti.Item(1).Y)
                                        Struttura.Grafica.Punti.Item(3) = New PointF(Struttura.Grafica.Punti.Item(3).X, Struttura.Grafica.Punti.Item(3).Y - sDeltaY)
                                    Case 3
                                        Struttura.Grafica.Punti.Item(0) = New PointF(Struttura.Grafica.Punti.Item(0).X + sDeltaX, Struttura.Grafica.Punti.Item(0).Y)
                                        Struttura.Grafica.Punti.Item(2) = New PointF(Struttura.Grafica.Punti.Item(2).X, Struttura.Grafica.Punti.Item(2).Y - sDeltaY)
                                End Select
                            Else
                                For l4 = 0 To Struttura.Grafica.Punti.Count - 1
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    x1 = P1.X + sDeltaX
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    y1 = P1.Y - sDeltaY
                                    Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                                Next
                            End If
                        End If

                    ' Same vertex or whole-shape rule as the "U" case, with the intersection
                    ' recalculation afterwards.
                    Case "Ä"
                        If sDeltaX = 0 And sDeltaY = 0 Then Exit Sub

                        If Not OttimizzaPerImpianti Then
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            Undo_Push(True)
                            If DrawingAction.BaseShapes.Count = 1 And TypeOf DrawingAction.BaseShapes.Item(0) Is D2DPoint Then
                                l4 = DrawingAction.DeformingPointNumber
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                x1 = P1.X + sDeltaX
                                P1 = Struttura.Grafica.Punti.Item(l4)
                                y1 = P1.Y - sDeltaY
                                Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                            Else
                                For l4 = 0 To Struttura.Grafica.Punti.Count - 1
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    x1 = P1.X + sDeltaX
                                    P1 = Struttura.Grafica.Punti.Item(l4)
                                    y1 = P1.Y - sDeltaY
                                    Struttura.Grafica.Punti.Item(l4) = New PointF(x1, y1)
                                Next
                            End If
                            helper_CalcolaIntersezioniFraMuri(False, -1)
                        End If

                    ' In OttimizzaPerImpianti mode, "B" shifts the comment offset of the plant
                    ' object at field 3 by the raw delta over Scala, without an undo step or a
                    ' zero check. Otherwise it drags a wall endpoint.
                    Case "B"
                        If OttimizzaPerImpianti Then
                            pImpianto.collOggetti.Item(CInt(Tmp(3))).istanzaDisegno.Commento_SpostaX += DrawingAction.Transformation.DeltaX / pEdificio.Scala
                            pImpianto.collOggetti.Item(CInt(Tmp(3))).istanzaDisegno.Commento_SpostaY += DrawingAction.Transformation.DeltaY / pEdificio.Scala
                        Else
                            Undo_Push(True)
                            If DrawingAction.Transformation.DeltaX <> 0 Or DrawingAction.Transformation.DeltaY <> 0 Then
                                Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))

                                ' oldx and oldy are the opposite endpoint: point 1 when point 0 is
                                ' dragged, point 0 otherwise. The endpoint moves only if the
                                ' target is more than 0.01 from it on some axis, which keeps the
                                ' wall from collapsing to zero length. oldy is compared with -i2
                                ' through oldy + i2.
                                Dim oldx = If(DrawingAction.DeformingPointNumber = 0, Struttura.Grafica.Punti.Item(1).X, Struttura.Grafica.Punti.Item(0).X)
                                Dim oldy = If(DrawingAction.DeformingPointNumber = 0, Struttura.Grafica.Punti.Item(1).Y, Struttura.Grafica.Punti.Item(0).Y)

                                Dim lastLn = Struttura.Grafica.Lunghezza()
                                If (Math.Abs(oldx - i1) > 0.01 Or Math.Abs(oldy + i2) > 0.01) Then
                                    Struttura.Grafica.Punti.Item(DrawingAction.DeformingPointNumber) = New PointF(i1, -i2)
                                    Struttura.Grafica.Polig.Clear()
                                    Dim ln = Struttura.Grafica.Lunghezza()
                                    ' lastLn becomes the length change caused by moving point 0; a
                                    ' wall going from 4 to 5 gives 1. Dragging point 1, or a
                                    ' rejected move, gives 0. This value is passed to
                                    ' Modifica_SistemaFinestreFuoriMuro.
                                    lastLn = ln - lastLn
                                    If DrawingAction.DeformingPointNumber = 1 Then lastLn = 0
                                    ' A zero thickness is replaced with 0.05 before GetVertex
                                    ' builds the four corners. The corners are then written to the
                                    ' cleared Polig in the order pt1 to pt4.
                                    If Struttura.Spessore = 0 Then Struttura.Spessore = 0.05

                                    Dim pt1 As Point2D, pt2 As Point2D, pt3 As Point2D, pt4 As Point2D

                                    Struttura.GetVertex(pt1, pt2, pt3, pt4)
                                    Struttura.Grafica.Polig.Clear()
                                    Struttura.Grafica.Polig.Add(New PointF(pt1.X, pt1.Y))
                                    Struttura.Grafica.Polig.Add(New PointF(pt2.X, pt2.Y))
                                    Struttura.Grafica.Polig.Add(New PointF(pt3.X, pt3.Y))
                                    Struttura.Grafica.Polig.Add(New PointF(pt4.X, pt4.Y))

                                Else
                                    lastLn = 0
                                End If

                                Modifica_SistemaFinestreFuoriMuro(Livelli_LivelloCorrente(), CInt(Tmp(1)), lastLn)

                                helper_CalcolaIntersezioniFraMuri(False, -1)
                            End If
                        End If

                    ' Only point 0 is moved, by the scaled delta. Undo_Push runs whichever point
                    ' is dragged.
                    Case "W"
                        Undo_Push(True)
                        If DrawingAction.DeformingPointNumber = 0 Then
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            P1 = Struttura.Grafica.Punti.Item(0)
                            x1 = P1.X + sDeltaX
                            P1 = Struttura.Grafica.Punti.Item(0)
                            y1 = P1.Y - sDeltaY
                            Struttura.Grafica.Punti.Item(0) = New PointF(x1, y1)
                        End If

                    ' Sonda_Pos changes only for a real drag whose target is more than 0.01 from
                    ' the current position on some axis. A target outside the structure polygon
                    ' falls back to GetBaricentroParete.
                    Case "±"
                        If DrawingAction.Transformation.DeltaX <> 0 Or DrawingAction.Transformation.DeltaY <> 0 Then
                            Undo_Push(True)
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            If Math.Abs(Struttura.Sonda_Pos.X - i1) > 0.01 Or Math.Abs(Struttura.Sonda_Pos.Y + i2) > 0.01 Then
                                If Struttura.PuntoNelPoligono(i1, -i2, True) Then
                                    Struttura.Sonda_Pos = New PointF(i1, -i2)
                                Else
                                    Struttura.Sonda_Pos = New PointF(Struttura.GetBaricentroParete().X, Struttura.GetBaricentroParete().Y)
                                End If
                            End If
                        End If

                    ' The CodiceDb offsets grow by the scaled delta, added without Y inversion.
                    Case "\"
                        If DrawingAction.Transformation.DeltaX <> 0 Or DrawingAction.Transformation.DeltaY <> 0 Then
                            Undo_Push(True)
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            Struttura.CodiceDb_dx += sDeltaX
                            Struttura.CodiceDb_dy += sDeltaY
                        End If

                    ' Same endpoint logic as the non-plant "B" case, but Polig is not rebuilt and
                    ' the thickness is not defaulted. The opposite endpoint guards against a
                    ' zero-length segment, and lastLn carries the length change from moving point
                    ' 0.
                    Case "M", "O"
                        If DrawingAction.Transformation.DeltaX <> 0 Or DrawingAction.Transformation.DeltaY <> 0 Then
                            Undo_Push(True)
                            Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            If DrawingAction.DeformingPointNumber = 0 Then
                                P1 = Struttura.Grafica.Punti.Item(1)
                                x1 = P1.X
                                P1 = Struttura.Grafica.Punti.Item(1)
                                y1 = P1.Y
                            Else
                                P1 = Struttura.Grafica.Punti.Item(0)
                                x1 = P1.X
                                P1 = Struttura.Grafica.Punti.Item(0)
                                y1 = P1.Y
                            End If
                            ' i2 is flipped once here, so the comparison and the new point below
                            ' use it as a stored Y.
                            i2 = -i2
                            Dim lastLn As Single = Struttura.Grafica.Lunghezza()
                            If Math.Abs(x1 - i1) > 0.01 Or Math.Abs(y1 - i2) > 0.01 Then
                                Struttura.Grafica.Punti.Item(DrawingAction.DeformingPointNumber) = New PointF(i1, i2)
                                Dim ln As Single = Struttura.Grafica.Lunghezza()
                                lastLn = ln - lastLn
                                If DrawingAction.DeformingPointNumber = 1 Then lastLn = 0
                            Else
                                lastLn = 0
                            End If
                            Modifica_SistemaFinestreFuoriMuro(Livelli_LivelloCorrente(), CInt(Tmp(1)), lastLn)
                            helper_CalcolaIntersezioniFraMuri(False, -1)
                        End If

                    ' Guide lines. A vertical guide takes i1 as both X values, a horizontal guide
                    ' takes i2 as both Y values, and any other type moves the endpoint chosen by
                    ' DeformingPointNumber. Here i2 is stored without the sign flip used for
                    ' structure points.
                    Case "G"
                        If Not (sDeltaX = 0 And sDeltaY = 0) Then
                            Undo_Push(True)
                            If pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).Tipo = Guida.eTipo.Verticale Then
                                pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).X1 = i1
                                pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).X2 = i1
                            ElseIf pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).Tipo = Guida.eTipo.Orizzontale Then
                                pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).Y1 = i2
                                pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).Y2 = i2
                            Else
                                If DrawingAction.DeformingPointNumber = 0 Then
                                    pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).X1 = i1
                                    pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).Y1 = i2
                                Else
                                    pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).X2 = i1
                                    pEdificio.Livelli.Item(Livelli_LivelloCorrente).LineeGuida.Item(CInt(Tmp(1))).Y2 = i2
                                End If
                            End If
                        End If

                    ' Section planes. PARALLELA_Y stores i1 as Distanza, PARALLELA_X stores -i2,
                    ' and INCLINATA moves its origin to (i1, -i2). Any other type is left
                    ' unchanged.
                    Case "%"
                        If Not (sDeltaX = 0 And sDeltaY = 0) Then
                            Undo_Push(True)
                            If pEdificio.PianiDiTAglio.Item(CInt(Tmp(1))).Tipo = PianoDiSezione.E_TIPO_SEZIONE.PARALLELA_Y Then
                                pEdificio.PianiDiTAglio.Item(CInt(Tmp(1))).Distanza = i1
                            ElseIf pEdificio.PianiDiTAglio.Item(CInt(Tmp(1))).Tipo = PianoDiSezione.E_TIPO_SEZIONE.PARALLELA_X Then
                                pEdificio.PianiDiTAglio.Item(CInt(Tmp(1))).Distanza = -i2
                            ElseIf pEdificio.PianiDiTAglio.Item(CInt(Tmp(1))).Tipo = PianoDiSezione.E_TIPO_SEZIONE.INCLINATA Then
                                pEdificio.PianiDiTAglio.Item(CInt(Tmp(1))).OrigineX = i1
                                pEdificio.PianiDiTAglio.Item(CInt(Tmp(1))).OrigineY = -i2
                            End If
                        End If

                    ' When the action has a single base shape, these structures take a vertex
                    ' drag. Otherwise a Ctrl-only drag moves the whole shape, using the same
                    ' nearest-vertex snapping as the "C" group.
                    Case "L", "S", "I", "#", "^"
                        Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                        If DrawingAction.BaseShapes.Count = 1 Then
                            Undo_Push(True)
                            P1 = Struttura.Grafica.Punti.Item(DrawingAction.DeformingPointNumber)
                            x1 = P1.X
                            P1 = Struttura.Grafica.Punti.Item(DrawingAction.DeformingPointNumber)
                            y1 = P1.Y
                            Struttura.Grafica.Punti.Item(DrawingAction.DeformingPointNumber) = New PointF(i1, -i2)
                            ' The vertex goes back to its old position when the absolute area of
                            ' the polygon returned by GetPoligono falls below 0.5. For example,
                            ' collapsing a corner of a 1 x 1 square onto its neighbour gives area
                            ' 0 and is reverted.
                            If Math.Abs(Struttura.Grafica.GetPoligono(0, 0, New RectangleF, False, False).GetArea()) < 0.5 Then
                                Struttura.Grafica.Punti.Item(DrawingAction.DeformingPointNumber) = New PointF(x1, y1)
                            End If
                        Else
                            If Control.ModifierKeys = Keys.Control Then
                                Undo_Push(True)
                                Dim MiniMaDist As Single = Single.MaxValue, MiniMaPt As Integer
                                Dim Xpt As Single
                                Dim Ypt As Single
                                Dim dist As Single
                                D2DImpianto.FromPixelToUser(DrawingAction.X, DrawingAction.Y, i1, i2)
                                i2 *= -1
                                For l1 = 0 To Struttura.Grafica.Punti.Count - 1
                                    x1 = Struttura.Grafica.Punti.Item(l1).X + sDeltaX
                                    y1 = Struttura.Grafica.Punti.Item(l1).Y - sDeltaY
                                    dist = (x1 - i1) ^ 2 + (y1 - i2) ^ 2
                                    If dist < MiniMaDist Then
                                        MiniMaDist = dist
                                        MiniMaPt = l1
                                    End If
                                Next
                                Xpt = Struttura.Grafica.Punti.Item(MiniMaPt).X + sDeltaX
                                Ypt = Struttura.Grafica.Punti.Item(MiniMaPt).Y - sDeltaY
                                D2DImpianto.FromUserToPixel(Xpt, Ypt, i1, i2)

                                Forzato = False
                                Dim bFound1 As Boolean = HitTest(i1, i2, sX, sY, Forzato, True)
                                If bFound1 = True Then
                                    D2DImpianto.FromPixelToUser(sX, sY, i1, i2)
                                    sDeltaX -= Xpt - i1
                                    sDeltaY += Ypt - -i2
                                End If

                                For l1 = 0 To Struttura.Grafica.Punti.Count - 1
                                    x1 = Struttura.Grafica.Punti.Item(l1).X + sDeltaX
                                    y1 = Struttura.Grafica.Punti.Item(l1).Y - sDeltaY

                                    Struttura.Grafica.Punti.Item(l1) = New PointF(x1, y1)
                                Next
                                If Struttura.Grafica.Punti3D.Count > 0 Then
                                    For l1 = 0 To Struttura.Grafica.Punti3D.Count - 1
                                        Struttura.Grafica.Punti3D.Item(l1) = New Punto3D(Struttura.Grafica.Punti3D.Item(l1).X + sDeltaX, Struttura.Grafica.Punti3D.Item(l1).Y - sDeltaY, Struttura.Grafica.Punti3D.Item(l1).Z)
                                    Next
                                End If
                            End If
                        End If

                    ' Windows and doors slide along their host wall, found through GUIDMadre. The
                    ' raw pixel delta, with Y negated, is projected onto the wall's unit direction
                    ' from point 0 to point 1. That projection, divided by Scala, is added to
                    ' DistanzadaP1. For example, a direction of (1, 0), a delta of (30, 40) and
                    ' Scala 10 give +3.
                    Case "F", "D"
                        If DrawingAction.Transformation.DeltaX <> 0 Or DrawingAction.Transformation.DeltaY <> 0 Then
                            Undo_Push(True)
                            Dim Finestra As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1)))
                            Dim Muro As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Find(Finestra.GUIDMadre)
                            If Muro IsNot Nothing Then
                                Dim vSpostamento As New Vector2D(DrawingAction.Transformation.DeltaX, -DrawingAction.Transformation.DeltaY)
                                Dim vMuro As New Vector2D(Muro.Grafica.Punti.Item(1).X - Muro.Grafica.Punti.Item(0).X, Muro.Grafica.Punti.Item(1).Y - Muro.Grafica.Punti.Item(0).Y)
                                vMuro.Normalize()
                                Dim Proiezione As Single = Vector2D.DotProduct(vSpostamento, vMuro)
                                Finestra.DistanzadaP1 += Proiezione / pEdificio.Scala
                                Dim IndiceMuro As Integer = pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.IndexOf(Muro)
                                ' The host wall's index is passed with a length change of 0 after
                                ' the slide.
                                Modifica_SistemaFinestreFuoriMuro(Livelli_LivelloCorrente(), IndiceMuro, 0)
                            End If
                        End If

                    ' "1" and "2" set the dragged vertex straight to (i1, -i2) when only one base
                    ' shape is involved, with no area or length check.
                    Case "1"
                        If DrawingAction.BaseShapes.Count = 1 Then
                            Undo_Push(True)
                            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1))).Grafica.Punti.Item(DrawingAction.DeformingPointNumber) = New PointF(i1, -i2)
                        End If

                    Case "2"
                        If DrawingAction.BaseShapes.Count = 1 Then
                            Undo_Push(True)
                            pEdificio.Livelli.Item(Livelli_LivelloCorrente).Strutture.Item(CInt(Tmp(1))).Grafica.Punti.Item(DrawingAction.DeformingPointNumber) = New PointF(i1, -i2)
                        End If

                    ' These IDs call Aggiorna(False) and then raise a Termopad event with field 2
                    ' and cmbStrutturaInInserimento. Afterwards they store field 3 in pGUIDBottone
                    ' and set pTermopad and pDaOggettoTermopad; no model point is edited.
                    Case "à"
                        Aggiorna(False)
                        pTermopad = True
                        RaiseEvent Termopad_ClicSuMuro(Tmp(2), cmbStrutturaInInserimento)
                        pGUIDBottone = Tmp(3)
                        pDaOggettoTermopad = True

                    Case "ù"
                        Aggiorna(False)
                        pTermopad = True
                        RaiseEvent Termopad_ClicSuFinestra(Tmp(2), cmbStrutturaInInserimento)
                        pGUIDBottone = Tmp(3)
                        pDaOggettoTermopad = True
                    Case "è"

                    Case "È"
                        Aggiorna(False)
                        pTermopad = True
                        RaiseEvent Termopad_ClicSuPonte(Tmp(2), cmbStrutturaInInserimento)
                        pGUIDBottone = Tmp(3)
                        pDaOggettoTermopad = True
                End Select
                ' Any translation with a nonzero raw delta ends with Aggiorna(False); cases that
                ' returned early never reach this call.
                If DrawingAction.Transformation.DeltaX <> 0 Or DrawingAction.Transformation.DeltaY <> 0 Then
                    Aggiorna(False)
                End If
            End If
        End If


        ' Reached by every action that did not return early, including non-DrawingAction ones.
        ' Plant connections are therefore recalculated after any plant edit, before
        ' DisegnoModificato is raised.
        If OttimizzaPerImpianti = True Then
            Impianti_RicalcolaConnessioni()
        End If

        RaiseEvent DisegnoModificato()
    End Sub

End Class
End Namespace
