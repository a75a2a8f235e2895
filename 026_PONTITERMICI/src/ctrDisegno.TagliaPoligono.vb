' Implements drawing-control commands that edit the polygons in ilPonte.Poligoni using the clicked
' points in pListaPunti2: adding a hand-drawn polygon, inserting a vertex on edges, splitting
' polygons along a line, and giving several polygons one shared name. The target polygons come
' from selected viewport entities, whose EntityData begins with "P|" and carries a list index, or
' from the Selezionato flags. When nothing is selected, the cutting commands act on every polygon.
' The commands that change geometry call Undo_Push before the first change, then refresh the
' layers through NominaStrati, Albero_Aggiorna and Disegna. Every routine starts with On Error
' Resume Next, so a failing statement is skipped and execution carries on with the next one.
Imports System.Math
Imports WW.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Servizi
Imports LiteDB
Imports TERMOLOG.Strumenti
Imports WW.Math.Geometry
Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Members take the implicit values 0 to 4 in declaration order, so wireframe is 3 and
    ''' nonassegnati is 4.
    ''' </summary>
    Public Enum E_COSA_VISUALIZZO
        coloriReali
        coloriLambda
        coloriMu
        wireframe
        nonassegnati
    End Enum
    ''' <summary>
    ''' Builds a new polygon from the traced points in pListaPunti2, lets the user set its
    ''' properties in frmStrato, and adds it to the bridge only if the dialog returns OK.
    ''' </summary>
    Private Sub AggiungiPoligono()
        On Error Resume Next
        Dim pPonte As New PonteTermicoFEM_Poligono
        ' The code comes from PonteTermicoFEMHelper.CodiceDisponibile, evaluated against the
        ' current bridge before the polygon is added.
        pPonte.Codice = PonteTermicoFEMHelper.CodiceDisponibile(ilPonte)
        Dim diffX, diffY As Double
        ' Coordinates are rounded to 4 decimals, and a point is skipped when both coordinates lie
        ' within 0.0001 of the last point kept. For example, a raw (1.00003, 2.00004) after (1.0,
        ' 2.0) rounds to (1.0, 2.0) and is dropped. The check runs only against the previous
        ' point, so a closing point that repeats the first one is still added.
        For k = 0 To pListaPunti2.Count - 1
            If pPonte.Punti.Count > 0 Then
                diffX = Math.Abs(pPonte.Punti(pPonte.Punti.Count - 1).x - Math.Round(pListaPunti2(k).X, 4))
                If diffX < 0.0001 Then
                    diffY = Math.Abs(pPonte.Punti(pPonte.Punti.Count - 1).y - Math.Round(pListaPunti2(k).Y, 4))
                    If diffY < 0.0001 Then
                        Continue For
                    End If
                End If
            End If
            pPonte.Punti.Add(New PonteTermicoFEM_Punto(Math.Round(pListaPunti2(k).X, 4), Math.Round(pListaPunti2(k).Y, 4)))
        Next
        ' The dialog receives the polygon before it is added, so edits made in frmStrato land on
        ' pPonte itself.
        fpFrmStrato = New frmStrato

        fpFrmStrato.Poligono = pPonte
        fpFrmStrato.nomeDB = Me.NomeDB
        If fpFrmStrato.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The undo snapshot is taken before the Add, so undoing returns the list without the
            ' new polygon.
            Undo_Push(True)
            pPonte.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.DISEGNO_A_MANO
            ilPonte.Poligoni.Add(pPonte)
            Modificato = True
        End If
        ' The redraw, the tree refresh and the switch back to selection mode happen whether the
        ' dialog was confirmed or cancelled.
        Disegna(True)
        Albero_Aggiorna(True, True)
        Editing = ctrDisegno.E_EDITING.Seleziona

    End Sub
    ''' <summary>
    ''' Inserts the first clicked point as a new vertex into each polygon where getSegmento reports
    ''' a matching edge, either across all polygons or only the selected ones.
    ''' </summary>
    Public Sub TagliaSegmento(soloSuSelezione As Boolean)
        On Error Resume Next
        If soloSuSelezione Then
            ' Copies the viewport selection into the polygons' Selezionato flags, which the loop
            ' below reads.
            Selezione_TrasferisciSelezione()
        End If
        Dim isPushed As Boolean

        ' Only the first clicked point is inserted, but pListaPunti2 must hold at least two
        ' entries because index 1 is read just below.
        Dim pPoint As New Point2D(pListaPunti2(0).X, pListaPunti2(0).Y)
        Dim diffX As Double = pListaPunti2(1).X - pListaPunti2(0).X
        Dim diffY As Double = pListaPunti2(1).Y - pListaPunti2(0).Y
        Dim pIndexOfPoint As Integer
        For k = 0 To ilPonte.Poligoni.Count - 1
            If soloSuSelezione Then
                If Not ilPonte.Poligoni(k).Selezionato Then Continue For
            End If
            ' A return of -1 means no edge of polygon k matched the point, and that polygon is
            ' left unchanged.
            pIndexOfPoint = getSegmento(k, pPoint)

            If pIndexOfPoint = -1 Then Continue For
            ' isPushed ensures one undo snapshot covers all the insertions of this command, taken
            ' just before the first one.
            If Not isPushed Then
                Undo_Push(True)
                isPushed = True
            End If
            ' The vertex goes right after the returned index. For example, an index of 2 places
            ' the new point at position 3, between the old vertices 2 and 3.
            ilPonte.Poligoni(k).Punti.Insert(pIndexOfPoint + 1, New PonteTermicoFEM_Punto(pListaPunti2(0).X, pListaPunti2(0).Y))
        Next
    End Sub
    ''' <summary>
    ''' Splits polygons along the line through the two clicked points, letting each polygon's
    ''' TagliaLungoSegmento produce the pieces that replace it.
    ''' </summary>
    Private Sub TagliaPoligono()
        On Error Resume Next
        Dim indice As Integer
        Dim pPone As PonteTermicoFEM_Poligono
        Dim pElenco As New List(Of PonteTermicoFEM_Poligono)
        Dim suTutti As Boolean
        ' Gathers the selected polygons from the viewport entities. Select Case True runs the
        ' first Case whose prefix matches, and only "P|" has a body, so entities with the other
        ' prefixes are passed over.
        For Each pEntityInCollection As devDept.Eyeshot.Entities.Entity In ViewportLayout1.Entities
            If pEntityInCollection.Selected Then
                Select Case True
                    Case pEntityInCollection.EntityData.ToString.StartsWith("I|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("C|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("P|")
                        ' The third "|"-separated field is the polygon's index in
                        ' ilPonte.Poligoni. For example, "P|x|3" selects Poligoni(3), and the
                        ' string is converted to Integer implicitly.
                        indice = pEntityInCollection.EntityData.ToString.Split("|"c)(2)
                        pPone = ilPonte.Poligoni(indice)
                        pElenco.Add(pPone)
                    Case pEntityInCollection.EntityData.ToString.StartsWith("W|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("E|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("M|")
                End Select
            End If
        Next
        ' An empty selection widens the command to every polygon, so the else-branch message
        ' appears only when the bridge has no polygons at all.
        If pElenco.Count = 0 Then
            'l'utente non ha selezionato nulla
            suTutti = True
            For i As Integer = 0 To ilPonte.Poligoni.Count - 1
                pElenco.Add(ilPonte.Poligoni(i))
            Next
        End If

        If pElenco.Count > 0 Then
            Dim listaTagli As New List(Of PonteTermicoFEM_Poligono)
            Dim listaNuoviPoligoni As New List(Of PonteTermicoFEM_Poligono)
            Dim listaDaRimuovere As New List(Of PonteTermicoFEM_Poligono)
            ' Both end points are rounded to 5 decimals, and these rounded values are what get
            ' passed to the cut.
            Dim pPuntoInizio As New Point2D(Math.Round(pListaPunti2(0).X, 5), Math.Round(pListaPunti2(0).Y, 5))
            Dim pPuntoFine As New Point2D(Math.Round(pListaPunti2(1).X, 5), Math.Round(pListaPunti2(1).Y, 5))
            ' If the two points lie less than 0.0001 apart, they define no usable line, so a
            ' message is shown and nothing changes.
            If (pPuntoInizio - pPuntoFine).GetLength < 0.0001 Then
                MsgBox(My.Resources.Resources.String16, MsgBoxStyle.Information, My.Resources.Attenzione)
            Else
                Undo_Push(True)
                For k As Integer = 0 To pElenco.Count - 1
                    ' Any pieces found in listaTagli after the call are queued as replacements,
                    ' and the polygon that produced them is queued for removal.
                    pElenco(k).TagliaLungoSegmento(pPuntoInizio.X, pPuntoInizio.Y, pPuntoFine.X, pPuntoFine.Y, listaTagli)
                    If listaTagli.Count > 0 Then
                        listaNuoviPoligoni.AddRange(listaTagli.ToArray)
                        listaDaRimuovere.Add(pElenco(k))
                    End If
                Next
                ' The list changes only if at least one piece was produced. Old polygons are
                ' removed before the pieces are appended, and the layers are renamed afterwards.
                If listaNuoviPoligoni.Count > 0 Then
                    For k = 0 To listaDaRimuovere.Count - 1
                        ilPonte.Poligoni.Remove(listaDaRimuovere(k))
                    Next
                    ilPonte.Poligoni.AddRange(listaNuoviPoligoni.ToArray)
                    PonteTermicoFEMHelper.NominaStrati(ilPonte, False)
                    Albero_Aggiorna(True, True)
                End If
                ' Disegna runs after every valid cut, including one that produced no pieces,
                ' because Undo_Push has already run by then.
                Disegna(True)
            End If

        Else
            MsgBox(My.Resources.Devi_selezionare_almeno_un_pol, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Splits polygons with the two half-planes described by frmTaglia, PoligonoDiTaglio and
    ''' PoligonoDiTaglioRiflesso. Each polygon is replaced by its parts in the two halves.
    ''' </summary>
    Private Sub TagliaPoligono(subitoX As Boolean, subitoY As Boolean)
        On Error Resume Next
        Dim indice As Integer
        Dim pPone As PonteTermicoFEM_Poligono
        Dim pElenco As New List(Of PonteTermicoFEM_Poligono)
        Dim suTutti As devDept.Eyeshot.booleanFailureType
        For Each pEntityInCollection As devDept.Eyeshot.Entities.Entity In ViewportLayout1.Entities
            If pEntityInCollection.Selected Then
                Select Case True
                    Case pEntityInCollection.EntityData.ToString.StartsWith("I|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("C|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("P|")
                        indice = pEntityInCollection.EntityData.ToString.Split("|"c)(2)
                        pPone = ilPonte.Poligoni(indice)
                        pElenco.Add(pPone)
                    Case pEntityInCollection.EntityData.ToString.StartsWith("W|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("E|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("M|")
                End Select
            End If
        Next
        If pElenco.Count = 0 Then
            'l'utente non ha selezionato nulla
            suTutti = True
            For i As Integer = 0 To ilPonte.Poligoni.Count - 1
                pElenco.Add(ilPonte.Poligoni(i))
            Next
        End If

        If pElenco.Count > 0 Then


            ' The form receives the first clicked point, rounded to 5 decimals, as the point the
            ' cut is referenced to.
            Dim f As New frmTaglia

            f.Punto = New Point2D(Math.Round(pListaPunti2(0).X, 5), Math.Round(pListaPunti2(0).Y, 5))
            ' The label tells the user whether the command will act on every polygon or only on
            ' the selected ones.
            If suTutti Then
                f.Label5.Text = My.Resources.Resources.Il_comando_agirà_su_tutti_i_po
            Else
                f.Label5.Text = My.Resources.Resources.Il_comando_agirà_solo_sui_poli
            End If
            ' VB evaluates Or and OrElse at the same precedence, left to right. So if either
            ' subitoX or subitoY is set, ShowDialog is never called and the cut proceeds straight
            ' away.
            If subitoX Or subitoY OrElse f.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim listaPoligoniTaglio As New List(Of Polygon2D)
                Dim listaPoligoniUno As New List(Of Polygon2D)
                If subitoX Then
                    ' The cut type and a distance of 0 are set through the frmTaglia type name,
                    ' not through the instance f. If both flags are set, the vertical assignment
                    ' runs last and wins.
                    frmTaglia.Tipo = frmTaglia.E_TIPO_TAGLIO.TAGLIO_ORIZZONTALE
                    frmTaglia.Distanza = 0
                End If
                If subitoY Then
                    frmTaglia.Tipo = frmTaglia.E_TIPO_TAGLIO.TAGLIO_VERTICALE
                    frmTaglia.Distanza = 0
                End If
                Dim listaIntersezione As List(Of Polygon2D) = Nothing
                Dim listaAppoggioStrati As New List(Of PonteTermicoFEM_Poligono)

                Undo_Push(True)
                For k As Integer = 0 To pElenco.Count - 1
                    listaPoligoniTaglio.Clear()
                    ' The first pass intersects the polygon with the primary cutting polygon. The
                    ' second pass below repeats this with the mirrored one, so together the two
                    ' passes cover both sides of the line.
                    listaPoligoniTaglio.Add(f.PoligonoDiTaglio)
                    listaPoligoniUno.Clear()
                    listaPoligoniUno.Add(pElenco(k).getPoligono(False, False, 4))
                    If Not listaIntersezione Is Nothing Then listaIntersezione.Clear()
                    ' GetIntersection may return several pieces for a single polygon, and each
                    ' piece becomes a separate new polygon.
                    listaIntersezione = Polygon2D.GetIntersection(listaPoligoniTaglio, listaPoligoniUno)
                    If Not listaIntersezione Is Nothing Then
                        If listaIntersezione.Count > 0 Then
                            For k2 As Integer = 0 To listaIntersezione.Count - 1
                                ' Each piece starts as a Clone of the source polygon and receives
                                ' a fresh GUID, so the pieces stay distinct from each other and
                                ' from the original. Only the vertex list is then replaced.
                                Dim pPonteLocale As PonteTermicoFEM_Poligono = pElenco(k).Clone
                                pPonteLocale.GUID = Guid.NewGuid.ToString
                                pPonteLocale.Punti.Clear()
                                For k3 As Integer = 0 To listaIntersezione(k2).Count - 1
                                    pPonteLocale.Punti.Add(New PonteTermicoFEM_Punto(listaIntersezione(k2)(k3).X, listaIntersezione(k2)(k3).Y))
                                Next
                                ' A piece is kept only if it has at least 3 vertices and a
                                ' positive area, which drops degenerate slivers.
                                If pPonteLocale.Punti.Count >= 3 Then
                                    If pPonteLocale.getPoligono(False, False, 4).GetArea > 0 Then
                                        listaAppoggioStrati.Add(pPonteLocale)
                                    End If
                                End If


                            Next
                        End If
                    End If

                    listaPoligoniTaglio.Clear()
                    listaPoligoniTaglio.Add(f.PoligonoDiTaglioRiflesso)
                    If Not listaIntersezione Is Nothing Then listaIntersezione.Clear()
                    listaIntersezione = Polygon2D.GetIntersection(listaPoligoniTaglio, listaPoligoniUno)
                    If Not listaIntersezione Is Nothing Then
                        If listaIntersezione.Count > 0 Then
                            For k2 As Integer = 0 To listaIntersezione.Count - 1
                                Dim pPonteLocale As PonteTermicoFEM_Poligono = pElenco(k).Clone
                                pPonteLocale.GUID = Guid.NewGuid.ToString
                                pPonteLocale.Punti.Clear()
                                For k3 As Integer = 0 To listaIntersezione(k2).Count - 1
                                    pPonteLocale.Punti.Add(New PonteTermicoFEM_Punto(listaIntersezione(k2)(k3).X, listaIntersezione(k2)(k3).Y))
                                Next
                                If pPonteLocale.Punti.Count >= 3 Then
                                    If pPonteLocale.getPoligono(False, False, 4).GetArea > 0 Then
                                        listaAppoggioStrati.Add(pPonteLocale)
                                    End If
                                End If


                            Next
                        End If
                    End If
                Next

                ' Every polygon in the working list is removed, including uncut ones. A polygon
                ' that lies wholly on one side comes back as its single intersection piece.
                For k = 0 To pElenco.Count - 1
                    ilPonte.Poligoni.Remove(pElenco(k))
                Next
                ilPonte.Poligoni.AddRange(listaAppoggioStrati.ToArray)
                PonteTermicoFEMHelper.NominaStrati(ilPonte, False)
                Albero_Aggiorna(True, True)

                Disegna(True)
            End If

        Else
            MsgBox(My.Resources.Devi_selezionare_almeno_un_pol, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    ''' <summary>
    ''' Line split that builds its own two half-plane rectangles from the clicked points instead of
    ''' asking frmTaglia, then replaces each polygon with its pieces exactly as the overload above
    ''' does.
    ''' </summary>
    Private Sub TagliaPoligonoOld()
        On Error Resume Next
        Dim indice As Integer
        Dim pPone As PonteTermicoFEM_Poligono
        Dim pElenco As New List(Of PonteTermicoFEM_Poligono)
        Dim suTutti As Boolean
        For Each pEntityInCollection As devDept.Eyeshot.Entities.Entity In ViewportLayout1.Entities
            If pEntityInCollection.Selected Then
                Select Case True
                    Case pEntityInCollection.EntityData.ToString.StartsWith("I|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("C|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("P|")
                        indice = pEntityInCollection.EntityData.ToString.Split("|"c)(2)
                        pPone = ilPonte.Poligoni(indice)
                        pElenco.Add(pPone)
                    Case pEntityInCollection.EntityData.ToString.StartsWith("W|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("E|")
                    Case pEntityInCollection.EntityData.ToString.StartsWith("M|")
                End Select
            End If
        Next
        If pElenco.Count = 0 Then
            'l'utente non ha selezionato nulla
            suTutti = True
            For i As Integer = 0 To ilPonte.Poligoni.Count - 1
                pElenco.Add(ilPonte.Poligoni(i))
            Next
        End If

        If pElenco.Count > 0 Then

            Dim listaPoligoniTaglio As New List(Of Polygon2D)
            Dim listaPoligoniUno As New List(Of Polygon2D)
            Dim listaIntersezione As List(Of Polygon2D) = Nothing
            Dim listaAppoggioStrati As New List(Of PonteTermicoFEM_Poligono)

            Undo_Push(True)
            Dim pPoligonoTaglio As Polygon2D = New Polygon2D


            ' With a blade width of 0, the rectangles share the clicked line as their common edge.
            ' The 1000 is both how far the line is extended past each point and how deep each
            ' rectangle reaches sideways, so the polygons are expected to lie within that band.
            Dim larghezzaLama As Double = 0
            Dim distanzaDaNoTagliare As Double = 1000
            Dim pPtp As Point2D
            Dim pPbp As Point2D
            ' The direction is rounded to 8 decimals and then normalized. vRot is that unit
            ' direction turned a quarter-turn clockwise, from (x, y) to (y, -x).
            Dim vUnitario As New Vector2D(Math.Round(pListaPunti2(1).X - pListaPunti2(0).X, 8), Math.Round(pListaPunti2(1).Y - pListaPunti2(0).Y, 8))
            vUnitario.Normalize()
            Dim vRot As Vector2D
            vRot = New Vector2D(vUnitario.Y, -vUnitario.X)
            pPtp = New Point2D(Math.Round(pListaPunti2(0).X, 5) + larghezzaLama * vRot.X, Math.Round(pListaPunti2(0).Y, 5) + larghezzaLama * vRot.Y)
            pPtp = Point2D.Add(pPtp, vUnitario * -1000)
            pPbp = New Point2D(Math.Round(pListaPunti2(1).X, 5) + larghezzaLama * vRot.X, Math.Round(pListaPunti2(1).Y, 5) + larghezzaLama * vRot.Y)
            pPbp = Point2D.Add(pPbp, vUnitario * 1000)
            ' For example, clicks at (0,0) and (2,0) give a direction of (1,0) and vRot of (0,-1).
            ' The cutter is then (-1000,0), (-1000,-1000), (1002,-1000), (1002,0), which is
            ' counter-clockwise, so its area is positive and it is not reversed.
            pPoligonoTaglio.Add(New Point2D(pPtp.X, pPtp.Y))
            pPoligonoTaglio.Add(New Point2D(pPtp.X + distanzaDaNoTagliare * vRot.X, pPtp.Y + distanzaDaNoTagliare * vRot.Y))
            pPoligonoTaglio.Add(New Point2D(pPbp.X + distanzaDaNoTagliare * vRot.X, pPbp.Y + distanzaDaNoTagliare * vRot.Y))
            pPoligonoTaglio.Add(New Point2D(pPbp.X, pPbp.Y))
            ' GetArea is signed, so a negative value means clockwise order. Reversing makes both
            ' cutters counter-clockwise before the intersection.
            If pPoligonoTaglio.GetArea < 0 Then
                pPoligonoTaglio.Reverse()
            End If
            ' The mirrored rectangle covers the other side of the line. In the example above it is
            ' (-1000,0), (-1000,1000), (1002,1000), (1002,0), which is clockwise and so gets
            ' reversed by the check below.
            Dim pPoligonoTaglioRiflesso As New Polygon2D
            pPoligonoTaglioRiflesso.Add(New Point2D(pPtp.X, pPtp.Y))
            pPoligonoTaglioRiflesso.Add(New Point2D(pPtp.X - distanzaDaNoTagliare * vRot.X, pPtp.Y - distanzaDaNoTagliare * vRot.Y))
            pPoligonoTaglioRiflesso.Add(New Point2D(pPbp.X - distanzaDaNoTagliare * vRot.X, pPbp.Y - distanzaDaNoTagliare * vRot.Y))
            pPoligonoTaglioRiflesso.Add(New Point2D(pPbp.X, pPbp.Y))
            If pPoligonoTaglioRiflesso.GetArea < 0 Then
                pPoligonoTaglioRiflesso.Reverse()
            End If

            ' Each polygon is intersected with both rectangles. Pieces with at least 3 vertices
            ' and positive area become clones with fresh GUIDs.
            For k As Integer = 0 To pElenco.Count - 1
                listaPoligoniTaglio.Clear()
                listaPoligoniTaglio.Add(pPoligonoTaglio)
                listaPoligoniUno.Clear()
                listaPoligoniUno.Add(pElenco(k).getPoligono(False, False, 4))
                If Not listaIntersezione Is Nothing Then listaIntersezione.Clear()
                listaIntersezione = Polygon2D.GetIntersection(listaPoligoniTaglio, listaPoligoniUno)
                If Not listaIntersezione Is Nothing Then
                    If listaIntersezione.Count > 0 Then
                        For k2 As Integer = 0 To listaIntersezione.Count - 1
                            Dim pPonteLocale As PonteTermicoFEM_Poligono = pElenco(k).Clone
                            pPonteLocale.GUID = Guid.NewGuid.ToString
                            pPonteLocale.Punti.Clear()
                            For k3 As Integer = 0 To listaIntersezione(k2).Count - 1
                                pPonteLocale.Punti.Add(New PonteTermicoFEM_Punto(listaIntersezione(k2)(k3).X, listaIntersezione(k2)(k3).Y))
                            Next
                            If pPonteLocale.Punti.Count >= 3 Then
                                If pPonteLocale.getPoligono(False, False, 4).GetArea > 0 Then
                                    listaAppoggioStrati.Add(pPonteLocale)
                                End If
                            End If


                        Next
                    End If
                End If

                listaPoligoniTaglio.Clear()
                listaPoligoniTaglio.Add(pPoligonoTaglioRiflesso)
                If Not listaIntersezione Is Nothing Then listaIntersezione.Clear()
                listaIntersezione = Polygon2D.GetIntersection(listaPoligoniTaglio, listaPoligoniUno)
                If Not listaIntersezione Is Nothing Then
                    If listaIntersezione.Count > 0 Then
                        For k2 As Integer = 0 To listaIntersezione.Count - 1
                            Dim pPonteLocale As PonteTermicoFEM_Poligono = pElenco(k).Clone
                            pPonteLocale.GUID = Guid.NewGuid.ToString
                            pPonteLocale.Punti.Clear()
                            For k3 As Integer = 0 To listaIntersezione(k2).Count - 1
                                pPonteLocale.Punti.Add(New PonteTermicoFEM_Punto(listaIntersezione(k2)(k3).X, listaIntersezione(k2)(k3).Y))
                            Next
                            If pPonteLocale.Punti.Count >= 3 Then
                                If pPonteLocale.getPoligono(False, False, 4).GetArea > 0 Then
                                    listaAppoggioStrati.Add(pPonteLocale)
                                End If
                            End If


                        Next
                    End If
                End If
            Next

            ' All originals are removed and all kept pieces appended, and then layers, tree and
            ' drawing are refreshed.
            For k = 0 To pElenco.Count - 1
                ilPonte.Poligoni.Remove(pElenco(k))
            Next
            ilPonte.Poligoni.AddRange(listaAppoggioStrati.ToArray)
            PonteTermicoFEMHelper.NominaStrati(ilPonte, False)
            Albero_Aggiorna(True, True)

            Disegna(True)
        Else
            MsgBox(My.Resources.Devi_selezionare_almeno_un_pol, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Gives every selected polygon one shared name chosen in frmNome. At least two polygons must
    ''' be selected.
    ''' </summary>
    Private Sub poligoni_Raggruppa()
        On Error Resume Next
        ' Syncs the Selezionato flags with the viewport before counting.
        Selezione_TrasferisciSelezione()
        Dim nome As String = ""
        Dim cc As Integer
        For i As Integer = 0 To ilPonte.Poligoni.Count - 1
            If ilPonte.Poligoni(i).Selezionato Then
                ' The first selected polygon, in list order, supplies the name proposed in the
                ' dialog.
                If nome = "" Then
                    nome = ilPonte.Poligoni(i).Nome
                End If
                cc += 1
            End If
        Next

        If cc > 1 Then
            Dim f As New frmNome
            f.Nome = nome
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                nome = f.Nome
                For i As Integer = 0 To ilPonte.Poligoni.Count - 1
                    If ilPonte.Poligoni(i).Selezionato Then
                        ' Every selected polygon receives the same name, including the one that
                        ' supplied the default.
                        ilPonte.Poligoni(i).Nome = nome
                    End If
                Next

            End If
            ' The tree is refreshed even when the dialog is cancelled.
            Albero_Aggiorna(False, True)
        Else


            MsgBox("Devi selezionare almeno due poligoni", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If


    End Sub
    ''' <summary>
    ''' Delegate signatures for the control's events. CambiatoModoEventHandler passes the new
    ''' E_EDITING mode, and CalcolaEventHandler takes no arguments.
    ''' </summary>
    Public Delegate Sub AnalizzaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub CalcolaEventHandler()
    Public Delegate Sub CambiatoModoEventHandler(ByVal modoEdit As E_EDITING)
    Public Delegate Sub ChiediOpzioniEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Editing modes for the control. AggiungiPoligono, for example, returns to Seleziona when it
    ''' finishes.
    ''' </summary>
    Public Enum E_EDITING As Integer
        Seleziona
        TrascinaCallOut
        AggiungiCallout
        AggiungiCommento
        MisuraDistanza
        MisuraU
        AggiungiCondizioneAlContorno
        AggiungiInfittimento
        AggiungiLineaDiCalcolo
        AggiungiLineaMisuraU
        Poligono
        Polilinea
        TagliaPoligono
        TagliaPoligonoDuePunti
        TagliaSegmento

        RuotaPerPunto
        TraslaPerPunto
        IncollaPoligoni
        SpostaPunto
        Estendi
        Cliccapunto
        InserisciOpaca
        SPECCHIA_X
        SPECCHIA_Y
        SPECCHIA_QUARANTACINQUE
        SPECCHIA_MENOQUARANTACINQUE
        SPECCHIA_GENERICO
        ScegliPuntoPoligono
        disegnaRettangolo
        disegnaT
        disegnaL
        disegnaU
        disegnaCerchio
        ''' <summary>
        ''' The implicit members count up from Seleziona = 0, so LineaCostruzione is 33. The
        ''' explicit Snap = 34 therefore continues the sequence without a gap or a clash.
        ''' </summary>
        LineaCostruzione
        ' named by the drawing's mouse handlers (ctrDisegno.MouseDown, ctrDisegno.Disegna)
        Snap = 34
        ''' <summary>
        ''' The four Riga values are 35 to 38, and each one lines up with the Move_Attaco value
        ''' exactly four above it: R1 is 35 and 39, through R4 at 38 and 42.
        ''' </summary>
        RigaR1 = 35
        RigaR2 = 36
        RigaR3 = 37
        RigaR4 = 38
        Move_AttacoRigaR1 = 39
        Move_AttacoRigaR2 = 40
        Move_AttacoRigaR3 = 41
        Move_AttacoRigaR4 = 42
        RigaMisura = 43
        Nessuno = 44
    End Enum

End Class
