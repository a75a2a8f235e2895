' Editing commands for the current level of pEdificio: cutting planar structures along a segment,
' merging selected areas into the first selected one, subtracting a drawn area from a selected
' structure, and joining perimeter walls. The polygon work uses the WW.Math Polygon2D boolean
' operations (GetIntersection, GetUnion, GetDifference), and each result is written back into a
' structure's Grafica.Punti as PointF. After any such rewrite of a structure whose isCopertura is
' true, CopertureAggiornaPunti3D rebuilds its 3D points from the plane of its mesh. Most edits
' call Undo_Push before changing anything, and the merge and subtract commands call
' Aggiorna(False) afterwards.
Option Strict Off

Imports TERMOLOG.Utility
Imports TERMOLOG.IG.Utilities
Imports TERMOLOG.UnitàMisura
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports System
Imports System.Math
Imports System.Globalization.CultureInfo
Imports System.Globalization.NumberFormatInfo
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports WW.Math

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region "Modifica: Poligono"

#End Region

#Region "Modifica: Parete spezza al primo clic al secondo unisce"

    ''' <summary>
    ''' Cuts every unlocked, visible planar structure that the segment crosses into the pieces on
    ''' either side of the segment's line, and splits any linear structure crossed along the way at
    ''' the crossing point. Each pass of the outer loop handles at most one planar structure.
    ''' Structures already handled are remembered by GUID in guidToSkip, so a later pass moves on to
    ''' the next crossing.
    ''' </summary>
    Public Sub Modifica_Poligono_TagliaLungoSegmento(X1 As Single, Y1 As Single, X2 As Single, Y2 As Single)
        ' Errors are ignored one statement at a time, so a failing geometry call leaves the
        ' variables it would have set unchanged, and execution goes on.
        On Error Resume Next

        Dim livello As Integer = Livelli_LivelloCorrente()
        Dim indice As Integer
        Dim poligoni As New List(Of Geometry.Polygon2D)
        Dim guidToSkip As New List(Of String)
        Dim primo As Boolean = True
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the long scan. Both exits from the method
        ' restore the arrow.
        Application.DoEvents()
        Dim poligono As Geometry.Polygon2D
        Dim strutturaCorrente As Struttura
        Dim strutturaPrimaEliminata As Struttura
        Dim strutturaSecondaEliminata As Struttura
        Dim poligonoPrimaCreata As Geometry.Polygon2D
        Dim segmento As New Geometry.Segment2D(X1, Y1, X2, Y2)
        Dim segmentoStr As Geometry.Segment2D
        Dim layer As String

        Dim passaggio = 1

        ' The loop ends when a scan finds no planar structure left to cut, or after 1000 passes.
        Do
            poligoni.Clear()

            strutturaPrimaEliminata = Nothing
            strutturaSecondaEliminata = Nothing

            For indice = 0 To pEdificio.Livelli(livello).Strutture.Count - 1

                strutturaCorrente = pEdificio.Livelli(livello).Strutture(indice)

                ' Skips originals already cut, their copies, extra pieces and linear structures
                ' already split.
                If guidToSkip.Contains(strutturaCorrente.GUID) Then
                    Continue For
                End If

                If strutturaCorrente.Grafica.Bloccato Then
                    Continue For
                End If

                layer = strutturaCorrente.getLayer
                If Not pEdificio.Layers.LayerVisibile(layer) Then
                    Continue For
                End If
                If pEdificio.Layers.LayerBloccato(layer) Then
                    Continue For
                End If

                If strutturaCorrente.isBidimensionale Then

                    poligono = strutturaCorrente.Grafica.GetPoligono(0, 0)
                    ' The first vertex is appended to close the ring, so the edge loop below also
                    ' tests the closing edge from the last vertex back to the first.
                    poligono.Add(poligono(0))

                    For j = 0 To poligono.Count - 2
                        segmentoStr = New Geometry.Segment2D(poligono(j).X, poligono(j).Y, poligono(j + 1).X, poligono(j + 1).Y)
                        ' A planar structure counts only if the segment crosses one of its edges.
                        ' A segment lying wholly inside the polygon does not select it.
                        If Geometry.Segment2D.Intersects(segmento, segmentoStr) Then
                            strutturaPrimaEliminata = pEdificio.Livelli(livello).Strutture(indice)
                            strutturaSecondaEliminata = strutturaPrimaEliminata.Copia
                            strutturaSecondaEliminata.GUID = System.Guid.NewGuid.ToString ' Non dovra coincidere la guid, altrimenti mi cancella anche il primo

                            poligoni.Add(strutturaPrimaEliminata.Grafica.GetPoligono(0, 0))

                            ' The scan stops at the first crossing edge. Once a planar structure
                            ' is found, the outer For is also left at 93, so structures later in
                            ' the list wait for the next pass.
                            Exit For
                        End If
                    Next

                    If strutturaPrimaEliminata IsNot Nothing Then
                        Exit For
                    End If

                ElseIf strutturaCorrente.isLineare Then

                    ' A linear structure is tested as the single segment from its first point to
                    ' its second.
                    segmentoStr = New Geometry.Segment2D(strutturaCorrente.Grafica.Punti(0).X, strutturaCorrente.Grafica.Punti(0).Y, strutturaCorrente.Grafica.Punti(1).X, strutturaCorrente.Grafica.Punti(1).Y)

                    If Geometry.Segment2D.Intersects(segmento, segmentoStr) Then
                        ' Only t(0) is read. It is the parameter of the first crossing along the
                        ' cutting segment.
                        Dim t() As Double = New Double(10) {}
                        Dim u() As Double = New Double(10) {}
                        Geometry.Segment2D.GetIntersectionParameters(segmento, segmentoStr, t, u)
                        ' For example, with a cut from (0,0) to (10,0) and t(0) = 0.3, the wall is
                        ' split at (3,0).
                        Dim puntoString As Point2D = segmento.Start + t(0) * segmento.GetDelta
                        Modifica_Pareti_Spezza_PareteAtP(puntoString.X, puntoString.Y, pEdificio.Livelli(livello).Strutture(indice), False, False)

                        ' The wall's GUID is recorded so later passes do not split it again at the
                        ' same crossing.
                        guidToSkip.Add(strutturaCorrente.GUID)
                    End If
                    Continue For
                End If
                strutturaCorrente = Nothing
            Next

            ' When no planar structure is crossed, the method returns, so the pass cap matters
            ' only while cuts keep being found.
            If strutturaPrimaEliminata Is Nothing Then
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If

            ' The copy's GUID is skipped too, because the copy is appended to the level at 267 and
            ' the next pass would otherwise see it.
            guidToSkip.Add(strutturaPrimaEliminata.GUID)
            guidToSkip.Add(strutturaSecondaEliminata.GUID)

            If poligoni.Count > 0 Then

                Dim totPoligoniPrima As New List(Of Geometry.Polygon2D)
                Dim totPoligoniDopo As New List(Of Geometry.Polygon2D)
                Dim totPoligoniRisultatoLettura As New List(Of Geometry.Polygon2D)
                Dim risultatoLetturaPoligoni As List(Of Geometry.Polygon2D) = Nothing

                Dim poligonoDrawing As Geometry.Polygon2D
                ' This is both how far the clip rectangles extend past each end of the segment and
                ' how wide they reach to each side. Only the parts of a polygon within that reach
                ' are kept.
                Dim poligonoLum As Double = 1000

                ' Undo is pushed once, on the first pass that finds a planar structure to cut.
                If primo Then
                    Undo_Push(True)
                    primo = False
                End If

                poligonoDrawing = New Geometry.Polygon2D

                Dim alfa As Double
                Dim pStart As Point2D
                Dim pEnd As Point2D

                Dim vettore As New Vector2D(Math.Round(X2 - X1, 8), Math.Round(Y2 - Y1, 8))
                vettore.Normalize()
                ' vettore2 is the unit direction turned by minus 90 degrees: direction (1,0) gives
                ' (0,-1).
                Dim vettore2 As New Vector2D(vettore.Y, -vettore.X)

                ' alfa keeps its default of 0, so the rectangle corners start at the rounded
                ' segment ends.
                pStart = New Point2D(Math.Round(X1, 5) + alfa * vettore2.X, Math.Round(Y1, 5) + alfa * vettore2.Y)
                ' With a cut from (0,0) to (10,0), pStart becomes (-1000,0) and pEnd becomes
                ' (1010,0).
                pStart = Point2D.Add(pStart, vettore * -poligonoLum)
                pEnd = New Point2D(Math.Round(X2, 5) + alfa * vettore2.X, Math.Round(Y2, 5) + alfa * vettore2.Y)
                pEnd = Point2D.Add(pEnd, vettore * poligonoLum)

                ' In that example this rectangle is (-1000,0), (-1000,-1000), (1010,-1000),
                ' (1010,0), the side below the line. poligonoDrawing2 is its mirror above the
                ' line.
                poligonoDrawing.Add(New Point2D(pStart.X, pStart.Y))
                poligonoDrawing.Add(New Point2D(pStart.X + poligonoLum * vettore2.X, pStart.Y + poligonoLum * vettore2.Y))
                poligonoDrawing.Add(New Point2D(pEnd.X + poligonoLum * vettore2.X, pEnd.Y + poligonoLum * vettore2.Y))
                poligonoDrawing.Add(New Point2D(pEnd.X, pEnd.Y))

                ' Both rectangles are given positive signed area, the same orientation the kept
                ' pieces must have at 190.
                If poligonoDrawing.GetArea < 0 Then poligonoDrawing.Reverse()

                Dim poligonoDrawing2 As New Geometry.Polygon2D

                poligonoDrawing2.Add(New Point2D(pStart.X, pStart.Y))
                poligonoDrawing2.Add(New Point2D(pStart.X - poligonoLum * vettore2.X, pStart.Y - poligonoLum * vettore2.Y))
                poligonoDrawing2.Add(New Point2D(pEnd.X - poligonoLum * vettore2.X, pEnd.Y - poligonoLum * vettore2.Y))
                poligonoDrawing2.Add(New Point2D(pEnd.X, pEnd.Y))

                If poligonoDrawing2.GetArea < 0 Then poligonoDrawing2.Reverse()

                ' Intersecting the polygon with each half-side rectangle in turn yields the pieces
                ' on each side. All pieces from both sides collect in totPoligoniRisultatoLettura.
                For i As Integer = 0 To poligoni.Count - 1
                    totPoligoniPrima.Clear()
                    totPoligoniPrima.Add((poligonoDrawing))

                    totPoligoniDopo.Clear()
                    totPoligoniDopo.Add(poligoni(i))

                    If risultatoLetturaPoligoni IsNot Nothing Then
                        risultatoLetturaPoligoni.Clear()
                    End If
                    risultatoLetturaPoligoni = WW.Math.Geometry.Polygon2D.GetIntersection(totPoligoniPrima, totPoligoniDopo)

                    If risultatoLetturaPoligoni IsNot Nothing AndAlso risultatoLetturaPoligoni.Count > 0 Then

                        For j As Integer = 0 To risultatoLetturaPoligoni.Count - 1

                            poligonoPrimaCreata = New Geometry.Polygon2D

                            For k As Integer = 0 To risultatoLetturaPoligoni(j).Count - 1
                                poligonoPrimaCreata.Add(New Point2D(risultatoLetturaPoligoni(j)(k).X, risultatoLetturaPoligoni(j)(k).Y))
                            Next

                            ' Pieces with fewer than three vertices, or with zero or negative
                            ' signed area, are discarded.
                            If poligonoPrimaCreata.Count >= 3 AndAlso poligonoPrimaCreata.GetArea > 0 Then
                                totPoligoniRisultatoLettura.Add(poligonoPrimaCreata)
                            End If
                        Next
                    End If

                    totPoligoniPrima.Clear()
                    totPoligoniPrima.Add((poligonoDrawing2))

                    If risultatoLetturaPoligoni IsNot Nothing Then
                        risultatoLetturaPoligoni.Clear()
                    End If
                    risultatoLetturaPoligoni = WW.Math.Geometry.Polygon2D.GetIntersection(totPoligoniPrima, totPoligoniDopo)

                    If risultatoLetturaPoligoni IsNot Nothing AndAlso risultatoLetturaPoligoni.Count > 0 Then

                        For j As Integer = 0 To risultatoLetturaPoligoni.Count - 1

                            poligonoPrimaCreata = New Geometry.Polygon2D

                            For k As Integer = 0 To risultatoLetturaPoligoni(j).Count - 1
                                poligonoPrimaCreata.Add(New Point2D(risultatoLetturaPoligoni(j)(k).X, risultatoLetturaPoligoni(j)(k).Y))
                            Next

                            If poligonoPrimaCreata.Count >= 3 AndAlso poligonoPrimaCreata.GetArea > 0 Then
                                totPoligoniRisultatoLettura.Add(poligonoPrimaCreata) ' Aggiungo uno sul totale
                            End If
                        Next
                    End If
                Next

                ' The copy is emptied so it only holds the second piece. If there are fewer than
                ' two pieces, it stays empty and is not added at 267.
                strutturaSecondaEliminata.Grafica.Punti.Clear()

                ' The first piece is written back into the original, the second into the copy and
                ' each further piece into a new copy added to the level. With fewer than two pieces
                ' the original is kept whole.
                If totPoligoniRisultatoLettura.Count >= 2 Then
                    strutturaPrimaEliminata.Grafica.Punti.Clear()

                    For i = 0 To totPoligoniRisultatoLettura.Count - 1
                        If i = 0 Then ' Prima struttura
                            For j = 0 To totPoligoniRisultatoLettura(i).Count - 1
                                strutturaPrimaEliminata.Grafica.Punti.Add(New PointF(totPoligoniRisultatoLettura(i)(j).X, totPoligoniRisultatoLettura(i)(j).Y))
                            Next
                            ' The 2D points have just been replaced while the old 3D points still
                            ' exist. CopertureAggiornaPunti3D needs those old 3D points to find
                            ' the plane.
                            If strutturaPrimaEliminata.isCopertura Then
                                CopertureAggiornaPunti3D(strutturaPrimaEliminata)
                            End If
                        ElseIf i = 1 Then ' Seconda struttura
                            For j = 0 To totPoligoniRisultatoLettura(i).Count - 1
                                strutturaSecondaEliminata.Grafica.Punti.Add(New PointF(totPoligoniRisultatoLettura(i)(j).X, totPoligoniRisultatoLettura(i)(j).Y))
                            Next
                            If strutturaSecondaEliminata.isCopertura Then
                                CopertureAggiornaPunti3D(strutturaSecondaEliminata)
                            End If
                        Else
                            ' The third and later pieces come from the copy, which at this point
                            ' already holds piece two, and each gets a fresh GUID.
                            Dim strutturaAltra As Struttura = strutturaSecondaEliminata.Copia
                            strutturaAltra.GUID = System.Guid.NewGuid.ToString
                            strutturaAltra.Grafica.Punti.Clear()
                            For j = 0 To totPoligoniRisultatoLettura(i).Count - 1
                                strutturaAltra.Grafica.Punti.Add(New PointF(totPoligoniRisultatoLettura(i)(j).X, totPoligoniRisultatoLettura(i)(j).Y))
                            Next
                            If strutturaAltra.isCopertura Then
                                CopertureAggiornaPunti3D(strutturaAltra)
                            End If
                            ' Extra pieces go straight into the level list, so their GUIDs must be
                            ' skipped before the next pass scans it.
                            guidToSkip.Add(strutturaAltra.GUID)
                            pEdificio.Livelli(livello).Strutture.Add(strutturaAltra)
                        End If
                    Next
                End If

            Else
                ' Nulla da raccordare
            End If

            ' The copy is added after the scan, so it is not visited in this pass. A copy left
            ' without points is not added.
            If strutturaSecondaEliminata.Grafica.Punti.Count > 0 Then
                pEdificio.Livelli(livello).Strutture.Add(strutturaSecondaEliminata)
            End If

            ' The pass cap bounds the loop even if each pass keeps finding a new crossing.
            passaggio += 1
        Loop While passaggio <= 1000

        Me.Cursor = Cursors.Arrow
    End Sub

#End Region

#Region "Modifica: Unisce gli elementi"

    ' *** Unisce le porte e le finestre insieme

    Public Function Modifica_Poligono_UnisciPoligoniStruttureSuperficiali()
        ' Merges the selected structures that share the first selected structure's type into it,
        ' using polygon union, then removes the merged ones. Without a first selection it returns
        ' False after a message.
        On Error Resume Next

        Dim livello As Integer
        Dim i As Integer

        ' An empty GUID means no first structure has been selected.
        If pGUIDPrimaStrutturaSelezionata = "" Then
            MsgBox(My.Resources.Seleziona_gli_elementi_da_unir, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        livello = Livelli_LivelloCorrente()
        Dim strutturaCorrente As Struttura
        ' undoFatto starts True and turns False when undo is pushed. So False here means at least
        ' one structure to merge was found.
        Dim undoFatto As Boolean = True

        Dim strutturaPrincipale = pEdificio.Livelli(livello).Strutture.Find(pGUIDPrimaStrutturaSelezionata)
        Dim polygonoPrincipale = strutturaPrincipale.Grafica.GetPoligono(0, 0, , True)

        Dim poligonoEliminare As Geometry.Polygon2D
        Dim poligoniPrincipali As New List(Of Geometry.Polygon2D)
        Dim poligoniEliminare As New List(Of Geometry.Polygon2D)
        Dim guidPoligoniEliminare As New List(Of String)

        poligoniPrincipali.Add(polygonoPrincipale)

        ' *** Ricerco il poligono

        For i = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            strutturaCorrente = pEdificio.Livelli(livello).Strutture(i)

            ' * Dello stesso tipo

            If strutturaCorrente.GUID = pGUIDPrimaStrutturaSelezionata Then
                Continue For
            End If

            ' Only structures of the same Tipo as the principal one are considered.
            If strutturaCorrente.Tipo <> strutturaPrincipale.Tipo Then
                Continue For
            End If

            ' Only these six types are merged. Selected structures of any other type are passed
            ' over.
            If strutturaCorrente.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PUNTO_TEMPERATURA Or
               strutturaCorrente.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.NODO_ENERGETICO Or
               strutturaCorrente.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.POLIGONO_DISPERSO Or
               strutturaCorrente.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PRODUZIONE_INVERNALE Or
               strutturaCorrente.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PRODUZIONE_INVERNALE_SOLARE_TERMICO_FV Or
               strutturaCorrente.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.EDIFICIO_CONTIGUO Then

                If strutturaCorrente.Grafica.Selezionata Then

                    If undoFatto Then
                        Undo_Push(True)
                        undoFatto = False
                    End If

                    poligonoEliminare = strutturaCorrente.Grafica.GetPoligono(0, 0, , True)
                    poligoniEliminare.Add(poligonoEliminare)
                    guidPoligoniEliminare.Add(strutturaCorrente.GUID)
                End If
                Continue For
            End If

        Next

        ' If nothing was collected, nothing is changed and Aggiorna is not called.
        If undoFatto = False Then

            ' **** Elimino gli elementi selezionati

            If poligoniPrincipali.Count > 0 And poligoniEliminare.Count > 0 Then
                ' The principal polygon and all collected ones are united in one call.
                Dim poligoniR = WW.Math.Geometry.Polygon2D.GetUnion(poligoniPrincipali, poligoniEliminare)

                ' The union must give exactly one polygon. For example, two selected areas that do
                ' not touch the principal one give several polygons, so the merge is refused after
                ' undo was already pushed.
                If poligoniR IsNot Nothing AndAlso poligoniR.Count = 1 Then

                    strutturaPrincipale.grafica.Punti.Clear()

                    For j = 0 To poligoniR(0).Count - 1
                        strutturaPrincipale.grafica.Punti.Add(New PointF(poligoniR(0).Item(j).X, poligoniR(0).Item(j).Y))
                    Next

                    If strutturaPrincipale.IsCopertura Then
                        ' For covers, the 3D points are rebuilt from the mesh plane, and
                        ' coordinateCoperturaManuali is set True.
                        CopertureAggiornaPunti3D(strutturaPrincipale)

                        ' Calcolo il piano della copertura che porterà ad un errore in caso di poligoni complessi... controllo
                        strutturaPrincipale.grafica.coordinateCoperturaManuali = True
                    End If

                    ' The merged structures are removed only after the principal structure holds
                    ' the united outline.
                    For j As Integer = 0 To guidPoligoniEliminare.Count - 1
                        pEdificio.Livelli(livello).Strutture.RemoveFromGUID(guidPoligoniEliminare(j))
                    Next
                Else
                    MsgBox(My.Resources.Non_riesco_ad_unire_gli_elemen, MsgBoxStyle.Information, My.Resources.Attenzione)
                    'Errore
                End If
            Else
                MsgBox(My.Resources.Non_riesco_ad_unire_gli_elemen, MsgBoxStyle.Information, My.Resources.Attenzione)
                'Errore nessun elemento selezionato
            End If

            ' This runs whether or not the union succeeded, as long as something was collected.
            Aggiorna(False)

        Else
            'Errore nessun elemento selezionato
        End If
    End Function

    ' *** Elimino l'area selezionata dal singolo poligono

    Public Function Modifica_Poligono_EliminaArea(punti As List(Of PointF)) As Boolean
        ' Subtracts the polygon given by punti from the first selected structure that contains the
        ' polygon's centroid. It returns True only if a structure was changed.
        On Error Resume Next
        Dim strutturaCorrente As Struttura
        Dim poligonoEliminare As New Geometry.Polygon2D
        Dim poligoniEliminare As List(Of Geometry.Polygon2D)
        Dim poligoniR As List(Of Geometry.Polygon2D)

        Dim fatto As Boolean

        Dim x As Single
        Dim areaStrutturaPrima As Single
        Dim areaStrutturaDopo As Single

        For i = 0 To punti.Count - 1
            ' Input points are rounded to 3 decimals before building the polygon to remove.
            poligonoEliminare.Add(New Point2D(Math.Round(punti(i).X, 3), Math.Round(punti(i).Y, 3)))
        Next

        ' The removed polygon gets positive signed area. Each structure polygon is oriented the
        ' same way at 437 before the difference.
        If poligonoEliminare.GetArea < 0 Then poligonoEliminare.Reverse()

        poligoniEliminare = New List(Of Geometry.Polygon2D)
        poligoniR = New List(Of Geometry.Polygon2D)
        poligoniR.Add(poligonoEliminare)

        ' Despite its name, areaStrutturaDopo holds the area of the region being removed. The
        ' check at 471 uses it.
        areaStrutturaDopo = Abs(poligonoEliminare.GetArea)

        For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1

            strutturaCorrente = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i)

            If Not strutturaCorrente.Grafica.Selezionata Then
                Continue For
            End If

            ' Ho selezionato la struttura

            If strutturaCorrente.grafica.Punti.Count <= 2 And strutturaCorrente.grafica.Punti3D.Count <= 2 Then
                Continue For
            End If

            If strutturaCorrente.Grafica.Punti.Count = 0 Then
                Continue For
            End If

            Dim poligonoStruttura = strutturaCorrente.Grafica.GetPoligono(0, 0, , True)

            If poligonoStruttura.Count <= 2 Then
                Continue For
            End If

            If poligonoStruttura.GetArea < 0 Then poligonoStruttura.Reverse()

            ' *** cerco le aree internne

            If Not poligonoStruttura.IsInside(poligonoEliminare.GetCentroid.Value) Then
                Continue For
            End If

            poligoniEliminare.Clear()

            poligoniEliminare.Add(poligonoStruttura)

            ' An empty or missing difference leaves the structure untouched and moves on to the
            ' next one.
            Dim poligoniP = WW.Math.Geometry.Polygon2D.GetDifference(poligoniEliminare, poligoniR)

            If poligoniP Is Nothing OrElse poligoniP.Count = 0 Then
                Continue For
            End If

            ' Undo is pushed per structure changed. The exit at 483 limits this to one push.
            Undo_Push(True)

            ' *** Tolgo i sensi siamo dentro una struttura... 

            areaStrutturaPrima = Abs(poligonoStruttura.GetArea)

            ' Each resulting piece is written into the structure in turn. The loop stops at the
            ' first piece whose area is within 1 of the original area minus the removed area. For
            ' example, 100 minus 20 accepts a piece of area 80.4. If no piece matches, the last
            ' piece stays.
            For j As Integer = 0 To poligoniP.Count - 1

                strutturaCorrente.grafica.Punti.Clear()

                For k As Integer = 0 To poligoniP(j).Count - 1
                    strutturaCorrente.grafica.Punti.Add(New PointF(poligoniP(j)(k).X, poligoniP(j)(k).Y))
                Next

                x = Abs(strutturaCorrente.Grafica.GetPoligono(0, 0).GetArea)

                If Abs(x - (areaStrutturaPrima - areaStrutturaDopo)) < 1 Then
                    Exit For
                End If
            Next

            If strutturaCorrente.IsCopertura Then
                CopertureAggiornaPunti3D(strutturaCorrente)
            End If

            ' Only one structure is ever edited per call, because the loop exits right after the
            ' first success.
            fatto = True

            If fatto Then
                Exit For
            End If
        Next

        ' The click list is cleared on both outcomes.
        pListaCLIC.Clear()

        If fatto = False Then
            MsgBox(My.Resources.Nessun_elemento_selezionato, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Aggiorna(False)
        End If
        Return fatto
    End Function

    ''' <summary>
    ''' Recomputes a cover's 3D points so each keeps its 2D X and Y and gets the Z of the plane
    ''' through the first old 3D point, with the mesh's first normal. It changes nothing when the
    ''' mesh is missing or invalid.
    ''' </summary>
    Private Shared Sub CopertureAggiornaPunti3D(strutturaCopertura As Struttura)
        On Error Resume Next
        Dim mesh As devDept.Eyeshot.Entities.Mesh = strutturaCopertura.grafica.getMesh
        If mesh IsNot Nothing AndAlso mesh.IsValid Then

            ' *** Calcola il nuovo Z mantendo xy bidimensionale
            Dim hpArr As New devDept.Geometry.Plane(New devDept.Geometry.Point3D(strutturaCopertura.grafica.Punti3D(0).X, strutturaCopertura.grafica.Punti3D(0).Y, strutturaCopertura.grafica.Punti3D(0).Z), mesh.Normals(0))

            ' The old first 3D point has already been read into the plane, so clearing the list
            ' here is safe for the computation below.
            strutturaCopertura.grafica.Punti3D.Clear()
            Dim z As Single

            For j = 0 To strutturaCopertura.grafica.Punti.Count - 1
                ' This solves A·x + B·y + C·z + D = 0 for z. For example, normal (-0.5,0,1)
                ' through (0,0,2) gives D = -2, so at x = 4, z = -(-2 - 2)/1 = 4.
                z = -(hpArr.Equation.D + hpArr.Equation.X * strutturaCopertura.grafica.Punti.Item(j).X + hpArr.Equation.Y * strutturaCopertura.grafica.Punti.Item(j).Y) / hpArr.Equation.Z
                strutturaCopertura.grafica.Punti3D.Add(New Archivi.Punto3D(strutturaCopertura.grafica.Punti.Item(j).X, strutturaCopertura.grafica.Punti.Item(j).Y, z))
            Next
        End If
    End Sub

#End Region

#Region "Unisci elementi per modifica: Raccorda elementi pareti"
    ''' <summary>
    ''' Joins the two walls returned by Selezione_GetParetiSelezionati on the current level. It
    ''' passes the same argument positions as Modifica_Pareti_Raccorda_Livello, here with distance 0
    ''' and undoON and soloEstremità both True. It returns False because no value is assigned.
    ''' </summary>
    Public Function Modifica_Pareti_Raccorda_FromSelezione() As Boolean
        On Error Resume Next
        Dim s1, s2 As Struttura
        s1 = Nothing
        s2 = Nothing

        Selezione_GetParetiSelezionati(s1, s2)
        Modifica_Pareti_Raccorda_DuePareti(s1, s2, True, 0, True, True, Livelli_LivelloCorrente)
    End Function

    ''' <summary>
    ''' Runs the wall join on every level in order with the same settings. It returns False because
    ''' no value is assigned.
    ''' </summary>
    Public Function Modifica_Pareti_Raccorda_Tutto(distanzaMassima As Single, undoON As Boolean, soloEstremità As Boolean) As Boolean
        On Error Resume Next
        ' pUNDOFatto is reset once before the level loop, not once per level.
        pUNDOFatto = False
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            Modifica_Pareti_Raccorda_Livello(i, distanzaMassima, undoON, soloEstremità)
        Next
    End Function

    ''' <summary>
    ''' Joins every pair of PARETE_PERIMETRALE structures on the level. Each unordered pair is
    ''' passed to Modifica_Pareti_Raccorda_DuePareti once, with p1 being whichever of the two comes
    ''' first in the list.
    ''' </summary>
    Public Function Modifica_Pareti_Raccorda_Livello(livello As Integer, distanzaMassima As Single, undoON As Boolean, soloEstremità As Boolean) As Boolean
        On Error Resume Next

        Dim p1, p2 As Struttura
        Dim fatto As New Dictionary(Of String, Integer)

        For j As Integer = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            p1 = pEdificio.Livelli(livello).Strutture(j)
            If p1.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_PERIMETRALE Then
                Continue For
            End If
            For i2 As Integer = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
                If i2 = j Then
                    Continue For
                End If
                p2 = pEdificio.Livelli(livello).Strutture(i2)
                If p2.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_PERIMETRALE Then
                    Continue For
                End If

                ' Keys are the two GUIDs concatenated. Walls A then B store "BA". When the outer
                ' loop later reaches B with inner A, the key p1.GUID & p2.GUID is "BA", so the
                ' pair is skipped.
                If fatto.ContainsKey(p2.GUID & p1.GUID) OrElse fatto.ContainsKey(p1.GUID & p2.GUID) Then
                    Continue For
                End If
                Modifica_Pareti_Raccorda_DuePareti(p1, p2, False, distanzaMassima, undoON, soloEstremità, livello)
                ' The pair is marked after the join call, so a failed join is not retried in this
                ' run.
                fatto.Add(p2.GUID & p1.GUID, 0)
            Next
        Next
    End Function
#End Region

End Class
End Namespace
