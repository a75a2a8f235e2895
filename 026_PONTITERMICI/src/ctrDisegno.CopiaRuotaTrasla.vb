' Editing commands of the drawing control that change the thermal-bridge model Globale.ilPonte in
' place: moving an edge found under a picked point, copying and pasting polygon materials or whole
' polygons, rotating and translating. Most commands read the two picked points pListaPunti2(0) and
' pListaPunti2(1), taking the first as the pick or pivot location and the difference between them
' as the displacement. Each command calls Undo_Push(True) before its first change to the model;
' the paste, rotate and translate commands then call Disegna(True) and raise InvalidaCalcolo.
' CopiaMateriale fills the shared MaterialeSelezionato and PoligoniSelezionati, which CanPaste,
' IncollaStrati and IncollaMateriale later read, so a copy must come before a paste.
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.Elementi
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi
Imports PONTITERMICI.ctrDisegno

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

#Region " Gestione dell'editing del disegno "

    ''' <summary>
    ''' Moves each edge or two-point item lying within 0.001 of the first picked point by the vector
    ''' from the first to the second picked point. It works across every visible, unlocked layer,
    ''' and only on selected items when soloSuSelezione is true.
    ''' </summary>
    Sub EstendiPuntoOSegmento(soloSuSelezione As Boolean)
        ' A runtime error skips to the next statement, so a failed index or lookup on one item
        ' does not stop the remaining layers from being processed.
        On Error Resume Next

        If soloSuSelezione Then
            Selezione_TrasferisciSelezione()
        End If

        ' SpostaPunto is tried first; only when it does not return True does the edge-moving logic
        ' below run, so whatever SpostaPunto handles takes precedence.
        If Not SpostaPunto(soloSuSelezione) = True Then

            Dim bModificato As Boolean

            ' Every layer is hit-tested against this same copy of the first picked point, even
            ' after earlier items have been moved.
            Dim pA As New Point2D(pListaPunti2(0).X, pListaPunti2(0).Y)  'Questo punto NON verrà modificato

            ' Example: picks at (1,1) then (3,4) give deltaX 2 and deltaY 3, and both ends of the
            ' hit edge shift by that amount, so the edge moves parallel to itself.
            Dim deltaX As Double = pListaPunti2(1).X - pListaPunti2(0).X
            Dim deltaY As Double = pListaPunti2(1).Y - pListaPunti2(0).Y

            Dim S As Integer
            Dim P As Integer

            ' Each layer is processed only when its visibility button is checked and its lock
            ' button is not.
            If btnVisibile_Disegno.Checked And Not btnLock_Disegno.Checked Then

                For P = 0 To Globale.ilPonte.Poligoni.Count - 1
                    If soloSuSelezione AndAlso Not Globale.ilPonte.Poligoni(P).Selezionato Then
                        Continue For
                    End If

                    ' S is the index of the first edge running from vertex S to the next one,
                    ' wrapping at the end, that passes within tolerance of pA; -1 means no edge
                    ' was hit.
                    S = getSegmento(P, pA)
                    If S <> -1 Then
                        ' Undo_Push runs once, just before the first change of the whole call, so
                        ' a single undo step covers every item this call moves.
                        If Not bModificato Then
                            Undo_Push(True)
                            bModificato = True
                        End If
                        'trasla il punto p
                        Globale.ilPonte.Poligoni(P).Punti(S).x += deltaX
                        Globale.ilPonte.Poligoni(P).Punti(S).y += deltaY
                        ' S equal to the last index is the closing edge from the last vertex back
                        ' to vertex 0, so vertex 0 is the second end to move.
                        If S = Globale.ilPonte.Poligoni(P).Punti.Count - 1 Then
                            Globale.ilPonte.Poligoni(P).Punti(0).x += deltaX
                            Globale.ilPonte.Poligoni(P).Punti(0).y += deltaY
                        Else
                            Globale.ilPonte.Poligoni(P).Punti(S + 1).x += deltaX
                            Globale.ilPonte.Poligoni(P).Punti(S + 1).y += deltaY
                        End If
                    End If
                Next
            End If

            If btnVisibile_SegCalc.Checked And Not btnLock_SegCalc.Checked Then
                For SS = 0 To Globale.ilPonte.SegmentiDiMisura.Count - 1
                    If soloSuSelezione AndAlso Not Globale.ilPonte.SegmentiDiMisura(SS).Selezionato Then
                        Continue For
                    End If

                    ' Calculation lines are open polylines, so a returned S always has a following
                    ' point S+1 and no wrap-around is needed.
                    S = getSegmentoLineaDiCalcolo(SS, pA)
                    If S <> -1 Then

                        If Not bModificato Then
                            Undo_Push(True)
                            bModificato = True
                        End If
                        'trasla il punto p
                        Globale.ilPonte.SegmentiDiMisura(SS).LineaDiCalcolo.Punti(S).x += deltaX
                        Globale.ilPonte.SegmentiDiMisura(SS).LineaDiCalcolo.Punti(S).y += deltaY
                        Globale.ilPonte.SegmentiDiMisura(SS).LineaDiCalcolo.Punti(S + 1).x += deltaX
                        Globale.ilPonte.SegmentiDiMisura(SS).LineaDiCalcolo.Punti(S + 1).y += deltaY

                        ' The endpoints A and B are moved as well only when the unmoved pA also
                        ' lies on the A–B segment itself.
                        If getSegmento(Globale.ilPonte.SegmentiDiMisura(SS).PuntoA.toPoint2D, Globale.ilPonte.SegmentiDiMisura(SS).PuntoB.toPoint2D, pA) Then

                            If Not bModificato Then
                                Undo_Push(True)
                                bModificato = True
                            End If
                            'trasla il punto A e B
                            Globale.ilPonte.SegmentiDiMisura(SS).PuntoA.x += deltaX
                            Globale.ilPonte.SegmentiDiMisura(SS).PuntoA.y += deltaY
                            Globale.ilPonte.SegmentiDiMisura(SS).PuntoB.x += deltaX
                            Globale.ilPonte.SegmentiDiMisura(SS).PuntoB.y += deltaY

                        End If
                    End If
                Next
            End If

            If btnVisibile_Rif.Checked And Not btnLock_rif.Checked Then
                For SS = 0 To Globale.ilPonte.LineeCostruzione.Count - 1
                    If soloSuSelezione AndAlso Not Globale.ilPonte.LineeCostruzione(SS).Selezionato Then
                        Continue For
                    End If

                    ' The third point C is not part of the hit test, but it moves with A and B so
                    ' the item keeps its shape.
                    If getSegmento(Globale.ilPonte.LineeCostruzione(SS).PuntoA.toPoint2D, Globale.ilPonte.LineeCostruzione(SS).PuntoB.toPoint2D, pA) Then
                        If Not bModificato Then
                            Undo_Push(True)
                            bModificato = True
                        End If
                        'trasla il punto A e B
                        Globale.ilPonte.LineeCostruzione(SS).PuntoA.x += deltaX
                        Globale.ilPonte.LineeCostruzione(SS).PuntoA.y += deltaY
                        Globale.ilPonte.LineeCostruzione(SS).PuntoB.x += deltaX
                        Globale.ilPonte.LineeCostruzione(SS).PuntoB.y += deltaY
                        Globale.ilPonte.LineeCostruzione(SS).PuntoC.x += deltaX
                        Globale.ilPonte.LineeCostruzione(SS).PuntoC.y += deltaY

                    End If
                Next
            End If

            If btnVisibile_CC.Checked And Not btnLock_CC.Checked Then
                For cc = 0 To Globale.ilPonte.CondizioniAlContorno.Count - 1
                    If soloSuSelezione AndAlso Not Globale.ilPonte.CondizioniAlContorno(cc).Selezionato Then
                        Continue For
                    End If

                    ' Boundary conditions only have A and B, so only those two points are shifted.
                    If getSegmento(Globale.ilPonte.CondizioniAlContorno(cc).PuntoA.toPoint2D, Globale.ilPonte.CondizioniAlContorno(cc).PuntoB.toPoint2D, pA) Then
                        If Not bModificato Then
                            Undo_Push(True)
                            bModificato = True
                        End If
                        'trasla il punto A e B
                        Globale.ilPonte.CondizioniAlContorno(cc).PuntoA.x += deltaX
                        Globale.ilPonte.CondizioniAlContorno(cc).PuntoA.y += deltaY
                        Globale.ilPonte.CondizioniAlContorno(cc).PuntoB.x += deltaX
                        Globale.ilPonte.CondizioniAlContorno(cc).PuntoB.y += deltaY

                    End If
                Next
            End If

            If btnVisibile_quote.Checked And Not btnLock_quote.Checked Then
                For qq = 0 To Globale.ilPonte.Quote.Count - 1
                    If soloSuSelezione AndAlso Not Globale.ilPonte.Quote(qq).Selezionato Then
                        Continue For
                    End If

                    ' Dimensions move A, B and C together when pA lies on their A–B segment.
                    If getSegmento(Globale.ilPonte.Quote(qq).PuntoA.toPoint2D, Globale.ilPonte.Quote(qq).PuntoB.toPoint2D, pA) Then
                        If Not bModificato Then
                            Undo_Push(True)
                            bModificato = True
                        End If
                        'trasla il punto A e B
                        Globale.ilPonte.Quote(qq).PuntoA.x += deltaX
                        Globale.ilPonte.Quote(qq).PuntoA.y += deltaY
                        Globale.ilPonte.Quote(qq).PuntoB.x += deltaX
                        Globale.ilPonte.Quote(qq).PuntoB.y += deltaY
                        Globale.ilPonte.Quote(qq).PuntoC.x += deltaX
                        Globale.ilPonte.Quote(qq).PuntoC.y += deltaY

                    End If
                Next
            End If

            ' Callouts use the same dimension visibility and lock buttons as Quote, so they are
            ' shown, hidden and locked together with the dimensions.
            If btnVisibile_quote.Checked And Not btnLock_quote.Checked Then
                For L = 0 To Globale.ilPonte.Callout.Count - 1
                    If soloSuSelezione AndAlso Not Globale.ilPonte.Callout(L).Selezionato Then
                        Continue For
                    End If

                    If getSegmento(Globale.ilPonte.Callout(L).PuntoA.toPoint2D, Globale.ilPonte.Callout(L).PuntoB.toPoint2D, pA) Then
                        If Not bModificato Then
                            Undo_Push(True)
                            bModificato = True
                        End If
                        'trasla il punto A e B
                        Globale.ilPonte.Callout(L).PuntoA.x += deltaX
                        Globale.ilPonte.Callout(L).PuntoA.y += deltaY
                        Globale.ilPonte.Callout(L).PuntoB.x += deltaX
                        Globale.ilPonte.Callout(L).PuntoB.y += deltaY
                        Globale.ilPonte.Callout(L).PuntoC.x += deltaX
                        Globale.ilPonte.Callout(L).PuntoC.y += deltaY

                    End If
                Next
            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns True when p lies within 0.001 drawing units of the finite segment pA–pB; this is the
    ''' hit test for two-point items.
    ''' </summary>
    Private Function getSegmento(pA As Point2D, pB As Point2D, p As Point2D) As Boolean
        Dim S As New Segment2D(pA, pB)
        If Math.Abs(S.GetDistance(p)) < 0.001 Then  'Punto 1
            'punto selezionato
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the index j of the first edge of polygon i within 0.001 of p, where edge j runs from
    ''' vertex j to vertex j+1 and the last edge closes back to vertex 0; returns -1 when no edge is
    ''' hit.
    ''' </summary>
    Private Function getSegmento(ByVal i As Integer, ByVal p As Point2D) As Integer
        'i numero del poligono da verificare
        'p punto da verificare
        On Error Resume Next
        ' A clone of vertex 0 is appended for a while so the closing edge is tested like any
        ' other. Example: 4 vertices become 5, and j runs from 0 to 3, with j = 3 being the edge
        ' from vertex 3 back to vertex 0.
        Globale.ilPonte.Poligoni(i).Punti.Add(Globale.ilPonte.Poligoni(i).Punti(0).Clone())
        For j As Integer = 0 To Globale.ilPonte.Poligoni(i).Punti.Count - 2
            With Globale.ilPonte.Poligoni(i).Punti
                Dim S As New Segment2D(.Item(j).x, .Item(j).y, .Item(j + 1).x, .Item(j + 1).y)
                Debug.Print(S.GetDistance(p))
                If Math.Abs(S.GetDistance(p)) < 0.001 Then  'Punto 1
                    'punto selezionato
                    Globale.ilPonte.Poligoni(i).Punti.RemoveAt(Globale.ilPonte.Poligoni(i).Punti.Count - 1)
                    Return j
                End If
            End With
        Next
        ' Removes the temporary closing vertex. The hit path removes it the same way before
        ' returning j, so the point count ends the same on both exits.
        Globale.ilPonte.Poligoni(i).Punti.RemoveAt(Globale.ilPonte.Poligoni(i).Punti.Count - 1)
        Return -1
    End Function

    ''' <summary>
    ''' Same edge search as for polygons, but on the open point list of a measurement segment's
    ''' calculation line with no closing edge. Example: 3 points give edges 0 and 1; the result is
    ''' j, or -1 when nothing is hit.
    ''' </summary>
    Private Function getSegmentoLineaDiCalcolo(ByVal i As Integer, ByVal p As Point2D) As Integer
        'i numero del segmento linea di calcolo da verificare
        'p punto da verificare
        On Error Resume Next
        For j As Integer = 0 To Globale.ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti.Count - 2
            With Globale.ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti
                Dim S As New Segment2D(.Item(j).x, .Item(j).y, .Item(j + 1).x, .Item(j + 1).y)
                If Math.Abs(S.GetDistance(p)) < 0.001 Then  'Punto 1
                    'punto selezionato
                    Return j
                End If
            End With
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Copies the selected polygons, and the material of the first one, into the shared clipboard
    ''' fields. Returns that material's name, or "" when no polygon entity is selected.
    ''' </summary>
    Function CopiaMateriale() As String
        On Error Resume Next

        ' Clearing first means a copy with nothing selected leaves the clipboard empty rather than
        ' holding an older copy.
        MaterialeSelezionato = Nothing
        PoligoniSelezionati.Clear()

        Dim bTrovato As Boolean

        For Each E As Entity In ViewportLayout1.Entities
            If E.Selected Then
                If E.EntityData.ToString.StartsWith("P|") Then
                    ' The polygon index is the third '|'-separated field of the entity data,
                    ' converted implicitly to Integer.
                    Dim idpoli As Integer = E.EntityData.ToString.Split("|")(2)
                    ' Only the first selected polygon in entity order supplies the copied
                    ' material, while every selected polygon is still cloned into
                    ' PoligoniSelezionati.
                    If MaterialeSelezionato Is Nothing Then
                        MaterialeSelezionato = Globale.ilPonte.Poligoni(idpoli).Materiale.Clone
                    End If
                    PoligoniSelezionati.Add(Globale.ilPonte.Poligoni(idpoli).Clone)
                    bTrovato = True

                End If
            End If
        Next
        If Not bTrovato Then
            MsgBox(My.Resources.Non_hai_selezionato_nessun_mat, vbInformation + vbApplicationModal, My.Resources.Attenzione)
            Return ""
        Else
            ' The selection is cleared only after a successful copy.
            DeSelectAll()
            Return MaterialeSelezionato.Nome
        End If
    End Function
    ''' <summary>
    ''' True when a material with a nonzero Id has been copied, or when at least one polygon entity
    ''' is currently selected.
    ''' </summary>
    Function CanPaste() As Boolean
        On Error Resume Next

        Dim bTrovato As Boolean
        If Not MaterialeSelezionato Is Nothing Then
            If MaterialeSelezionato.Id <> 0 Then
                bTrovato = True
            End If
        End If
        For Each entity In ViewportLayout1.Entities
            If entity.Selected Then
                If entity.EntityData.ToString.StartsWith("P|") Then
                    bTrovato = True
                    Exit For
                End If
            End If
        Next
        Return bTrovato

    End Function
    ''' <summary>
    ''' Adds the polygons stored by CopiaMateriale to the model, each shifted by the vector between
    ''' the two picked points. Shows a message and returns "" when nothing was copied.
    ''' </summary>
    Function IncollaStrati(Optional Strato As Boolean = False) As String
        On Error Resume Next

        'Aggiungo ai selezionati uno alla volta gli strati copiati negli appunti
        If PoligoniSelezionati.Count = 0 Then
            MsgBox(My.Resources.Non_hai_copiato_nessun_materia, vbInformation + vbApplicationModal, My.Resources.Attenzione)
            Return ""
        End If
        Undo_Push(True)

        Dim dx As Double = pListaPunti2(1).X - pListaPunti2(0).X
        Dim dy As Double = pListaPunti2(1).Y - pListaPunti2(0).Y

        ' Every stored polygon gets a fresh GUID before it is shifted, so each pasted polygon
        ' differs by GUID from the one it came from and from earlier pastes.
        For p = 0 To PoligoniSelezionati.Count - 1
            '       GUID univoco
            PoligoniSelezionati(p).GUID = Guid.NewGuid.ToString
            '       Trasla
            PoligoniSelezionati(p).Trasla(dx, dy)
            ' The object returned by Clone is added, not the clipboard entry itself, so the model
            ' and PoligoniSelezionati hold separate instances.
            Globale.ilPonte.Poligoni.Add(PoligoniSelezionati(p).Clone)
        Next
        '   disegna
        Disegna(True)
        RaiseEvent InvalidaCalcolo(Me, New EventArgs)
    End Function

    ''' <summary>
    ''' Assigns the copied material to every selected polygon entity and returns its name. With no
    ''' polygon selected it either switches to the IncollaPoligoni editing mode or, when Strato is
    ''' true, only shows a message.
    ''' </summary>
    Function IncollaMateriale(Optional Strato As Boolean = False) As String
        On Error Resume Next

        ' A material Id of 0 is treated as nothing copied, matching the Id check in CanPaste.
        If MaterialeSelezionato.Id = 0 Then
            MsgBox(My.Resources.Non_hai_copiato_nessun_materia, vbInformation + vbApplicationModal, My.Resources.Attenzione)
            Return ""
        End If

        Dim bTrovato As Boolean
        Dim MaterialeAssegnato As Materiale = Nothing
        ' The model's own Materiale instance with the same Id is used, when one exists, rather than
        ' the copied clone, so the copy reflects that material's current data in the model.
        For p = 0 To Globale.ilPonte.Poligoni.Count - 1
            If Globale.ilPonte.Poligoni(p).Materiale.Id = MaterialeSelezionato.Id Then
                MaterialeAssegnato = Globale.ilPonte.Poligoni(p).Materiale
                Exit For
            End If
        Next
        If MaterialeAssegnato Is Nothing Then
            MaterialeAssegnato = MaterialeSelezionato
        End If

        '   Su click uso esattamente la procedura del point and click scegliendo il materiale gia' copiato
        For Each E As Entity In ViewportLayout1.Entities
            If E.Selected Then
                If E.EntityData.ToString.StartsWith("P|") Then
                    ' bTrovato is still False only for the first matching polygon, so Undo_Push
                    ' runs once per paste.
                    If Not bTrovato Then
                        Undo_Push(True)
                    End If
                    Dim idpoli As Integer = E.EntityData.ToString.Split("|")(2)
                    ' Each target polygon receives its own Clone of the material, not one shared
                    ' reference.
                    Globale.ilPonte.Poligoni(idpoli).Materiale = MaterialeAssegnato.Clone
                    bTrovato = True

                End If
            End If
        Next
        If Not bTrovato Then
            '       Se selezione corrente è vuota entro in modalita' editing poligoni e segnalo condizione modifiche in sospeso
            If Not Strato Then
                Editing = E_EDITING.IncollaPoligoni
            Else
                MsgBox(String.Format(My.Resources.Non_hai_selezionato_nessuno_st0, (MaterialeAssegnato.Nome)), vbInformation + vbApplicationModal, My.Resources.Attenzione)
            End If
            Return ""
        Else
            '   disegna
            Disegna(True)
            RaiseEvent InvalidaCalcolo(Me, New EventArgs)
            ' The name returned is that of the copied MaterialeSelezionato, even when the model's
            ' matching instance was the one assigned.
            Return MaterialeSelezionato.Nome
        End If
    End Function
#End Region

    ''' <summary>
    ''' Rotates the whole model, or only its selection, by angolo about a pivot; when chiediangolo
    ''' is true, the angle comes from a dialog instead.
    ''' </summary>
    Sub Ruota(angolo As Single, chiediangolo As Boolean)
        On Error Resume Next
        ' This one result picks the pivot and also tells RuotaPonte whether to rotate only the
        ' selected items.
        Dim bSoloSelezione As Boolean = Me.Selezione_TrasferisciSelezione
        Dim rXc As Double
        Dim rYc As Double
        ' With a selection the pivot is the first picked point; otherwise it is the centroid that
        ' BaricentroPonte computes for the whole model.
        If bSoloSelezione Then
            rXc = pListaPunti2(0).X
            rYc = pListaPunti2(0).Y
        Else
            PonteTermicoFEMHelper.BaricentroPonte(Globale.ilPonte, rXc, rYc)
        End If

        If chiediangolo Then
            Dim f As New frmAngolo
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dialog value is negated, so RuotaPonte gets the opposite sign of the angle
                ' typed by the user.
                angolo = -f.Angolo
            Else
                ' Cancelling returns before Undo_Push, so an aborted rotation records no undo step
                ' and changes nothing.
                Exit Sub
            End If
        End If

        Undo_Push(True)

        PonteTermicoFEMHelper.RuotaPonte(Globale.ilPonte, rXc, rYc, angolo, bSoloSelezione)

        Disegna(True)
        RaiseEvent InvalidaCalcolo(Me, New EventArgs)

    End Sub
    ''' <summary>
    ''' Translates the whole model, or only its selection, by an offset taken either from the two
    ''' picked points or, when chiediDxDy is true, from a dialog.
    ''' </summary>
    Sub Trasla(chiediDxDy As Boolean)
        On Error Resume Next

        Dim bSoloSelezione As Boolean = Me.Selezione_TrasferisciSelezione

        Dim rdx As Double
        Dim rdy As Double

        If Not chiediDxDy Then
            ' Example: picks at (0,0) then (5,-2) give rdx 5 and rdy -2.
            rdx = pListaPunti2(1).X - pListaPunti2(0).X
            rdy = pListaPunti2(1).Y - pListaPunti2(0).Y
        Else
            Dim f As New frmTrasla
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                rdx = f.DeltaX
                rdy = f.DeltaY
            Else
                ' As in Ruota, cancelling the dialog leaves before any undo step or change is
                ' made.
                Exit Sub
            End If
        End If

        Undo_Push(True)

        ' bSoloSelezione, from the selection transfer above, limits the shift to the selected
        ' items when it is true.
        PonteTermicoFEMHelper.TraslaPonte(Globale.ilPonte, rdx, rdy, bSoloSelezione)

        Disegna(True)
        RaiseEvent InvalidaCalcolo(Me, New EventArgs)

    End Sub

End Class
