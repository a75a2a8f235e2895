' Handles mouse work in the IG control's 3D viewport, splits plant pipes and panels, and runs the
' automatic overhang calculation. Viewport_MouseClick acts according to pModo3D. Several modes
' take two clicks: the first click stores its entity index and EntityData string in pModo3D_Entity
' and pModo3D_Entity_Data and sets pModo3D_PrimoClick. The second click fills the matching "2"
' fields, uses both, and clears the flag. Impianti_SpezzaTubo pushes an undo snapshot before any
' change and discards it if nothing was hit. Aggetti_Calcola prepares every level before it
' computes obstructions and overhangs structure by structure.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio.Livello
Imports TERMOLOG.Archivi.ElementiGrafici
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry


Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region "Proprietà"

    'Importante: l'effetto dei tag va SEMPRE disattivato prima di eseguire la funzione così come va attivata dopo. In questo modo si può fare il Undo_Push prima di qualunque modifica senza doversi preoccupare che le vecchie strutture abbiano effetto.


#End Region

#Region "Viewport 3D"

    ''' <summary>
    ''' Finds the first pipe, adduction or panel at (x, y) on the current level, scanning in
    ''' collOggetti order. It returns True as soon as one is hit and False otherwise. With On Error
    ''' Resume Next, a runtime error inside skips only the failing statement, and the loop goes on.
    ''' </summary>
    Private Function Impianti_SpezzaTubo(x As Single, y As Single, soloSuSelezione As Boolean) As Boolean
        On Error Resume Next

        Dim epsilonAlziTubo As Single = 0.01


        ' The snapshot is taken before the scan so that any split below can be undone; the
        ' Undo_KillLast at the end drops it again when nothing matched.
        Undo_Push(True)


        Dim trovato As Boolean
        Dim collArrivoSpezzata As clTubo
        Dim i As Integer

        Dim IndicePunto As Integer

        For i = 0 To pImpianto.collOggetti.Count - 1


            ' With soloSuSelezione set, objects that are not already selected are never
            ' hit-tested.
            If soloSuSelezione = True Then
                If pImpianto.collOggetti(i).Selezionato = False Then Continue For
            End If


            ' Only objects whose drawing level name equals the current level's Nome are
            ' considered, so a pipe on another floor under the same screen point is ignored.
            If pImpianto.collOggetti(i).istanzaDisegno.Livello <> pEdificio.Livelli(Livelli_LivelloCorrente).Nome Then

                Continue For

            End If


            If pImpianto.collOggetti(i).isTubo Then

                Dim cc As Boolean
                ' hitTest reports through IndicePunto the point of the polyline where the click
                ' landed; the split below happens at that point.
                cc = CType(pImpianto.collOggetti(i), clTubo).istanzaDisegno.hitTest(x, y, True, IndicePunto)
                If cc Then


                    pImpianto.collOggetti(i).Selezionato = True


                    ' ModifierKeys must equal exactly Control or exactly Shift. Ctrl+Shift
                    ' together fails both comparisons, so it only selects. Example with 5 points
                    ' (0..4) and IndicePunto = 2: the original keeps points 0,1,2 (RemoveRange(3,
                    ' 2)), the clone keeps 2,3,4 (RemoveRange(0, 2)), and point 2 is shared by
                    ' both pieces.
                    If Control.ModifierKeys = Keys.Control OrElse Control.ModifierKeys = Keys.Shift Then
                        'Risalvo la porzione vecchia con lo stesso GUID di prima che uso per l'arrivo (normalmente.Clone non clona mai il GUID).
                        collArrivoSpezzata = CType(CType(pImpianto.collOggetti(i), clTubo).Clone, clTubo)

                        'Scanario il vecchio
                        CType(pImpianto.collOggetti(i), clTubo).istanzaDisegno.Punti.RemoveRange(IndicePunto + 1, CType(pImpianto.collOggetti(i), clTubo).istanzaDisegno.Punti.Count - IndicePunto - 1)

                        'Creo il nuovo arrivo
                        collArrivoSpezzata.istanzaDisegno.Punti.RemoveRange(0, IndicePunto)


                        ' The clone gets a fresh GUID before being added, so after the split the
                        ' two pieces are distinct entries in collOggetti.
                        collArrivoSpezzata.GUID = System.Guid.NewGuid.ToString
                        pImpianto.collOggetti.Add(collArrivoSpezzata)

                        ' Codes are recalculated because the collection now holds one more object.
                        pImpianto.RicalcolaCodici()

                    End If

                    ' Aggiorna runs whether or not a split happened, so a plain click still
                    ' redraws the new selection state.
                    Aggiorna(False)

                    Return cc
                End If

            ElseIf pImpianto.collOggetti(i).isAdduzione Then


                Dim cc As Boolean
                cc = CType(pImpianto.collOggetti(i), clAdduzione).istanzaDisegno.hitTest(x, y, True, IndicePunto)
                If cc Then


                    pImpianto.collOggetti(i).Selezionato = True


                    ' Same split rule as for pipes, applied to the adduction's point list: the
                    ' original keeps points 0..IndicePunto, and the copy keeps IndicePunto..end.
                    If Control.ModifierKeys = Keys.Control OrElse Control.ModifierKeys = Keys.Shift Then
                        'Risalvo la porzione vecchia con lo stesso GUID di prima che uso per l'arrivo (normalmente.Clone non clona mai il GUID).
                        Dim ArrivoSpezzatoAdd As clAdduzione
                        ArrivoSpezzatoAdd = CType(CType(pImpianto.collOggetti(i), clAdduzione).Clone, clAdduzione)

                        'Scanario il vecchio
                        CType(pImpianto.collOggetti(i), clAdduzione).istanzaDisegno.Punti.RemoveRange(IndicePunto + 1, CType(pImpianto.collOggetti(i), clAdduzione).istanzaDisegno.Punti.Count - IndicePunto - 1)

                        'Creo il nuovo arrivo
                        ArrivoSpezzatoAdd.istanzaDisegno.Punti.RemoveRange(0, IndicePunto)


                        ArrivoSpezzatoAdd.GUID = System.Guid.NewGuid.ToString
                        pImpianto.collOggetti.Add(ArrivoSpezzatoAdd)


                        pImpianto.RicalcolaCodici()

                    End If

                    Aggiorna(False)

                    Return cc
                End If


            ElseIf pImpianto.collOggetti(i).isPannello Then

                ' Panels decide themselves whether (x, y) splits them; a False result lets the
                ' scan continue with the next object.
                If CType(pImpianto.collOggetti(i), clPannello).Spezza(x, y) Then

                    Aggiorna(False)

                    Return True

                End If

            End If

        Next i

        ' Reached only when no object was hit, so the snapshot pushed at the start is discarded
        ' and the undo stack is left as it was.
        Undo_KillLast()
        Return False


    End Function

    ''' <summary>
    ''' A double click in the viewport opens the edit command for the current selection.
    ''' </summary>
    Private Sub Viewport_MouseDoubleClick(sender As Object, e As EventArgs)

        Modifica_Modifica(True)

    End Sub

    ''' <summary>
    ''' Any drop effect is accepted while dragging over the viewport, so the drop is never refused
    ''' at this stage.
    ''' </summary>
    Private Sub Viewport_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        e.Effect = DragDropEffects.All


    End Sub

    Private Sub Viewport_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        e.Effect = DragDropEffects.All

    End Sub

    ''' <summary>
    ''' Dispatches a click according to pModo3D. Under On Error Resume Next a failing statement is
    ''' skipped. For example, Entities(-1) when nothing was under the cursor leaves the previous
    ''' value of the target variable.
    ''' </summary>
    Private Sub Viewport_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        Dim trovato As Boolean = False

        Select Case pModo3D
            ' In PUNTO mode a single click switches the viewport back to SELEZIONE mode.
            Case E_MODO_3D.PUNTO
                Dim p As Point3D = Viewport1.ScreenToWorld(e.Location)
                pModo3D = E_MODO_3D.SELEZIONE


            Case E_MODO_3D.SELEZIONE
                pModo3D_PrimoClick = False
                ' Only the left button selects; any other button just clears the tooltip, because
                ' trovato stays False.
                If e.Button = Windows.Forms.MouseButtons.Left Then

                    Dim ind As Integer
                    ' GetEntityUnderMouseCursor returns -1 when no entity is under the cursor;
                    ' pModo3D_Entity is reset to -1 first so it never keeps a stale index.
                    ind = Viewport1.GetEntityUnderMouseCursor(e.Location, True)

                    pModo3D_Entity = -1

                    If ind <> -1 Then

                        pModo3D_Entity = ind

                        Dim ent As Entity = Viewport1.Entities(ind)

                        ' Each click toggles the entity's selection, so clicking a selected entity
                        ' deselects it, and the value copied into the model below follows that
                        ' toggle.
                        Dim appoggio As Boolean = ent.Selected
                        ent.Selected = Not appoggio

                        If OttimizzaPerImpianti Then

                            ' In plant mode building structures are skipped; any other EntityData
                            ' is treated as a clClasseBase plant object.
                            If TypeOf ent.EntityData Is Archivi.ElementiGrafici.Struttura Then
                            Else
                                Dim this As Archivi.clClasseBase = ent.EntityData
                                If this IsNot Nothing Then
                                    Selezione_SelezionaTutto(False)
                                    'Seleziono il piano corretto
                                    For i As Integer = 0 To pEdificio.Livelli.Count - 1

                                        'Cerco la struttura nel collection
                                        If String.Equals(pEdificio.Livelli(i).Nome, this.istanzaDisegno.Livello, StringComparison.CurrentCultureIgnoreCase) Then

                                            ' TabControlAdv1.Tag holds "A" only while
                                            ' SelectedIndex changes, so handlers raised by that
                                            ' change can read it. It is reset to an empty string
                                            ' right after.
                                            TabControlAdv1.Tag = "A"
                                            TabControlAdv1.SelectedIndex = i
                                            TabControlAdv1.Tag = ""
                                            trovato = True
                                            Exit For

                                        End If

                                    Next

                                    ' Everything else in the model is deselected first
                                    ' (Selezione_SelezionaTutto(False)); only this object then
                                    ' receives the entity's new selection state.
                                    pGUIDPrimaStrutturaSelezionata = this.GUID
                                    this.Selezionato = ent.Selected
                                    ToolTip1.SetToolTip(Viewport1, this.Note)
                                    trovato = True
                                    selezione_MostraProprietà()
                                    Impianti_MostraProprietà(Nothing)
                                End If
                            End If

                        Else


                            Dim str As Struttura = ent.EntityData
                            ' Outside plant mode only Solid, Mesh and Bar entities carrying a
                            ' Struttura are handled; other entities only get the toggle and the
                            ' redraw.
                            If TypeOf ent Is Solid OrElse TypeOf ent Is Mesh OrElse TypeOf ent Is Bar Then
                                If str IsNot Nothing Then
                                    Selezione_SelezionaTutto(False)

                                    'Seleziono il piano corretto
                                    For i As Integer = 0 To pEdificio.Livelli.Count - 1

                                        'Cerco la struttura nel collection
                                        For k As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                                            ' Structures are matched by GUID across all levels to
                                            ' find which floor tab to show; the inner Exit For
                                            ' leaves only the structure loop.
                                            If pEdificio.Livelli(i).Strutture(k).GUID = str.GUID Then

                                                TabControlAdv1.Tag = "A"
                                                TabControlAdv1.SelectedIndex = i
                                                TabControlAdv1.Tag = ""
                                                trovato = True
                                                Exit For

                                            End If
                                        Next
                                        ' Needed to leave the level loop as well once the owning
                                        ' level has been found.
                                        If trovato Then Exit For

                                    Next

                                    pGUIDPrimaStrutturaSelezionata = str.GUID
                                    str.Grafica.Selezionata = ent.Selected
                                    ToolTip1.SetToolTip(Viewport1, str.Grafica.ToolTip)
                                    trovato = True
                                    selezione_MostraProprietà()
                                End If

                            End If

                        End If

                    End If

                    Viewport1.Invalidate()

                End If
                ' The tooltip is cleared whenever the click found nothing, so no text from a
                ' previous selection lingers.
                If Not trovato Then ToolTip1.SetToolTip(Viewport1, "")

            ' Two clicks: the first picks a control point of a pitch, and the second picks a
            ' target point whose coordinates are copied into the first point.
            Case E_MODO_3D.DRAG_PUNTO_FALDA


                ' pModo3D_PrimoClick is True only after a first click that found a control point;
                ' it is cleared after the second click whatever its result.
                If pModo3D_PrimoClick Then

                    If pModo3D_Entity_Data <> "" Then


                        pModo3D_Entity2 = Viewport_GetPuntoControllo(New System.Drawing.Point(e.X, e.Y), False)
                        pModo3D_Entity_Data2 = ""
                        ' pModo3D_Entity_Data2 is emptied just before this assignment. If the
                        ' lookup fails, for example when the index is -1, the skipped statement
                        ' leaves it empty, and the test below skips the edit.
                        pModo3D_Entity_Data2 = CStr(Viewport1.Entities(pModo3D_Entity2).EntityData)
                        If pModo3D_Entity_Data2 <> "" Then


                        ' Control point data has the form "key|index". For example, "abc|3" gives
                        ' Strutture.Find("abc") and point 3 of that structure's Punti3D.
                        Dim r1() As String = pModo3D_Entity_Data.Split("|")
                        Dim r2() As String = pModo3D_Entity_Data2.Split("|")


                        Dim str1 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(r1(0))
                        Dim str2 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(r2(0))

                        Dim i As Integer = r1(1)
                        Dim k As Integer = r2(1)

                        ' The copy is done coordinate by coordinate, so only point i of str1 moves
                        ' and str2 is left unchanged.
                        str1.Grafica.Punti3D(i).X = str2.Grafica.Punti3D(k).X
                        str1.Grafica.Punti3D(i).Y = str2.Grafica.Punti3D(k).Y
                        str1.Grafica.Punti3D(i).Z = str2.Grafica.Punti3D(k).Z
                        TRED_AggiornaSenzaCambiareInquadratura(False)
                        End If

                    Else

                        MsgBox(My.Resources.Resources.Seleziona_un_punto_di_una_fald, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

                    End If

                    pModo3D_PrimoClick = False
                Else

                    ' First click: the nearest control point under the cursor is selected and
                    ' remembered; its EntityData string is kept for the second click.
                    pModo3D_Entity = Viewport_GetPuntoControllo(New System.Drawing.Point(e.X, e.Y), False)

                    ' Reset to an empty string first, so a failed lookup shows the message instead
                    ' of reusing the data from an earlier click.
                    pModo3D_Entity_Data = ""
                    pModo3D_Entity_Data = CStr(Viewport1.Entities(pModo3D_Entity).EntityData)


                    If pModo3D_Entity_Data <> "" Then
                        pModo3D_PrimoClick = True

                    Else
                        MsgBox(My.Resources.Resources.Seleziona_un_punto_di_una_fald, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

                    End If


                End If


            ' Like DRAG_PUNTO_FALDA, but the whole pitch is moved so that its chosen point lands
            ' on the target point.
            Case E_MODO_3D.DRAG_FALDA


                If pModo3D_PrimoClick Then

                    If pModo3D_Entity_Data <> "" Then


                        pModo3D_Entity2 = Viewport_GetPuntoControllo(New System.Drawing.Point(e.X, e.Y), False)
                        pModo3D_Entity_Data2 = ""
                        pModo3D_Entity_Data2 = CStr(Viewport1.Entities(pModo3D_Entity2).EntityData)
                        If pModo3D_Entity_Data2 <> "" Then


                        Dim r1() As String = pModo3D_Entity_Data.Split("|")
                        Dim r2() As String = pModo3D_Entity_Data2.Split("|")


                        Dim str1 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(r1(0))
                        Dim str2 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(r2(0))

                        Dim i As Integer = r1(1)
                        Dim k As Integer = r2(1)


                        ' The offset is first point minus target point. For example, point i =
                        ' (5,2,3) and point k = (4,2,0) give d = (1,0,3).
                        Dim dX As Double = str1.Grafica.Punti3D(i).X - str2.Grafica.Punti3D(k).X
                        Dim dY As Double = str1.Grafica.Punti3D(i).Y - str2.Grafica.Punti3D(k).Y
                        Dim dz As Double = str1.Grafica.Punti3D(i).Z - str2.Grafica.Punti3D(k).Z

                        ' Every point of str1 is shifted by -d, so the shape is kept and point i
                        ' ends exactly on point k; in the example it moves to (4,2,0).
                        For t As Integer = 0 To str1.Grafica.Punti3D.Count - 1
                            str1.Grafica.Punti3D(t).X -= dX
                            str1.Grafica.Punti3D(t).Y -= dY
                            str1.Grafica.Punti3D(t).Z -= dz
                        Next


                        TRED_AggiornaSenzaCambiareInquadratura(False)
                        End If

                    Else

                        MsgBox(My.Resources.Resources.Seleziona_un_punto_di_una_fald, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

                    End If

                    pModo3D_PrimoClick = False
                Else

                    pModo3D_Entity = Viewport_GetPuntoControllo(New System.Drawing.Point(e.X, e.Y), False)

                    pModo3D_Entity_Data = ""
                    pModo3D_Entity_Data = CStr(Viewport1.Entities(pModo3D_Entity).EntityData)


                    If pModo3D_Entity_Data <> "" Then
                        pModo3D_PrimoClick = True

                    Else
                        MsgBox(My.Resources.Resources.Seleziona_un_punto_di_una_fald, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

                    End If


                End If

            ' The entity under the cursor is stored in pModo3D_Entity before Coperture_Trasla
            ' runs.
            Case E_MODO_3D.TRASLA_FALDA

                pModo3D_Entity = Viewport1.GetEntityUnderMouseCursor(New System.Drawing.Point(e.X, e.Y), True)

                Coperture_Trasla()

            ' Two control points define the tilt. The structure passed is the one owning the first
            ' point, while k is read from the second point's data.
            Case E_MODO_3D.INCLINA_FALDA
                If pModo3D_PrimoClick Then

                    pModo3D_Entity2 = Viewport_GetPuntoControllo(New System.Drawing.Point(e.X, e.Y), False)

                    pModo3D_Entity_Data2 = ""
                    pModo3D_Entity_Data2 = CStr(Viewport1.Entities(pModo3D_Entity2).EntityData)

                    If pModo3D_Entity_Data2 <> "" Then

                        Dim r1() As String = pModo3D_Entity_Data.Split("|")
                        Dim r2() As String = pModo3D_Entity_Data2.Split("|")

                        Dim i As Integer = r1(1)
                        Dim k As Integer = r2(1)

                        Coperture_InclinaFalda(i, k, pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(r1(0)))
                        TRED_AggiornaSenzaCambiareInquadratura(False)

                    Else
                        MsgBox(My.Resources.Resources.Seleziona_il_secondo_punto_di_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    End If

                    pModo3D_PrimoClick = False
                Else

                    ' The first point of the tilt is picked with SelezionaEntità set to True.
                    pModo3D_Entity = Viewport_GetPuntoControllo(New System.Drawing.Point(e.X, e.Y), True)

                    pModo3D_Entity_Data = ""
                    pModo3D_Entity_Data = CStr(Viewport1.Entities(pModo3D_Entity).EntityData)

                    If pModo3D_Entity_Data <> "" Then
                        pModo3D_PrimoClick = True
                    Else
                        MsgBox(My.Resources.Resources.Seleziona_il_primo_punto_di_gr, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    End If

                End If
            ' The first click expects an external wall (the ..._verso_aria_esterna_in3D type), and
            ' the second click expects a lateral sub-window covering. A wrong type only shows a
            ' message.
            Case E_MODO_3D.TAGLIA_PARETE

                If pModo3D_PrimoClick Then

                    pModo3D_Entity2 = Viewport1.GetEntityUnderMouseCursor(New System.Drawing.Point(e.X, e.Y), True)
                    Dim str1 As Struttura = CType(Viewport1.Entities(pModo3D_Entity2).EntityData, Struttura)
                    If str1 IsNot Nothing Then
                        If str1.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_copertura_Laterale_Sottofinestra_in3D Then
                            MsgBox(My.Resources.Resources.Seleziona_la_copertura_che_tag, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        End If
                    Else
                        MsgBox(My.Resources.Resources.Seleziona_la_copertura_che_tag, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    End If

                    ' str2 is the wall stored by the first click, read back through
                    ' pModo3D_Entity.
                    Dim str2 As Struttura = CType(Viewport1.Entities(pModo3D_Entity).EntityData, Struttura)
                    Dim pln As Plane

                    ' The plane is built from points 0, 1 and 2 of the covering's Punti3D, so the
                    ' covering needs at least three points.
                    For i As Integer = 0 To str1.Grafica.Punti3D.Count - 1
                        Dim p1 As New Point3D(str1.Grafica.Punti3D(0).X, str1.Grafica.Punti3D(0).Y, str1.Grafica.Punti3D(0).Z)
                        Dim p2 As New Point3D(str1.Grafica.Punti3D(1).X, str1.Grafica.Punti3D(1).Y, str1.Grafica.Punti3D(1).Z)
                        Dim p3 As New Point3D(str1.Grafica.Punti3D(2).X, str1.Grafica.Punti3D(2).Y, str1.Grafica.Punti3D(2).Z)
                        pln = New Plane(p1, p2, p3)
                        If pln IsNot Nothing Then
                            Exit For
                        End If
                    Next

                    If pModo3D_Entity_Data2 <> "" Then

                        Dim r1() As String = pModo3D_Entity_Data.Split("|")
                        Dim r2() As String = pModo3D_Entity_Data2.Split("|")

                        Dim i As Integer = r1(1)
                        Dim k As Integer = r2(1)

                        Coperture_InclinaFalda(i, k, pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(r1(0)))
                        TRED_AggiornaSenzaCambiareInquadratura(False)

                    Else
                        MsgBox(My.Resources.Resources.Seleziona_il_secondo_punto_di_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    End If

                    pModo3D_PrimoClick = False
                Else

                    pModo3D_Entity = Viewport1.GetEntityUnderMouseCursor(New System.Drawing.Point(e.X, e.Y), True)
                    Dim str As Struttura = CType(Viewport1.Entities(pModo3D_Entity).EntityData, Struttura)
                    If str IsNot Nothing Then
                        ' The wall check compares against the 3D external-wall type only; any
                        ' other type, or no Struttura at all, produces the same message.
                        If str.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_perimetrali_esterne_verso_aria_esterna_in3D Then
                            MsgBox(My.Resources.Resources.Seleziona_la_parete_da_tagliar, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                        End If
                    Else
                        MsgBox(My.Resources.Resources.Seleziona_la_parete_da_tagliar, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    End If

                End If


        End Select



    End Sub

    ''' <summary>
    ''' Returns the index of the first entity under the cursor whose EntityData is a String, which
    ''' marks it as a control point. It marks that entity Selected and returns it, or -1 when there
    ''' is none.
    ''' </summary>
    Private Function Viewport_GetPuntoControllo(p As System.Drawing.Point, Optional SelezionaEntità As Boolean = False) As Integer
        On Error Resume Next

        Dim i As Integer()
        ' GetAllEntitiesUnderMouseCursor can return Nothing when nothing is under the point, hence
        ' the explicit -1.
        i = Viewport1.GetAllEntitiesUnderMouseCursor(p, True)

        If i Is Nothing Then Return -1

        Dim appoggio

        ' Entities are checked in the returned order, and the first one carrying String data wins,
        ' so a solid lying under a control point does not hide it.
        For k As Integer = 0 To i.Length - 1
            appoggio = Viewport1.Entities(i(k)).EntityData
            If TypeOf appoggio Is String Then
                If SelezionaEntità = True Then
                End If
                Viewport1.Entities(i(k)).Selected = True
                Return i(k)
            End If
        Next

        Return -1

    End Function
#End Region


#Region "Aggetti"

    ''' <summary>
    ''' Updates transmittances and room associations, then, if forced or if the building uses
    ''' automatic overhangs, computes obstructions, horizontal overhangs and left vertical overhangs
    ''' for each eligible structure. The results are logged to a file in the temporary folder.
    ''' </summary>
    Public Sub Aggetti_Calcola(ByVal forzaRicalcolo As Boolean)
        On Error Resume Next

        ' The same log path is passed to every calculation call below.
        Dim file As String = System.IO.Path.Combine(pFolderTemp, "aggetti_log.txt")

        Cursor = Cursors.WaitCursor


        ' Runs even when no overhangs are recalculated, so transmittances, thicknesses and
        ' structure-to-room links are refreshed on every call.
        Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()
        Dispersioni_AssociaStruttureLocale()

        If forzaRicalcolo OrElse pEdificio.AggettiAutomatici Then

            Dim li As Integer
            Dim str As Struttura

            ' First pass over all levels: the dictionaries and point cloud of each level are built
            ' before any structure is computed in the second pass.
            For i As Integer = 0 To pEdificio.Livelli.Count - 1
                li = i
                pEdificio.Livelli(i).Strutture.CreaDizionari(pEdificio.AggettiAutomatici_CopertureAggettanti)
                pEdificio.GetNuvolaPuntiEdificio(li)
            Next

            For i As Integer = 0 To pEdificio.Livelli.Count - 1
                li = i


                For k As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1

                    str = pEdificio.Livelli(i).Strutture(k)

                    ' Only structures flagged for automatic overhangs are computed; the others
                    ' keep their current values.
                    If str.AggettiAutomatici = True Then

                        If str.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura_fittizia_valida_solo_per_ponderazione Then Continue For
                        If str.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_elementi_collezione Then Continue For

                        ' Not(a <> x AndAlso a <> y ...) is the same as a = x OrElse a = y ..., so
                        ' the four non-3D perimeter types are skipped here.
                        If Not (str.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_perimetrali_esterne_verso_aria_esterna _
                            AndAlso str.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_perimetrali_esterne_verso_locali_non_riscaldati _
                            AndAlso str.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_perimetrali_interne_verso_ambienti_non_climatizzati _
                            AndAlso str.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_perimetrali_esterne_verso_terreno) Then Continue For

                        ' 3D windows and glazed doors are skipped, so among 3D elements it is
                        ' opaque ones such as walls that get obstructions and overhangs.
                        If str.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Strutture_trasparenti_esterne_vetrate_porte_vetrate_finestre_in3D Then Continue For

                        ' The three calculations run in this order on the same structure and level
                        ' index, each writing to the shared log file.
                        pEdificio.CalcolaOstruzioni(str, file, li)
                        pEdificio.CalcolaAggettiOrizzontali(str, file, li)
                        pEdificio.CalcolaAggettiVerticali_Sinistri(str, file, li)


                    End If


                Next k


            Next

        End If

        ' The cursor is reset to the arrow after both paths, whether or not anything was
        ' recalculated.
        Cursor = Cursors.Arrow

    End Sub

#End Region


End Class


End Namespace
