' Deletes the selected drawing entities from the thermal-bridge model, switches the right-hand
' GroupBar panel, adds construction lines and moves picked points. SelectDelete reads each
' selected viewport entity's EntityData tag to find its model list and index. After confirmation
' and one undo snapshot, it removes those items from the ilPonte lists and then refreshes the tree
' and the drawing. AggiungiLineaCostruzione and SpostaPunto both read the picked coordinates from
' pListaPunti2: element 0 is the first pick, and in SpostaPunto element 1 is the destination.
' SpostaPunto only edits layers that are both visible and unlocked, and it pushes undo states
' before changing anything.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports Triangle
Imports TERMOLOG.Archivi.PontiTermici
Imports Meta.Numerics
Imports DevComponents.DotNetBar
Imports devDept.Eyeshot.Translators
Imports DevComponents.Editors
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Security.Policy

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl


#Region "Funziomi e Sub Generiche"

#End Region


    '------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------
    'ITEM DATI DISEGNO
    '------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------
    'Item Delete

    Public Sub SelectDelete()
        ' Any runtime error in this Sub is skipped, and execution resumes at the next statement.
        ' For example, a second Add of an index already in a SortedList raises an error that is
        ' ignored, so each index is kept once per list.
        On Error Resume Next
        Dim esiste As Boolean
        ' Each SortedList stores the model index as both key and value, so its entries come out in
        ' ascending index order. The removal loops below rely on that order.
        Dim Dw_Poligoni As New SortedList(Of Integer, Integer)
        Dim Dw_Spazi As New SortedList(Of Integer, Integer)
        Dim Dw_Dimensioni As New List(Of Entity)
        Dim Dw_SegmentiDiInfittimento As New SortedList(Of Integer, Integer)
        Dim Dw_Proiezioni As New List(Of Entity)
        Dim Dw_SegmentiDiMisura As New SortedList(Of Integer, Integer)
        Dim Dw_TempSel As New List(Of Entity)
        Dim Sel_Frecce As New List(Of Entity)
        Dim Dw_CondizAlCont As New SortedList(Of Integer, Integer)
        Dim Dw_LineeCostruzione As New SortedList(Of Integer, Integer)
        Dim Indice As Integer
        For Each ee As Entity In ViewportLayout1.Entities
            If ee.Selected Then
                If ee.EntityData.ToString.StartsWith("I|") Then
                    ' The third field is a string; assigning it to Indice converts it implicitly
                    ' to Integer.
                    Indice = ee.EntityData.ToString.Split("|")(2)
                    Dw_SegmentiDiInfittimento.Add(Indice, Indice)
                    Sel_Frecce.Add(ee) 'Aggiungo la freccia di INfittimento
                    esiste = True
                ElseIf ee.EntityData.ToString.StartsWith("C|") Then
                    Indice = ee.EntityData.ToString.Split("|")(2)
                    Dw_CondizAlCont.Add(Indice, Indice)
                    esiste = True
                ElseIf ee.EntityData.ToString.StartsWith("P|") Then
                    Indice = ee.EntityData.ToString.Split("|")(2)
                    Dw_Poligoni.Add(Indice, Indice)
                    Dw_TempSel.Add(ee)
                    esiste = True
                ElseIf ee.EntityData.ToString.StartsWith("W|") Then
                    Indice = ee.EntityData.ToString.Split("|")(2)
                    Dw_Spazi.Add(Indice, Indice)
                    esiste = True
                ElseIf ee.EntityData.ToString.StartsWith("E|") Then
                    Indice = ee.EntityData.ToString.Split("|")(2)
                    Dw_Spazi.Add(Indice, Indice)
                    esiste = True
                ElseIf ee.EntityData.ToString.StartsWith("M|") Then
                    Indice = ee.EntityData.ToString.Split("|")(2)
                    Dw_SegmentiDiMisura.Add(Indice, Indice)
                    Dw_Dimensioni.Add(ee)
                    esiste = True
                ElseIf ee.EntityData.ToString.StartsWith("D|") Then
                    Indice = ee.EntityData.ToString.Split("|")(2)
                    Dw_LineeCostruzione.Add(Indice, Indice)
                    esiste = True
                End If
            End If
        Next
        ' esiste becomes True only if at least one selected entity carries a recognised tag.
        ' Otherwise the user is told that there is nothing to delete.
        If esiste = False Then
            MsgBox(My.Resources.Resources.Nessun_elemento_da_eliminare, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        Else
            'chiedo conferma
            If MsgBox(My.Resources.Resources.Elimino_gli_elementi_seleziona, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ' This one list is reused for every category and cleared before each one after the
            ' polygons, so indices from one list never reach another.
            Dim Dw_tmp_sel As New List(Of Integer)

            ' The snapshot is taken after the user confirms and before the first RemoveAt, so a
            ' single undo step restores every list this deletion changes.
            Undo_Push(True)
            'Poligoni
            If Dw_Poligoni.Count > 0 Then
                For Each r As KeyValuePair(Of Integer, Integer) In Dw_Poligoni
                    Dw_tmp_sel.Add(r.Value)
                Next
                ' Removal runs from the highest index down, so earlier removals do not shift the
                ' positions still to be removed. With indices 2 and 5, removing 5 first leaves 2
                ' in place; removing 2 first would move the old item 5 to position 4.
                For i As Integer = Dw_tmp_sel.Count - 1 To 0 Step -1
                    ilPonte.Poligoni.RemoveAt(Dw_tmp_sel(i))
                Next
            End If
            'Spazi
            If Dw_Spazi.Count > 0 Then
                Dw_tmp_sel.Clear()
                For Each r As KeyValuePair(Of Integer, Integer) In Dw_Spazi
                    Dw_tmp_sel.Add(r.Value)
                Next
                For i As Integer = Dw_tmp_sel.Count - 1 To 0 Step -1
                    ilPonte.Callout.RemoveAt(Dw_tmp_sel(i))
                Next
            End If
            'segmenti di misura
            If Dw_SegmentiDiMisura.Count > 0 Then
                Dw_tmp_sel.Clear()
                For Each r As KeyValuePair(Of Integer, Integer) In Dw_SegmentiDiMisura
                    Dw_tmp_sel.Add(r.Value)
                Next
                For i As Integer = Dw_tmp_sel.Count - 1 To 0 Step -1
                    ilPonte.SegmentiDiMisura.RemoveAt(Dw_tmp_sel(i))
                Next
            End If
            'condizioni al contorno
            If Dw_CondizAlCont.Count > 0 Then
                Dw_tmp_sel.Clear()
                For Each r As KeyValuePair(Of Integer, Integer) In Dw_CondizAlCont
                    Dw_tmp_sel.Add(r.Value)
                Next
                For i As Integer = Dw_tmp_sel.Count - 1 To 0 Step -1
                    ilPonte.CondizioniAlContorno.RemoveAt(Dw_tmp_sel(i))
                Next
            End If
            'Linee di costruzione
            If Dw_LineeCostruzione.Count > 0 Then
                Dw_tmp_sel.Clear()
                For Each r As KeyValuePair(Of Integer, Integer) In Dw_LineeCostruzione
                    Dw_tmp_sel.Add(r.Value)
                Next
                For i As Integer = Dw_tmp_sel.Count - 1 To 0 Step -1
                    ilPonte.LineeCostruzione.RemoveAt(Dw_tmp_sel(i))
                Next
            End If
            'segmenti che infittiscono il disegno
            If Dw_SegmentiDiInfittimento.Count > 0 Then
                Dw_tmp_sel.Clear()
                For Each r As KeyValuePair(Of Integer, Integer) In Dw_SegmentiDiInfittimento
                    Dw_tmp_sel.Add(r.Value)
                Next
                For i As Integer = Dw_tmp_sel.Count - 1 To 0 Step -1
                    ilPonte.SegmentiInfittimento.RemoveAt(Dw_tmp_sel(i))
                Next
            End If
            ' Called once after every list has been trimmed, so the tree and the drawing are
            ' rebuilt from the final state of ilPonte.
            Albero_Aggiorna(True, True)
            Disegna(True)
        End If
    End Sub
    'Item Sposta in corrispondenza
    Public Sub GoToMateriali()
        ' Each GoTo method selects a right-hand GroupBar panel by its fixed position, 0 through 6.
        ' Reordering the panels requires updating these numbers.
        GroupBarRight.SelectedItem = 1 'Materiali
    End Sub

    Public Sub gotoStrutture()
        GroupBarRight.SelectedItem = 6 'Strutture
    End Sub
    Public Sub GoToDXF()
        GroupBarRight.SelectedItem = 2 'DXF
    End Sub
    Public Sub GoToPonte()
        GroupBarRight.SelectedItem = 0 'Ponte
    End Sub
    Public Sub GoToColori()
        GroupBarRight.SelectedItem = 5 'Colori
    End Sub
    Public Sub GoToProprietà()
        GroupBarRight.SelectedItem = 3 'Proprieta
    End Sub
    Public Sub GotoLayers()
        GroupBarRight.SelectedItem = 4 'Layers
    End Sub

#Region "Funzioni generiche da Sostituire a mano"

    ''' <summary>
    ''' Builds a construction line from one or two picked points and adds it to
    ''' ilPonte.LineeCostruzione only if the user accepts the dialog. PuntoC is always the midpoint
    ''' of A and B, and Angolo is given in degrees.
    ''' </summary>
    Private Sub AggiungiLineaCostruzione()
        On Error Resume Next

        Dim Linea As New PonteTermicoFEM_LineaCostruzione
        Dim tmpPoint As WW.Math.Point2D
        ' With a single pick the line is vertical and 20 units long, centred on the pick. A pick
        ' at (3,4) gives A=(3,-6), B=(3,14), C=(3,4) and an angle of 90.
        If pListaPunti2.Count = 1 Then
            tmpPoint = New WW.Math.Point2D(pListaPunti2(0).X, pListaPunti2(0).Y)
            Linea.Angolo = 90
            Linea.PuntoA = New PonteTermicoFEM_Punto(tmpPoint.X, tmpPoint.Y - 10)
            Linea.PuntoB = New PonteTermicoFEM_Punto(tmpPoint.X, tmpPoint.Y + 10)
            Linea.PuntoC = New PonteTermicoFEM_Punto(tmpPoint.X, tmpPoint.Y)
        Else
            tmpPoint = New WW.Math.Point2D(pListaPunti2(0).X, pListaPunti2(0).Y)
            Linea.PuntoA = New PonteTermicoFEM_Punto(tmpPoint.X, tmpPoint.Y)
            tmpPoint = New WW.Math.Point2D(pListaPunti2(1).X, pListaPunti2(1).Y)
            Linea.PuntoB = New PonteTermicoFEM_Punto(tmpPoint.X, tmpPoint.Y)
            ' For two picks, C is the midpoint: A=(0,0) and B=(10,10) give C=(5,5).
            Linea.PuntoC = New PonteTermicoFEM_Punto((Linea.PuntoA.x + Linea.PuntoB.x) / 2, (Linea.PuntoA.y + Linea.PuntoB.y) / 2)
            Dim vettore As New WW.Math.Vector2D(Linea.PuntoB.x - Linea.PuntoA.x, Linea.PuntoB.y - Linea.PuntoA.y)
            vettore.Normalize()
            ' The angle is measured from the X axis to the unit direction from A to B, converted
            ' from radians to degrees and rounded to 3 decimals. For A=(0,0) and B=(10,10) this is
            ' pi/4, which gives 45.
            Linea.Angolo = Math.Round(WW.Math.Vector2D.GetAngle(WW.Math.Vector2D.XAxis, vettore) * 180 / Math.PI, 3)
        End If
        Dim F_Elem As New frmLineaCostruzione
        F_Elem.Linea = Linea
        ' On Cancel the line is discarded and the model is left unchanged.
        If F_Elem.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Aggiungo la linea di costruzione
            ilPonte.LineeCostruzione.Add(Linea)
        End If
    End Sub

    ''' <summary>
    ''' Moves every model point lying within 0.0001 of pListaPunti2(0), in both x and y, to
    ''' pListaPunti2(1), across polygons, measurement segments, boundary conditions, construction
    ''' lines, quotes and callouts. The return value starts False and becomes True at the first
    ''' point moved, so callers can tell whether anything changed. When soloSuSelezione is True,
    ''' items whose Selezionato is False are skipped.
    ''' </summary>
    Public Function SpostaPunto(soloSuSelezione As Boolean) As Boolean
        On Error Resume Next
        Dim TMP_PuntoSel As WW.Math.Point2D
        ' The match test is per axis. A pick at (1,2) matches a point at (1.00005,2), but not one
        ' at (1.0002,2).
        TMP_PuntoSel = New WW.Math.Point2D(pListaPunti2(0).X, pListaPunti2(0).Y)
        Dim DeltaX As Double
        Dim DeltaY As Double

        'Poligoni
        If btnVisibile_Disegno.Checked = True AndAlso btnLock_Disegno.Checked = False Then
            ' trovo punto e sostituisco
            For i As Integer = 0 To ilPonte.Poligoni.Count - 1
                If soloSuSelezione AndAlso ilPonte.Poligoni(i).Selezionato = False Then Continue For
                ' Every matching vertex of every polygon is moved, so a vertex shared by adjacent
                ' polygons moves in all of them and they stay joined.
                For ii As Integer = 0 To ilPonte.Poligoni(i).Punti.Count - 1
                    DeltaX = Math.Abs(ilPonte.Poligoni(i).Punti(ii).x - TMP_PuntoSel.X)
                    If DeltaX < 0.0001 Then
                        DeltaY = Math.Abs(ilPonte.Poligoni(i).Punti(ii).y - TMP_PuntoSel.Y)
                        If DeltaY < 0.0001 Then
                            'salvo punto per poterlo ripristinare con Annulla
                            Undo_Push(True)
                            'sposto
                            If Not SpostaPunto Then
                                ' In the polygon block each match has already pushed an undo state
                                ' just above. The first move of the whole call pushes one more
                                ' here and sets the return value, so the other blocks push nothing
                                ' more once a point has moved.
                                Undo_Push(True)  'secondo undo per tornare al precedente
                                SpostaPunto = True
                            End If
                            ilPonte.Poligoni(i).Punti(ii).x = pListaPunti2(1).X
                            ilPonte.Poligoni(i).Punti(ii).y = pListaPunti2(1).Y
                        End If
                    End If
                Next
            Next
        End If
        ' SegmentoDiMisura
        If btnVisibile_SegCalc.Checked = True AndAlso btnLock_SegCalc.Checked = False Then
            ' trovo punto e sostituisco
            For i As Integer = 0 To ilPonte.SegmentiDiMisura.Count - 1
                If soloSuSelezione AndAlso ilPonte.SegmentiDiMisura(i).Selezionato = False Then Continue For
                ' For a measurement segment, the points of its calculation line are tested first,
                ' then its PuntoA and PuntoB ends on their own. A pick lying on both a line point
                ' and an end moves both.
                For ii As Integer = 0 To ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti.Count - 1
                    DeltaX = Math.Abs(ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti(ii).x - TMP_PuntoSel.X)
                    If DeltaX < 0.0001 Then
                        DeltaY = Math.Abs(ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti(ii).y - TMP_PuntoSel.Y)
                        If DeltaY < 0.0001 Then
                            'salvo punto per poterlo ripristinare con Annulla
                            Undo_Push(True)
                            'sposto
                            If Not SpostaPunto Then
                                Undo_Push(True)  'secondo undo per tornare al precedente
                                SpostaPunto = True
                            End If
                            ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti(ii).x = pListaPunti2(1).X
                            ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti(ii).y = pListaPunti2(1).Y
                        End If
                    End If
                Next
                'punta A e B
                If Math.Abs(ilPonte.SegmentiDiMisura(i).PuntoA.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.SegmentiDiMisura(i).PuntoA.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.SegmentiDiMisura(i).PuntoA.x = pListaPunti2(1).X
                    ilPonte.SegmentiDiMisura(i).PuntoA.y = pListaPunti2(1).Y
                End If
                If Math.Abs(ilPonte.SegmentiDiMisura(i).PuntoB.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.SegmentiDiMisura(i).PuntoB.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.SegmentiDiMisura(i).PuntoB.x = pListaPunti2(1).X
                    ilPonte.SegmentiDiMisura(i).PuntoB.y = pListaPunti2(1).Y
                End If
            Next
        End If
        'Condizioni al contorno
        If btnVisibile_CC.Checked = True AndAlso btnLock_CC.Checked = False Then
            ' trovo punto e sostituisco
            For i As Integer = 0 To ilPonte.CondizioniAlContorno.Count - 1
                If soloSuSelezione AndAlso ilPonte.CondizioniAlContorno(i).Selezionato = False Then Continue For
                ' Boundary conditions are matched only by their two ends, A and B. Each end that
                ' matches moves on its own.
                If Math.Abs(ilPonte.CondizioniAlContorno(i).PuntoA.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.CondizioniAlContorno(i).PuntoA.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.CondizioniAlContorno(i).PuntoA.x = pListaPunti2(1).X
                    ilPonte.CondizioniAlContorno(i).PuntoA.y = pListaPunti2(1).Y
                End If
                If Math.Abs(ilPonte.CondizioniAlContorno(i).PuntoB.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.CondizioniAlContorno(i).PuntoB.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.CondizioniAlContorno(i).PuntoB.x = pListaPunti2(1).X
                    ilPonte.CondizioniAlContorno(i).PuntoB.y = pListaPunti2(1).Y
                End If
            Next
        End If
        'Linee di Rif
        If btnVisibile_Rif.Checked = True AndAlso btnLock_rif.Checked = False Then
            ' toModify records whether either end of the current construction line moved, and it
            ' is reset for each line.
            Dim toModify As Boolean
            ' trovo punto e sostituisco
            For i As Integer = 0 To ilPonte.LineeCostruzione.Count - 1
                toModify = False
                If soloSuSelezione AndAlso ilPonte.LineeCostruzione(i).Selezionato = False Then Continue For
                If Math.Abs(ilPonte.LineeCostruzione(i).PuntoA.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.LineeCostruzione(i).PuntoA.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.LineeCostruzione(i).PuntoA.x = pListaPunti2(1).X
                    ilPonte.LineeCostruzione(i).PuntoA.y = pListaPunti2(1).Y
                    toModify = True
                End If
                If Math.Abs(ilPonte.LineeCostruzione(i).PuntoB.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.LineeCostruzione(i).PuntoB.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.LineeCostruzione(i).PuntoB.x = pListaPunti2(1).X
                    ilPonte.LineeCostruzione(i).PuntoB.y = pListaPunti2(1).Y
                    toModify = True
                End If

                ' Once an end moves, PuntoC and Angolo are recomputed from the new ends, just as
                ' when the line is created. Moving B from (10,0) to (10,10) with A=(0,0) gives
                ' C=(5,5) and an angle of 45.
                If toModify Then
                    ilPonte.LineeCostruzione(i).PuntoC.x = (ilPonte.LineeCostruzione(i).PuntoA.x + ilPonte.LineeCostruzione(i).PuntoB.x) / 2
                    ilPonte.LineeCostruzione(i).PuntoC.y = (ilPonte.LineeCostruzione(i).PuntoA.y + ilPonte.LineeCostruzione(i).PuntoB.y) / 2

                    Dim vettore As New WW.Math.Vector2D(ilPonte.LineeCostruzione(i).PuntoB.x - ilPonte.LineeCostruzione(i).PuntoA.x, ilPonte.LineeCostruzione(i).PuntoB.y - ilPonte.LineeCostruzione(i).PuntoA.y)
                    vettore.Normalize()
                    ilPonte.LineeCostruzione(i).Angolo = Math.Round(WW.Math.Vector2D.GetAngle(WW.Math.Vector2D.XAxis, vettore) * 180 / Math.PI, 3)
                End If
            Next
        End If

        'quote
        If btnVisibile_quote.Checked = True AndAlso btnLock_quote.Checked = False Then
            ' trovo ORIGINE-LIMITE-TESTO, quindi tre punti
            For i As Integer = 0 To ilPonte.Quote.Count - 1
                ' For a quote, moving end A or end B also moves PuntoC onto that same new
                ' position.
                If soloSuSelezione AndAlso ilPonte.Quote(i).Selezionato = False Then Continue For
                If Math.Abs(ilPonte.Quote(i).PuntoA.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.Quote(i).PuntoA.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    'anche il testo deve essere spostato
                    ilPonte.Quote(i).PuntoA.x = pListaPunti2(1).X
                    ilPonte.Quote(i).PuntoA.y = pListaPunti2(1).Y
                    ilPonte.Quote(i).PuntoC.x = pListaPunti2(1).X
                    ilPonte.Quote(i).PuntoC.y = pListaPunti2(1).Y
                End If
                If Math.Abs(ilPonte.Quote(i).PuntoB.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.Quote(i).PuntoB.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    'anche il testo deve essere spostato
                    ilPonte.Quote(i).PuntoB.x = pListaPunti2(1).X
                    ilPonte.Quote(i).PuntoB.y = pListaPunti2(1).Y
                    ilPonte.Quote(i).PuntoC.x = pListaPunti2(1).X
                    ilPonte.Quote(i).PuntoC.y = pListaPunti2(1).Y
                End If
            Next
            'callout
            For i As Integer = 0 To ilPonte.Callout.Count - 1
                ' Callouts follow the same rule as quotes: a matched end A or B is moved, and
                ' PuntoC is set to the same coordinates.
                If soloSuSelezione AndAlso ilPonte.Callout(i).Selezionato = False Then Continue For
                If Math.Abs(ilPonte.Callout(i).PuntoA.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.Callout(i).PuntoA.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    'anche il testo deve essere spostato
                    ilPonte.Callout(i).PuntoA.x = pListaPunti2(1).X
                    ilPonte.Callout(i).PuntoA.y = pListaPunti2(1).Y
                    ilPonte.Callout(i).PuntoC.x = pListaPunti2(1).X
                    ilPonte.Callout(i).PuntoC.y = pListaPunti2(1).Y
                End If
                If Math.Abs(ilPonte.Callout(i).PuntoB.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.Callout(i).PuntoB.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    'anche il testo deve essere spostato
                    ilPonte.Callout(i).PuntoB.x = pListaPunti2(1).X
                    ilPonte.Callout(i).PuntoB.y = pListaPunti2(1).Y
                    ilPonte.Callout(i).PuntoC.x = pListaPunti2(1).X
                    ilPonte.Callout(i).PuntoC.y = pListaPunti2(1).Y
                End If
            Next
        End If
        'Linea di riferimento delle quote
        If btnVisibile_Rif.Checked = True AndAlso btnLock_rif.Checked = False Then
            ' trovo punto e sostituisco
            For i As Integer = 0 To ilPonte.LineeCostruzione.Count - 1
                ' This pass repeats the same visibility and lock test over LineeCostruzione. In
                ' this pass a matched end also sets PuntoC onto the moved end rather than the
                ' midpoint, and Angolo is not recomputed.
                If soloSuSelezione AndAlso ilPonte.LineeCostruzione(i).Selezionato = False Then Continue For
                If Math.Abs(ilPonte.LineeCostruzione(i).PuntoA.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.LineeCostruzione(i).PuntoA.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.LineeCostruzione(i).PuntoA.x = pListaPunti2(1).X
                    ilPonte.LineeCostruzione(i).PuntoA.y = pListaPunti2(1).Y
                    ilPonte.LineeCostruzione(i).PuntoC.x = pListaPunti2(1).X
                    ilPonte.LineeCostruzione(i).PuntoC.y = pListaPunti2(1).Y
                End If
                If Math.Abs(ilPonte.LineeCostruzione(i).PuntoB.x - TMP_PuntoSel.X) < 0.0001 And Math.Abs(ilPonte.LineeCostruzione(i).PuntoB.y - TMP_PuntoSel.Y) < 0.0001 Then
                    'sposto
                    If Not SpostaPunto Then
                        Undo_Push(True)  'secondo undo per tornare al precedente
                        SpostaPunto = True
                    End If
                    ilPonte.LineeCostruzione(i).PuntoB.x = pListaPunti2(1).X
                    ilPonte.LineeCostruzione(i).PuntoB.y = pListaPunti2(1).Y
                    ilPonte.LineeCostruzione(i).PuntoC.x = pListaPunti2(1).X
                    ilPonte.LineeCostruzione(i).PuntoC.y = pListaPunti2(1).Y
                End If
            Next
        End If
    End Function

#End Region


End Class
