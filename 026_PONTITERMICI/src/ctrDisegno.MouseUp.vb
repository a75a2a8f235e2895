' Handles mouse release in the drawing viewport and completes whatever edit mode is active on the
' thermal-bridge model held in Globale.ilPonte. The click is converted from screen pixels to a
' point on the XY plane, passed through ortho and object snapping, and then the Editing mode
' decides what to do. In selection mode a click on an already selected entity opens the matching
' model object in the property grid and tree. In the drawing modes the clicks collect in
' pListaPunti2, and each mode acts once it has the number of points it needs. Most changes to the
' model call Undo_Push before they modify it, then redraw with Disegna and refresh the tree with
' Albero_Aggiorna.
Imports devDept
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Data
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Serialization
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports System.Collections.Generic
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici
Imports BRALEREX.ArchiviUI
Imports TERMOLOG.Archivi.Enumerazioni
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Grid
Imports BRALEREX.Viewer
Imports System.Windows.Forms

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Dispatches one mouse release according to the current Editing mode. Modes that need several
    ''' clicks keep their points in pListaPunti2 between calls and clear it when their action
    ''' completes, so each call either adds one point or finishes an operation.
    ''' </summary>
    Private Sub ViewportLayout1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ViewportLayout1.MouseUp
        ' With this error mode, any statement that fails at run time is skipped and execution
        ' continues with the next one. A missing tree node or an index out of range therefore does
        ' not stop the rest of the handler.
        On Error Resume Next
        Dim X As Single
        Dim Y As Single
        ' A Tag of "A" makes the handler ignore this one release. The tag is reset first, so the
        ' next release is processed normally.
        If ViewportLayout1.Tag = "A" Then
            ViewportLayout1.Tag = ""
            Exit Sub
        End If
        Dim PL As New List(Of System.Drawing.Point)
        PL.Add(New System.Drawing.Point(e.X, e.Y))
        ' ScreenToPlane turns the pixel position into world coordinates on the XY plane. Only the
        ' first returned point is used, because a single pixel was passed in.
        Dim punto As Point3D() = ViewportLayout1.ScreenToPlane(PL, Plane.XY)
        Dim x1, y1 As Single
        x1 = punto(0).X
        y1 = punto(0).Y

        Dim x2, y2 As Double
        Dim ris As Boolean
        x2 = X
        y2 = Y
        ' Ortho snapping takes the world point in x1,y1 and writes its result into x2,y2. That
        ' result is copied into X,Y and back into punto, so the object snap below starts from the
        ' ortho-adjusted point.
        Snappa_Ortho(x1, y1, x2, y2)
        Y = y2
        X = x2
        punto(0).X = X
        punto(0).Y = Y
        x1 = punto(0).X
        y1 = punto(0).Y

        x2 = X
        y2 = Y

        ' Object snapping with a tolerance of 0.001 writes its result into x2,y2, which become the
        ' final X,Y used by every mode below. The returned flag says whether a snap happened.
        ris = Snappa(x1, y1, x2, y2, 0.001)
        Y = y2
        X = x2
        'FINE SNAP
        Dim SNAPPED As Boolean
        SNAPPED = ris


        ' Each Case reads pListaPunti2.Count right after adding the current click. The count
        ' therefore includes the click being handled.
        Select Case Editing
            Case E_EDITING.Seleziona
                ' A right click only re-applies the stored entity's selected state and refreshes
                ' the viewport. With no stored entity the handler returns at once, and the reset
                ' at the end of the method is skipped.
                If e.Button = MouseButtons.Right Then
                    If pEntitàSelezionata Is Nothing Then
                        Exit Sub

                    Else
                        If pEntitàSelezionata IsNot Nothing Then
                            pEntitàSelezionata.Selected = True
                            ' The bounding box is updated only when the viewport holds at least
                            ' one entity.
                            If ViewportLayout1.Entities.Count > 0 Then
                                ViewportLayout1.Entities.UpdateBoundingBox()
                            End If
                            ViewportLayout1.UpdateVisibleSelection()
                            ViewportLayout1.Invalidate()
                        End If
                    End If

                ElseIf e.Button = MouseButtons.Left Then
                    'SELEZIONA
                    Dim indiceentitàselezionata As Integer = ViewportLayout1.GetEntityUnderMouseCursor(New System.Drawing.Point(e.X, e.Y), True)
                    ' GetEntityUnderMouseCursor returns a negative index when nothing is under the
                    ' cursor, so such clicks do nothing here.
                    If indiceentitàselezionata >= 0 Then
                        Dim entitàselezionata As Entity = ViewportLayout1.Entities(indiceentitàselezionata)
                        If entitàselezionata.Selected And entitàselezionata.EntityData <> "" Then 'SE L'ENTITA è SELEZIONATA MANDO IN EDIT
                            ' EntityData is a string with fields separated by "|": a one-letter
                            ' kind prefix first and a model index in the third field. The index
                            ' variable is reused to hold that model index, so every lookup below
                            ' addresses a Globale.ilPonte collection, not the viewport's entity
                            ' list.
                            indiceentitàselezionata = CStr(entitàselezionata.EntityData).Split("|")(2)
                            If CStr(entitàselezionata.EntityData).ToString.StartsWith("L|") Then
                                Exit Sub
                            ElseIf CStr(entitàselezionata.EntityData).ToString.StartsWith("M|") Then
                                PropertyGrid1.SelectedObject = Globale.ilPonte.SegmentiDiMisura(indiceentitàselezionata)
                                ' Tree nodes are looked up by a lowercase copy of the prefix
                                ' followed by the same index, for example "l|3" for measure
                                ' segment 3.
                                AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName("l|" & indiceentitàselezionata.ToString)
                                AdvTree1.SelectedNode.EnsureVisible()
                                Disegna_SegmentoMisura(indiceentitàselezionata)
                                Exit Sub

                            ElseIf CStr(entitàselezionata.EntityData).ToString.StartsWith("C|") Then
                                PropertyGrid1.SelectedObject = Globale.ilPonte.CondizioniAlContorno(indiceentitàselezionata)
                                AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName("c|" & indiceentitàselezionata.ToString)
                                AdvTree1.SelectedNode.EnsureVisible()
                                Disegna_CondizioneSelezionata(indiceentitàselezionata)
                                Exit Sub

                            ElseIf CStr(entitàselezionata.EntityData).ToString.StartsWith("I|") Then
                                PropertyGrid1.SelectedObject = Globale.ilPonte.SegmentiInfittimento(indiceentitàselezionata)
                                Exit Sub
                            ElseIf CStr(entitàselezionata.EntityData).ToString.StartsWith("D|") Then
                                PropertyGrid1.SelectedObject = Globale.ilPonte.LineeCostruzione(indiceentitàselezionata)
                                Exit Sub
                            ElseIf CStr(entitàselezionata.EntityData).ToString.StartsWith("W|") Then
                                PropertyGrid1.SelectedObject = Globale.ilPonte.Callout(indiceentitàselezionata)
                                AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName("w|" & indiceentitàselezionata.ToString)
                                Exit Sub
                            ElseIf CStr(entitàselezionata.EntityData).ToString.StartsWith("E|") Then
                                PropertyGrid1.SelectedObject = Globale.ilPonte.Callout(indiceentitàselezionata)
                                AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName("e|" & indiceentitàselezionata.ToString)
                                Exit Sub

                            ElseIf CStr(entitàselezionata.EntityData).ToString.StartsWith("P|") Then
                                PropertyGrid1.SelectedObject = Globale.ilPonte.Poligoni(indiceentitàselezionata)
                                ' The colour picker is synchronised with the polygon material's
                                ' stored fill colour, which is read as an ARGB integer.
                                ColorCombControl1.SelectedColor = Drawing.Color.FromArgb(Globale.ilPonte.Poligoni(indiceentitàselezionata).Materiale.ColoreFill)
                                AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName("p|" & indiceentitàselezionata.ToString)
                                AdvTree1.SelectedNode.EnsureVisible()
                                Disegna_Lettere(indiceentitàselezionata)
                                Exit Sub
                            End If
                        End If
                    End If
                End If

            ' Dragging a callout needs no action on release.
            Case E_EDITING.TrascinaCallOut

            ' The cut happens on every release. The Ctrl and Shift modifier states are passed as
            ' two separate flags.
            Case E_EDITING.TagliaPoligono
                Edit_AggiungiPunto(X, Y)
                TagliaPoligono(ModifierKeys = Keys.Control, ModifierKeys = Keys.Shift)
                Disegna(True)

            ' The rotation runs on every click with AngoloRotazione. The second argument is True
            ' exactly when that angle is zero.
            Case E_EDITING.RuotaPerPunto
                Edit_AggiungiPunto(X, Y)
                Ruota(CSng(AngoloRotazione), AngoloRotazione = 0)
                Disegna(True)

            Case E_EDITING.TraslaPerPunto
                Edit_AggiungiPunto(X, Y)
                ' Translation needs two points, a base point and a target point. The first click
                ' only stores the base; the second performs the move, redraws and clears the list
                ' for the next pair.
                If pListaPunti2.Count = 2 Then
                    Trasla(False)
                    Disegna(True)
                    pListaPunti2.Clear()
                End If

            Case E_EDITING.IncollaPoligoni
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 2 Then
                    IncollaStrati(False)
                    Disegna(True)
                    pListaPunti2.Clear()
                End If

            Case E_EDITING.SpostaPunto
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 2 Then
                    SpostaPunto(HoSelezione)
                    Disegna(True)
                    pListaPunti2.Clear()
                End If

            ' A single click is enough to move measure segment idSegmentoMisura to the snapped
            ' point. The mode then returns to selection and Analizza is raised so listeners can
            ' recompute.
            Case E_EDITING.Cliccapunto
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 1 Then
                    Globale.ilPonte.SpostaSegmentoDiMisura(idSegmentoMisura, New WW.Math.Point2D(X, Y))
                    Editing = E_EDITING.Seleziona
                    pListaPunti2.Clear()
                    RaiseEvent Analizza(Me, New System.EventArgs)
                End If

            Case E_EDITING.LineaCostruzione
                Edit_AggiungiPunto(X, Y)

                ' The right click's own point has already been added at this point. A count of 1
                ' therefore means the right click was the only point, and the construction line is
                ' created from it alone.
                If e.Button = MouseButtons.Right Then
                    If pListaPunti2.Count = 1 Then
                        AggiungiLineaCostruzione()
                        Editing = E_EDITING.Seleziona
                        pListaPunti2.Clear()

                        Albero_Aggiorna(False, True)
                    End If
                Else
                    ' On a left click, a second point completes the construction line. A first
                    ' point only starts the preview line drawn by Edit_AggiungiLinea.
                    If pListaPunti2.Count = 2 Then
                        AggiungiLineaCostruzione()
                        Editing = E_EDITING.Seleziona
                        pListaPunti2.Clear()
                        Albero_Aggiorna(False, True)
                    Else
                        Edit_AggiungiLinea(X, Y)
                    End If
                End If

            ' One click picks a coordinate for the open layer form through ScriviPunto, then the
            ' mode returns to selection.
            Case E_EDITING.ScegliPuntoPoligono
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 1 Then
                    fpFrmStrato.ScriviPunto(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y)
                    Editing = E_EDITING.Seleziona
                    pListaPunti2.Clear()
                End If

            ' One click places the opaque element and returns to selection mode.
            Case E_EDITING.InserisciOpaca
                Edit_AggiungiPunto(X, Y)

                If pListaPunti2.Count = 1 Then
                    Inserisci_Opaca()
                    Editing = E_EDITING.Seleziona
                    pListaPunti2.Clear()
                End If

            ' The first click starts a preview line. The second click extends the selected point
            ' or segment, limited to the selection when HoSelezione reports one.
            Case E_EDITING.Estendi
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 2 Then
                    EstendiPuntoOSegmento(HoSelezione)
                    Disegna(True)
                    pListaPunti2.Clear()
                Else
                    Edit_AggiungiLinea(X, Y)
                End If


            ' The first click shows a preview line from the start point. The second click performs
            ' the two-point polygon cut and clears the list.
            Case E_EDITING.TagliaPoligonoDuePunti
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 1 Then
                    Edit_AggiungiLinea(X, Y)
                ElseIf pListaPunti2.Count = 2 Then
                    Edit_AggiungiPunto(X, Y)
                    TagliaPoligono()
                    pListaPunti2.Clear()
                    Disegna(True)
                End If

            ' A single click is enough to split a segment at the clicked point, within the current
            ' selection if any.
            Case E_EDITING.TagliaSegmento
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 1 Then
                    Edit_AggiungiPunto(X, Y)
                    TagliaSegmento(HoSelezione)
                    pListaPunti2.Clear()
                    Disegna(True)
                End If

            ' Two clicks define an arbitrary mirror axis, and the first click only starts its
            ' preview line.
            Case E_EDITING.SPECCHIA_GENERICO
                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 1 Then
                    Edit_AggiungiLinea(X, Y)
                ElseIf pListaPunti2.Count = 2 Then
                    Edit_AggiungiPunto(X, Y)
                    ' Any active selection is transferred before the undo snapshot is taken.
                    ' SpecchiaPonteGenerico then receives HoSelezione as a flag, so with a
                    ' selection present only the selected items are mirrored.
                    If HoSelezione() Then Selezione_TrasferisciSelezione()
                    Undo_Push(True)
                    PonteTermicoFEMHelper.SpecchiaPonteGenerico(Globale.ilPonte, pListaPunti2(0).X, pListaPunti2(0).Y, pListaPunti2(1).X, pListaPunti2(1).Y, HoSelezione)
                    pListaPunti2.Clear()
                    Disegna(True)
                End If

            ' Fixed-axis mirrors need a single click. The second axis point is synthesised one
            ' unit away from it.
            Case E_EDITING.SPECCHIA_X, E_EDITING.SPECCHIA_Y, E_EDITING.SPECCHIA_QUARANTACINQUE, E_EDITING.SPECCHIA_MENOQUARANTACINQUE

                Edit_AggiungiPunto(X, Y)
                If pListaPunti2.Count = 1 Then
                    ' For a click at (2,3), the synthesised second point is (3,3) for X, (2,4) for
                    ' Y, (3,4) for the 45° axis and (1,4) for the −45° axis. The mirror call reads
                    ' only items 0 and 1 of the list.
                    Select Case Editing
                        Case E_EDITING.SPECCHIA_X
                            Edit_AggiungiPunto(pListaPunti2(0).X + 1, pListaPunti2(0).Y)
                        Case E_EDITING.SPECCHIA_Y
                            Edit_AggiungiPunto(pListaPunti2(0).X, pListaPunti2(0).Y + 1)
                        Case E_EDITING.SPECCHIA_QUARANTACINQUE
                            Edit_AggiungiPunto(pListaPunti2(0).X + 1, pListaPunti2(0).Y + 1)
                        Case E_EDITING.SPECCHIA_MENOQUARANTACINQUE
                            Edit_AggiungiPunto(pListaPunti2(0).X - 1, pListaPunti2(0).Y + 1)
                    End Select
                    Edit_AggiungiPunto(X, Y)
                    If HoSelezione() Then Selezione_TrasferisciSelezione()
                    Undo_Push(True)
                    PonteTermicoFEMHelper.SpecchiaPonteGenerico(Globale.ilPonte, pListaPunti2(0).X, pListaPunti2(0).Y, pListaPunti2(1).X, pListaPunti2(1).Y, HoSelezione)
                    pListaPunti2.Clear()
                    Disegna(True)
                End If

            ' A text-only comment is anchored at the click point: both callout ends are the same
            ' point. The mode is not reset, so every further click places another comment.
            Case E_EDITING.AggiungiCommento
                Edit_AggiungiPunto(X, Y)
                Dim nuovaetichetta As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CallOut
                Dim em As Entities.Entity = ViewportLayout1.Entities(ViewportLayout1.Entities.Count - 1)

                nuovaetichetta.PuntoA = New PonteTermicoFEM_Punto(X, Y)
                nuovaetichetta.PuntoB = New PonteTermicoFEM_Punto(X, Y)

                em = Nothing
                nuovaetichetta.SoloTesto = True
                Dim finestra As New frmCallOut
                finestra.CallOut = nuovaetichetta
                ' The text height is taken from CalcolaFont scaled by 1000 before the dialog
                ' opens.
                finestra.CallOut.HFont = CalcolaFont() * 1000
                finestra.CheckBoxX1.Enabled = False
                ' When the click falls inside a polygon, the default text is "code-material name"
                ' of that polygon.
                Dim indicePoligono As Integer = SelezionaDaPosizione(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y, True, False)
                If (indicePoligono > -1) Then

                    nuovaetichetta.Testo = String.Format("{0}-{1}", Globale.ilPonte.Poligoni(indicePoligono).Codice, Globale.ilPonte.Poligoni(indicePoligono).Materiale.Nome)
                End If
                ' The comment is added, after an undo snapshot, only if the dialog is confirmed.
                ' The redraw and tree refresh below run either way.
                If finestra.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Undo_Push(True)
                    Globale.ilPonte.Callout.Add(nuovaetichetta)
                End If

                Disegna(True)
                Albero_Aggiorna(True, True)
                Disegna(True)
                pListaPunti2.Clear()

            ' The first left click starts a preview line. The second click builds a callout from
            ' the first point to the second.
            Case E_EDITING.AggiungiCallout
                If e.Button = MouseButtons.Left Then
                    Edit_AggiungiPunto(X, Y)
                    If pListaPunti2.Count = 1 Then
                        Edit_AggiungiLinea(X, Y)
                    ElseIf pListaPunti2.Count = 2 Then

                        Dim linea As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CallOut
                        Dim em As Entities.Entity = ViewportLayout1.Entities(ViewportLayout1.Entities.Count - 1)

                        linea.PuntoA = New PonteTermicoFEM_Punto(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y)
                        linea.PuntoB = New PonteTermicoFEM_Punto(pListaPunti2.Item(1).X, pListaPunti2.Item(1).Y)

                        em = Nothing

                        Dim poligono1, poligono2 As Integer
                        poligono1 = SelezionaDaPosizione(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y, True, False)
                        poligono2 = SelezionaDaPosizione(pListaPunti2.Item(1).X, pListaPunti2.Item(1).Y, True, False)

                        If (poligono1 > -1) Then
                            linea.Testo = String.Format("{0}-{1}", Globale.ilPonte.Poligoni(poligono1).Codice, Globale.ilPonte.Poligoni(poligono1).Materiale.Nome)
                        End If
                        ' This assignment comes after the one for the start point. When both ends
                        ' lie in polygons, the text of the polygon under the end point wins.
                        If (poligono2 > -1) Then
                            linea.Testo = String.Format("{0}-{1}", Globale.ilPonte.Poligoni(poligono2).Codice, Globale.ilPonte.Poligoni(poligono2).Materiale.Nome)
                        End If

                        Dim finestra As New frmCallOut
                        finestra.CallOut = linea
                        finestra.CallOut.HFont = CalcolaFont() * 1000

                        If finestra.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Undo_Push(True)
                            Globale.ilPonte.Callout.Add(linea)
                        End If

                        Disegna(True)
                        Albero_Aggiorna(True, True)
                        ' The mode returns to selection whether or not the dialog was confirmed.
                        Editing = E_EDITING.Seleziona
                    End If
                End If


            ' One left click is enough to add the rectangle. A right click only hides the context
            ' menu.
            Case E_EDITING.disegnaRettangolo
                If e.Button = MouseButtons.Left Then
                    Edit_AggiungiPunto(X, Y)
                    If pListaPunti2.Count = 1 Then
                        AggiungiRettangolo()
                    End If
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    ContextMenuStrip1.Hide()
                End If

            ' Each left click adds a vertex and a preview edge. A right click closes the polygon,
            ' provided there are at least three vertices.
            Case E_EDITING.Poligono
                Dim sonoUscito As Boolean
                If e.Button = MouseButtons.Left Then
                    Edit_AggiungiPunto(X, Y)
                    Edit_AggiungiLinea(X, Y)
                    If pListaPunti2.Count > 2 Then
                        Dim dx As Double = X - pListaPunti2.Item(0).X
                        Dim dy As Double = Y - pListaPunti2.Item(0).Y
                        ' A click within 0.0001 of the first vertex closes the shape. The
                        ' duplicate closing point is removed, and the polygon is created only if
                        ' three vertices remain. With points (0,0),(1,0),(1,1) a click at (0,0)
                        ' closes a triangle, while a click back at (0,0) after only (0,0),(1,0)
                        ' leaves two points and does not close.
                        If Math.Abs(dx) < 0.0001 AndAlso Math.Abs(dy) < 0.0001 Then
                            pListaPunti2.RemoveAt(pListaPunti2.Count - 1)
                            sonoUscito = (pListaPunti2.Count >= 3)
                        End If
                    End If

                ElseIf e.Button = MouseButtons.Right Then
                    ContextMenuStrip1.Hide()
                    sonoUscito = True
                End If

                If sonoUscito And pListaPunti2.Count >= 3 Then
                    AggiungiPoligono()
                End If

            ' These modes share point collection. Measure lines and calculation lines finish at
            ' two points; boundary conditions form a polyline that ends with a right click or by
            ' returning to the first point.
            Case E_EDITING.AggiungiCondizioneAlContorno, E_EDITING.AggiungiLineaDiCalcolo, E_EDITING.AggiungiLineaMisuraU
                Dim sonoUscito As Boolean
                If e.Button = MouseButtons.Left Then
                    Edit_AggiungiPunto(X, Y)
                    Edit_AggiungiLinea(X, Y)
                    ' The mode is tested through pEditing here, while the Case selection above
                    ' uses Editing.
                    If pListaPunti2.Count = 2 And (pEditing = E_EDITING.AggiungiLineaMisuraU Or pEditing = E_EDITING.AggiungiLineaDiCalcolo) Then
                        sonoUscito = True
                    Else
                        If pListaPunti2.Count > 2 Then
                            Dim dx As Double = X - pListaPunti2.Item(0).X
                            Dim dy As Double = Y - pListaPunti2.Item(0).Y
                            If Math.Abs(dx) < 0.0001 AndAlso Math.Abs(dy) < 0.0001 Then
                                pListaPunti2.RemoveAt(pListaPunti2.Count - 1)
                                sonoUscito = (pListaPunti2.Count >= 3)
                            End If
                        End If
                    End If
                ElseIf e.Button = MouseButtons.Right Then
                    ContextMenuStrip1.Hide()
                    sonoUscito = True
                End If
                ' At least two points are needed to make one segment.
                If sonoUscito And pListaPunti2.Count >= 2 Then
                    Select Case Editing
                        Case E_EDITING.AggiungiCondizioneAlContorno
                            Dim newcc As PonteTermicoFEM_CondizioneAlContorno
                            ' The new boundary condition starts as a copy of the last confirmed
                            ' one, so settings carry over from one insertion to the next.
                            newcc = pLastCC.Clone
                            newcc.PuntoA = New PonteTermicoFEM_Punto(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y)
                            newcc.PuntoB = New PonteTermicoFEM_Punto(pListaPunti2.Item(1).X, pListaPunti2.Item(1).Y)

                            Dim finestra As New frmSingolaCC
                            ' The flow direction defaults to Entrante. It becomes Uscente only for
                            ' horizontal segments, and only when the model's DirezionePeso is not
                            ' Automatica.
                            newcc.DirezioneFlusso = E_DIREZIONE_FLUSSO.Entrante
                            If Globale.ilPonte.DirezionePeso <> E_DIREZIONE_FLUSSO.Automatica Then
                                If newcc.isOrizzontale Then
                                    newcc.DirezioneFlusso = E_DIREZIONE_FLUSSO.Uscente
                                End If
                            End If
                            finestra.CC = newcc
                            If finestra.ShowDialog = Windows.Forms.DialogResult.OK Then
                                Undo_Push(True)
                                Globale.ilPonte.CondizioniAlContorno.Add(newcc)
                                pLastCC = finestra.CC
                                ' Each remaining consecutive pair of points becomes its own
                                ' boundary condition, copied from the confirmed dialog result.
                                ' With four points this loop adds the segments 1–2 and 2–3, giving
                                ' three conditions in total.
                                For i = 1 To pListaPunti2.Count - 2
                                    newcc = finestra.CC.Clone
                                    newcc.PuntoA = New PonteTermicoFEM_Punto(pListaPunti2.Item(i).X, pListaPunti2.Item(i).Y)
                                    newcc.PuntoB = New PonteTermicoFEM_Punto(pListaPunti2.Item(i + 1).X, pListaPunti2.Item(i + 1).Y)

                                    Globale.ilPonte.CondizioniAlContorno.Add(newcc)
                                Next
                            End If

                        ' The drawn line replaces the U-measure endpoints of every measure segment
                        ' whose calculation line it crosses. When a selection exists, only
                        ' selected measure segments are considered.
                        Case E_EDITING.AggiungiLineaMisuraU
                            Dim haselezione As Boolean = HoSelezione()
                            If haselezione Then Selezione_TrasferisciSelezione()
                            Dim ln As New WW.Math.Geometry.Segment2D(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y,
                                                pListaPunti2.Item(1).X, pListaPunti2.Item(1).Y)

                            Dim esegui As Boolean
                            Dim ok As Boolean
                            ' Each calculation line is taken as the segment through its first two
                            ' stored points.
                            For i = 0 To Globale.ilPonte.SegmentiDiMisura.Count - 1
                                If haselezione Then
                                    If Not Globale.ilPonte.SegmentiDiMisura(i).Selezionato Then
                                        Continue For
                                    End If
                                End If

                                Dim lc As PonteTermicoFEM_Poligono = Globale.ilPonte.SegmentiDiMisura(i).LineaDiCalcolo
                                Dim linea As New WW.Math.Geometry.Segment2D(lc.Punti(0).x, lc.Punti(0).y, lc.Punti(1).x, lc.Punti(1).y)
                                If WW.Math.Geometry.Segment2D.Intersects(ln, linea) Then
                                    ' The undo snapshot is taken only before the first change, so
                                    ' one stroke is undone as a single step however many segments
                                    ' it updates.
                                    If Not esegui Then
                                        Undo_Push(True)
                                    End If
                                    esegui = True
                                    Globale.ilPonte.SegmentiDiMisura(i).PuntoA = New PonteTermicoFEM_Punto(ln.Start.X, ln.Start.Y, "P1")
                                    Globale.ilPonte.SegmentiDiMisura(i).PuntoB = New PonteTermicoFEM_Punto(ln.End.X, ln.End.Y, "P2")
                                    ok = True
                                End If
                                lc = Nothing
                            Next
                            ' If no calculation line was crossed, nothing changes and the user is
                            ' told the line must cross a psi calculation line.
                            If Not ok Then
                                MsgBox("La linea di calcolo della trasmittanza deve attraversare una linea di calcolo di psi", MsgBoxStyle.Information, My.Resources.Attenzione)
                            End If

                        ' A new calculation line is stored as a measure segment whose
                        ' LineaDiCalcolo holds the two clicked points.
                        Case E_EDITING.AggiungiLineaDiCalcolo
                            Dim newm As New PonteTermicoFEM_SegmentoDiMisura
                            newm.Nome = Globale.ilPonte.getNomeLineaDiCalcolo("")
                            newm.Tipo = E_TIPO_SEGMENTO_MISURA.LineaDiCalcolo
                            newm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y))
                            newm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(pListaPunti2.Item(1).X, pListaPunti2.Item(1).Y))

                            ' The label anchor sits one fifth of the way from the first point
                            ' toward the second.
                            Dim l1a1 As Double = Math.Sqrt((pListaPunti2.Item(0).X - pListaPunti2.Item(1).X) ^ 2 + (pListaPunti2.Item(0).Y - pListaPunti2.Item(1).Y) ^ 2)
                            l1a1 /= 5

                            Dim vettore As New WW.Math.Vector2D(pListaPunti2.Item(1).X - pListaPunti2.Item(0).X, pListaPunti2.Item(1).Y - pListaPunti2.Item(0).Y)
                            vettore.Normalize()
                            newm.PuntoA = New PonteTermicoFEM_Punto(pListaPunti2.Item(0).X + vettore.X * l1a1, pListaPunti2.Item(0).Y + vettore.Y * l1a1, "P1")
                            newm.PuntoB = New PonteTermicoFEM_Punto(pListaPunti2.Item(0).X + vettore.X * l1a1, pListaPunti2.Item(0).Y + vettore.Y * l1a1, "P2")

                            ' The two ends are offset on opposite sides along the perpendicular
                            ' (vettore.Y, −vettore.X). For points (0,0) to (1,0): length 1, anchor
                            ' (0.2,0), PuntoA (0.2,−0.05), PuntoB (0.2,0.05).
                            newm.PuntoA.x += vettore.Y * 0.05 'DEVO SPOSTARE DI 5 cm IL TESTO
                            newm.PuntoA.y += -vettore.X * 0.05
                            newm.PuntoB.x -= vettore.Y * 0.05
                            newm.PuntoB.y -= -vettore.X * 0.05

                            Undo_Push(True)
                            Globale.ilPonte.SegmentiDiMisura.Add(newm)
                            ' The new segment is added first so it can be extended by its index,
                            ' the last one, before the dialog edits it.
                            Globale.ilPonte.EstendiSegmentoDiMisura(Globale.ilPonte.SegmentiDiMisura.Count - 1)
                            Dim finestra As New frmMisura
                            finestra.Segmento = newm
                            ' Cancelling removes the segment again and discards the undo snapshot
                            ' that was just pushed, leaving the model and the undo stack as they
                            ' were.
                            If finestra.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Else
                                Globale.ilPonte.SegmentiDiMisura.Remove(newm)
                                Undo_KillLast()
                            End If
                    End Select

                    Disegna(True)

                    Albero_Aggiorna(True, True)
                    pListaPunti2.Clear()
                End If

            ' Two clicks define a mesh-refinement segment. It copies the last one added, and
            ' becomes the template for the next.
            Case E_EDITING.AggiungiInfittimento

                If e.Button = MouseButtons.Left Then
                    Edit_AggiungiPunto(X, Y)
                    If pListaPunti2.Count = 1 Then
                        Edit_AggiungiLinea(X, Y)
                    ElseIf pListaPunti2.Count = 2 Then
                        Dim newinf As PonteTermicoFEM_SegmentoInfittimento
                        newinf = pLastInf.Clone
                        Dim em As Entities.Entity = ViewportLayout1.Entities(ViewportLayout1.Entities.Count - 1)
                        newinf.PuntoA = New PonteTermicoFEM_Punto(pListaPunti2.Item(0).X, pListaPunti2.Item(0).Y)
                        newinf.PuntoB = New PonteTermicoFEM_Punto(pListaPunti2.Item(1).X, pListaPunti2.Item(1).Y)
                        em = Nothing
                        Undo_Push(True)
                        Globale.ilPonte.SegmentiInfittimento.Add(newinf)
                        pLastInf = newinf

                        Disegna(True)

                        Albero_Aggiorna(True, True)
                        pListaPunti2.Clear()
                    End If
                End If


            ' Two clicks define a path. The computed transmittance is shown with three decimals,
            ' followed by the detail text that CalcolaUDaPuntoAPunto writes into datiMisura.
            Case E_EDITING.MisuraU
                If e.Button = MouseButtons.Left Then
                    Edit_AggiungiPunto(X, Y)
                    If pListaPunti2.Count = 1 Then
                        Edit_AggiungiLinea(X, Y)
                    ElseIf pListaPunti2.Count = 2 Then

                        Dim datiMisura As String = ""
                        Dim U1 As Double = Globale.ilPonte.CalcolaUDaPuntoAPunto(pListaPunti2(0).X, pListaPunti2(0).Y, pListaPunti2(1).X, pListaPunti2(1).Y, datiMisura, False, 0, 0)
                        MsgBox(String.Format(My.Resources.Trasmittanza_U_misurata_0_W_mK, U1.ToString("N3"), " (" & datiMisura & ")"),
                                MsgBoxStyle.Information, My.Resources.Misura_la_trasmittanza)
                        Editing = E_EDITING.Seleziona
                        Disegna(True)
                    End If
                End If
            ' Left clicks add points to a distance polyline, and a right click reports the result.
            Case E_EDITING.MisuraDistanza
                If e.Button = MouseButtons.Left Then
                    Edit_AggiungiLinea(X, Y)
                    Edit_AggiungiPunto(X, Y)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    ContextMenuStrip1.Hide()
                    ' Measuring needs at least two points. The preview line is hidden and the
                    ' viewport regenerated before the message box appears.
                    If pListaPunti2.Count > 1 Then

                        Me.pLineaCostruzione.Visible = False

                        Me.ViewportLayout1.Entities.Regen()
                        Me.ViewportLayout1.Refresh()

                        Dim s As New System.Text.StringBuilder
                        Dim d As Double
                        Dim llTotale2 As Double
                        Dim angolo As Double
                        s.Clear()
                        ' Each segment length is the Euclidean distance between consecutive
                        ' points, and the lengths are summed into the total.
                        For i = 0 To pListaPunti2.Count - 2
                            d = Math.Sqrt((pListaPunti2(i).X - pListaPunti2(i + 1).X) ^ 2 + (pListaPunti2(i).Y - pListaPunti2(i + 1).Y) ^ 2)
                            s.AppendLine(String.Format(" - L{0} = {1} m", (i + 1).ToString, d.ToString("N3")))
                            llTotale2 += d
                        Next
                        ' The angle of the first segment is converted from radians to degrees. For
                        ' (0,0) to (3,4) the result is Ltot 5.000 and β=53.1°.
                        Dim v As New Devdept.Geometry.Vector2D((pListaPunti2(1).X - pListaPunti2(0).X), (pListaPunti2(1).Y - pListaPunti2(0).Y))
                        angolo = v.Angle
                        Dim risultato As String = String.Format(My.Resources.Distanza_misurata_Ltot_0_m, llTotale2.ToString("N3"))
                        ' With more than two points the individual segment lengths are listed.
                        ' With exactly two points the angle is shown instead.
                        If pListaPunti2.Count > 2 Then
                            risultato += vbCrLf
                            risultato += My.Resources.Misure_intermedie
                            risultato += vbCrLf
                            risultato += s.ToString
                        Else
                            risultato += vbCrLf
                            risultato += "β=" & (angolo * 180 / Math.PI).ToString("N1") & "°"
                        End If
                        MsgBox(risultato.ToString, MsgBoxStyle.Information, My.Resources.Misura_la_distanza)
                        Disegna(True)

                        pListaPunti2.Clear()
                    End If
                End If

        End Select
        ' The stored entity is cleared after each release that reaches the end. The early exits in
        ' selection mode keep it.
        pEntitàSelezionata = Nothing

    End Sub

End Class
