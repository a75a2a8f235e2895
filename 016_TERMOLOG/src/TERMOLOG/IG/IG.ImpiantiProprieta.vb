' Drives the plant editing side of the drawing control: it fills the property panel for the
' current object or room and applies edits to plant objects on the current level. Those edits
' include label toggling, rotation, pipe and panel reshaping and guide shifting. Geometric edits
' read the clicked points in pListaCLIC, mostly the first two, and match objects whose drawing
' level name equals the current level's name. Edits take an undo snapshot with Undo_Push and, on
' paths where no target accepts the edit, discard it with Undo_KillLast. Almost every routine runs
' under On Error Resume Next, so a failing step is skipped rather than reported.
Imports TERMOLOG.Archivi
Imports WW
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports System.Math
Imports TERMOLOG.Archivi.Edificio
Imports WW.Math.Geometry
Imports WW.Math
Imports WW.Cad.Base
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model
Imports WW.Cad.Drawing
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports Newtonsoft.Json.Linq
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Viewer.IG_Viewer3D

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region "Impianti"

    ''' <summary>
    ''' Fills PanelProprietàImpianto by hiding every child control and then letting one Mostra
    ''' routine show its own controls. With an object it dispatches on TipoOggetto. Without one it
    ''' shows a room's properties, falling back to the whole plant's properties when no room
    ''' applies.
    ''' </summary>
    Private Sub Impianti_MostraProprietà(ByVal oggetto As TERMOLOG.Archivi.clClasseBase)
        On Error Resume Next
        ' The panel is left untouched unless OttimizzaPerImpianti is set.
        If OttimizzaPerImpianti = False Then Exit Sub
        ' IIf evaluates both arguments, so Impianti_getFirstElement runs even when an object is
        ' passed; its result is used only when oggetto is Nothing.
        Dim ogg As TERMOLOG.Archivi.clClasseBase = IIf(oggetto Is Nothing, Me.Impianti_getFirstElement, oggetto)
        Dim mostraMsg As Boolean = ogg IsNot Nothing

        ' Layout stays suspended while controls are hidden and shown, and is resumed and repainted
        ' at the end.
        PanelProprietàImpianto.SuspendLayout()

        For c = 0 To PanelProprietàImpianto.Controls.Count - 1
            PanelProprietàImpianto.Controls(c).Visible = False
        Next

        If mostraMsg Then
            ' An object type without a Case here leaves the panel with every control hidden.
            Select Case ogg.TipoOggetto
                Case clClasseBase.E_TIPO_OGGETTO.Adduzione
                    Me.Impianti_Selezione_Mostra_Adduzione(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Tubo
                    Me.Impianti_Selezione_Mostra_Tubo(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Pannello
                    Me.Impianti_Selezione_Mostra_Pannello(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Radiator
                    Me.Impianti_Selezione_Mostra_Radiatore(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Ventilconvettore
                    Me.Impianti_Selezione_Mostra_Ventilo(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.T
                    Me.Impianti_Selezione_Mostra_T(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Collettore
                    Me.Impianti_Selezione_Mostra_Collettore(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Collega
                    Me.Impianti_Selezione_Mostra_Collega(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Proviene
                    Me.Impianti_Selezione_Mostra_proviene(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Valvola
                    Me.Impianti_Selezione_Mostra_Valvola(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Curva
                    Me.Impianti_Selezione_Mostra_Curva(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Rubinetto
                    Me.Impianti_Selezione_Mostra_Rubinetto(ogg)
                Case clClasseBase.E_TIPO_OGGETTO.Generatore
                    Me.Impianti_Selezione_Mostra_Generatore(ogg)
            End Select
        Else

            Dim lstStrutture As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura) = Nothing
            ' The room remembered in p_LastGUIDImpianti takes priority over the current structure
            ' selection; the selection is used only when no such room is found.
            If p_LastGUIDImpianti <> "" Then
                Dim found As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.GetLocale(p_LastGUIDImpianti)
                If found IsNot Nothing Then
                    lstStrutture = New List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
                    lstStrutture.Add(found)
                End If
            End If
            If lstStrutture Is Nothing Then
                lstStrutture = Modifica_GetSelezione()
            End If

            ' Only the first structure is considered, and only when it is a Locale that also
            ' exists in pImpianto.collLocali.
            If lstStrutture.Count >= 1 AndAlso lstStrutture(0).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Locale Then
                Dim loc As TERMOLOG.Archivi.clLocaleImpianti = pImpianto.collLocali.Find(lstStrutture(0).GUID)
                If loc IsNot Nothing Then
                    Me.Impianti_Selezione_Mostra_Locale(loc)
                    mostraMsg = True
                End If
            End If

            ' Reached when the structure list is empty, its first item is not a room, or the room
            ' is missing from the plant.
            If Not mostraMsg Then
                'se non è stata mostrata qualche proprietà del locale mostro quelle dell'impianto
                'e poi anche quelle generali
                Me.Impianti_Selezione_Mostra_Impianto()
            End If

        End If

        PanelProprietàImpianto.ResumeLayout()
        PanelProprietàImpianto.Refresh()

    End Sub

    ''' <summary>
    ''' Only flips the checked state of the spline menu item.
    ''' </summary>
    Public Sub Impianti_UsaSpline()
        Me.TuboSplineMenuItem.Checked = Not TuboSplineMenuItem.Checked
    End Sub

    ''' <summary>
    ''' With suSelezione True, flips NascondiTesto on each selected object of the current level and
    ''' warns when none is selected. With suSelezione False, sets NascondiTesto to valore on every
    ''' object of the level. Does nothing while an insertion is in progress.
    ''' </summary>
    Public Sub Impianti_ToggleComment(Optional ByVal suSelezione As Boolean = True, Optional ByVal valore As Boolean = False)
        On Error Resume Next
        If Me.Input_InInserimento Then Exit Sub

        Dim ok As Boolean
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            ' Level names are compared exactly here, whereas Impianti_RuotaSelezione compares them
            ' lower-cased.
            If pImpianto.collOggetti.Item(i).istanzaDisegno.Livello = pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome Then
                If Not suSelezione Then
                    pImpianto.collOggetti.Item(i).istanzaDisegno.NascondiTesto = valore
                Else
                    If pImpianto.collOggetti.Item(i).Selezionato Then
                        pImpianto.collOggetti.Item(i).istanzaDisegno.NascondiTesto = Not pImpianto.collOggetti.Item(i).istanzaDisegno.NascondiTesto
                        ok = True
                    End If
                End If
            End If
        Next
        If suSelezione AndAlso Not ok Then
            MsgBox(My.Resources.Seleziona_gli_oggetti_sui_cui_, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Marks the object under the mouse as selected without clearing other selections.
    ''' </summary>
    Private Sub Impianti_SelezionaDaPosMouse(ByVal x As Single, ByVal y As Single)
        On Error Resume Next

        Dim ss As String = D2DImpianto.GetSelectionFromMousePos(x, y)

        ' The selection string is split on "|" and its last field is taken as an index into
        ' collOggetti; for example "a|b|7" selects item 7.
        If ss <> "" And (ss.Contains("|")) Then
            Dim parti() As String = Split(ss, "|")
            Dim idx As Integer = parti(parti.Length - 1)
            pImpianto.collOggetti.Item(idx).Selezionato = True
        End If

    End Sub

    ''' <summary>
    ''' Saves one JPG per building level as tempFolder\nomeimmagini_i.jpg, e.g. "foto_0.jpg",
    ''' "foto_1.jpg". Tab index i is taken to show level i. The previously selected tab is restored
    ''' afterwards.
    ''' </summary>
    Public Sub Impianti_FotoLivelli(ByVal tempFolder As String, ByVal nomeimmagini As String)
        On Error Resume Next
        Dim lastPiano As Integer = Me.TabControlAdv1.SelectedIndex
        Dim nomefile As String
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            Me.TabControlAdv1.SelectedIndex = i
            ' DoEvents lets the tab switch be processed before zooming and capturing, so the image
            ' shows the newly selected level.
            Application.DoEvents()
            Me.Zoom_Tutto()
            ' Anti-aliasing is enabled only for the capture and turned off again after each save.
            D2DImpianto.AntiAlias = True
            D2DImpianto.Refresh()
            nomefile = Path.Combine(tempFolder, nomeimmagini & "_" & i.ToString & ".jpg")
            D2DImpianto.SalvaJPG(nomefile)
            D2DImpianto.AntiAlias = False
        Next
        Me.TabControlAdv1.SelectedIndex = lastPiano
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Asks for a distance, 0.05 by default, and applies InfittisciLato with the first two clicked
    ''' points to each panel that has pipes. It stops at the first panel that reports success,
    ''' keeping the undo snapshot. When no panel succeeds, the snapshot is discarded.
    ''' </summary>
    Private Sub Impianti_InfittisciPannello()
        On Error Resume Next
        Dim dist As Double = 0.05
        Dim frm As New frmDistanza
        frm.txtDistanza.Text = dist.ToString("N2")
        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The text is converted implicitly, so it is parsed with the current culture's number
            ' format.
            dist = frm.txtDistanza.Text
            Undo_Push(True)
            Dim pan As TERMOLOG.Archivi.clPannello
            For i As Integer = 0 To pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti.Item(i).isPannello Then
                    pan = pImpianto.collOggetti(i)
                    If pan.Tubi IsNot Nothing AndAlso pan.Tubi.Count > 0 Then
                        If pan.InfittisciLato(pListaCLIC.Item(0).X, pListaCLIC.Item(0).Y, pListaCLIC.Item(1).X, pListaCLIC.Item(1).Y, dist) Then
                            Exit Sub
                        End If
                    End If
                End If
            Next i
            Undo_KillLast()
        End If
    End Sub

    ''' <summary>
    ''' Sets the distance between two clicked points to a value the user types. The difference from
    ''' the measured length, taken along the unit direction from click 0 to click 1, moves the pipe,
    ''' adduction or panel segment under the second click. When no such object is there, the guide
    ''' nearest the second click moves instead. Example: clicks (0,0) and (3,4) give L=5 and
    ''' direction (0.6,0.8); typing 6 gives L=1 and a shift of (0.6,0.8).
    ''' </summary>
    Private Sub Impianti_RegolaDistanza()
        On Error Resume Next

        'determinazione dell'oggetto clicatao
        Dim deltaX As Single = pListaCLIC(1).X - pListaCLIC(0).X
        Dim deltaY As Single = pListaCLIC(1).Y - pListaCLIC(0).Y
        Dim L As Single = System.Math.Sqrt(deltaX ^ 2 + deltaY ^ 2)
        ' Coincident clicks give L=0 and are ignored, which also avoids a division by zero.
        If L > 0 Then
            deltaX = deltaX / L
            deltaY = deltaY / L

            Dim frm As New frmDistanza
            frm.txtDistanza.Text = L.ToString("N2")
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' From here L holds the change in length, which may be negative and so moves the
                ' segment back toward the first click.
                L = CSng(frm.txtDistanza.Text) - L

                'prendo come punto di trascinamento il punto piu lontano
                Dim x As Single = pListaCLIC(0).X
                Dim y As Single = pListaCLIC(0).Y
                Dim xref As Single
                Dim yref As Single
                ' xref and yref are passed by reference and are overwritten by each later lookup,
                ' so only the values from the last call survive.
                Dim clA As TERMOLOG.Archivi.clClasseBase = Me.Impianti_GetClosest(x, y, xref, yref)

                x = pListaCLIC(1).X
                y = pListaCLIC(1).Y
                Dim clB As TERMOLOG.Archivi.clClasseBase = Me.Impianti_GetClosest(x, y, xref, yref)

                deltaX = deltaX * L
                deltaY = deltaY * L

                If clB IsNot Nothing Then
                    If clB.isTubo OrElse clB.isAdduzione Then
                        Undo_Push(True)
                        clB.istanzaDisegno.TraslaSegmento(x, y, deltaX, deltaY)
                    Else
                        If clB.isPannello Then
                            Undo_Push(True)
                            DirectCast(clB, clPannello).TraslaSegmento(x, y, deltaX, deltaY)
                        End If
                    End If
                Else
                    x = pListaCLIC(0).X
                    y = pListaCLIC(0).Y
                    ' For guides, a vertical guide moves by the X component of the shift and any
                    ' other guide by the Y component.
                    Dim clAg As TERMOLOG.Archivi.Edificio.Guida = Me.Guide_GetClosest(x, y, xref, yref)
                    x = pListaCLIC(1).X
                    y = pListaCLIC(1).Y
                    Dim clBg As TERMOLOG.Archivi.Edificio.Guida = Me.Guide_GetClosest(x, y, xref, yref)

                    If clBg IsNot Nothing Then
                        If clBg.Tipo = Archivi.Edificio.Guida.eTipo.verticale Then
                            clBg.Trasla(deltaX)
                        Else
                            clBg.Trasla(deltaY)
                        End If
                    End If

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the first object, in collection order, whose hit test at (x,y) succeeds, not the
    ''' geometrically nearest one, and Nothing when none is hit. Pipes and adductions are tested on
    ''' their drawing instance; panels are tested only if they contain pipes. Levels are not
    ''' filtered here. xref and yref receive whatever the hit test writes.
    ''' </summary>
    Private Function Impianti_GetClosest(ByVal x As Single, ByVal y As Single, ByRef xref As Single, ByRef yref As Single) As TERMOLOG.Archivi.clClasseBase
        On Error Resume Next
        Dim pan As TERMOLOG.Archivi.clPannello

        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti.Item(i).isTubo OrElse pImpianto.collOggetti.Item(i).isAdduzione Then
                If pImpianto.collOggetti.Item(i).istanzaDisegno.hitTest(x, y, xref, yref) Then
                    Return pImpianto.collOggetti.Item(i)
                End If
            Else
                If pImpianto.collOggetti.Item(i).isPannello Then
                    pan = pImpianto.collOggetti(i)
                    If pan.Tubi IsNot Nothing AndAlso pan.Tubi.Count > 0 Then
                        If pan.hitTest(x, y, xref, yref) Then
                            Return pImpianto.collOggetti.Item(i)
                        End If
                    End If
                End If
            End If
        Next i

        Return Nothing
    End Function

    ''' <summary>
    ''' Passes all clicked points as a path to AggiungiPercorsoAPannello for each panel with pipes
    ''' on the current level, optionally only selected ones. It stops at the first panel that
    ''' accepts the path. The function never assigns its result, so it returns False.
    ''' </summary>
    Private Function Impianti_EstendiPannello(ByVal soloSuSelezione As Boolean) As Boolean
        On Error Resume Next
        Dim tolleranza As Single = 0.01
        Dim pts As New List(Of WW.Math.Point2D)
        For i As Integer = 0 To pListaCLIC.Count - 1
            pts.Add(New WW.Math.Point2D(pListaCLIC(i).X, pListaCLIC(i).Y))
        Next
        Dim ok As Boolean = True
        For k As Integer = 0 To pImpianto.collOggetti.Count - 1
            If soloSuSelezione AndAlso Not pImpianto.collOggetti.Item(k).Selezionato Then Continue For
            If pImpianto.collOggetti.Item(k).istanzaDisegno.Livello = pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome Then
                If pImpianto.collOggetti.Item(k).isPannello Then
                    Dim p As TERMOLOG.Archivi.clPannello = pImpianto.collOggetti.Item(k)
                    ' An undo snapshot is pushed for each panel tried, but only the last one is
                    ' discarded when no panel accepts the path.
                    If p.Tubi.Count > 0 Then
                        Undo_Push(True)
                        If p.AggiungiPercorsoAPannello(pts) Then
                            ok = False
                            Exit For
                        End If
                    End If
                End If
            End If
        Next

        If ok Then Undo_KillLast()
    End Function

    ''' <summary>
    ''' Finds a point on a panel pipe within 0.01 of the first click and splits that pipe's ordered
    ''' point list there. The matched point and all earlier points become the supply points, and the
    ''' remaining points, reversed, become the return points. Example: six points matched at index 2
    ''' give supply 0,1,2 and return 5,4,3. Returns True when a point is found.
    ''' </summary>
    Private Function Impianti_SpostaRitorno()
        On Error Resume Next

        Dim x As Single
        Dim y As Single
        Dim tollerance As Single = 0.01
        x = pListaCLIC(0).X
        y = pListaCLIC(0).Y
        Dim found As Integer = -1
        Dim pts As List(Of WW.Math.Point2D)
        For k As Integer = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti.Item(k).istanzaDisegno.Livello =
               pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome Then
                If pImpianto.collOggetti.Item(k).isPannello Then
                    Dim p As TERMOLOG.Archivi.clPannello = pImpianto.collOggetti.Item(k)
                    If p.Tubi.Count > 0 Then
                        Undo_Push(True)

                        'cerco il punto su uno dei tubi
                        'trovato il punto devo dividere il tubo da quel punto in poi ed inverto l'ordine
                        For idxT As Integer = 0 To p.Tubi.Count - 1
                            pts = p.Tubi(idxT).GetTubiN(False)
                            For i As Integer = 0 To pts.Count - 1
                                If Abs(pts(i).X - x) < tollerance AndAlso Abs(pts(i).Y - y) < tollerance Then
                                    found = i
                                    Exit For
                                End If
                            Next
                            If found <> -1 Then
                                ' Incremented so the matched point itself ends the supply list.
                                found += 1
                                p.Tubi(idxT).PuntiMandata.Clear()
                                p.Tubi(idxT).PuntiRitorno.Clear()
                                p.Tubi(idxT).PuntiMandata.AddRange(pts.GetRange(0, found).ToArray)
                                p.Tubi(idxT).PuntiRitorno.AddRange(pts.GetRange(found, pts.Count - found).ToArray)
                                p.Tubi(idxT).PuntiRitorno.Reverse()
                                Exit For
                            End If
                        Next
                        If found <> -1 Then
                            Exit For
                        End If

                    End If
                End If
            End If
        Next

        If found = -1 Then
            Undo_KillLast()
        End If
        Return found <> -1
    End Function

    ''' <summary>
    ''' Closes a polygon through the clicked points and uses its centroid to preselect the
    ''' current-level panel whose outline contains it, together with that panel's imposed or
    ''' calculated pitch. On OK it fills a clone of the chosen panel with a spiral or serpentine
    ''' inside the polygon. The new pipe is then added to frm.Pannello. The function never assigns
    ''' its result.
    ''' </summary>
    Private Function Impianti_EstendiPannello2(ByVal spirale As Boolean) As Boolean
        On Error Resume Next
        Dim tolleranza As Single = 0.01
        Dim frm As New frmPannello
        Dim ch As WW.Math.Geometry.Polygon2D = New WW.Math.Geometry.Polygon2D()
        For i As Integer = 0 To pListaCLIC.Count - 1
            ch.Add(New WW.Math.Point2D(pListaCLIC(i).X, pListaCLIC(i).Y))
        Next
        Dim ct As WW.Math.Point2D = ch.GetCentroid
        Dim dp As Double
        Dim listP As List(Of TERMOLOG.Archivi.clPannello) = pImpianto.collOggetti.GetPannelli(False, pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome)
        frm.Pannelli = listP
        For k As Integer = 0 To listP.Count - 1
            If listP(k).istanzaDisegno.getPoligonoPannello.IsInside(ct) Then
                frm.Pannello = listP.Item(k)
                If listP.Item(k).ImponiPasso Then
                    frm.Passo = listP.Item(k).PassoImposto
                Else
                    frm.Passo = listP.Item(k).PassoDiCalcolo
                End If
                Exit For
            End If
        Next
        frm.Spirale = spirale
        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'ok genero la spirale...o la serpentina
            Dim p As TERMOLOG.Archivi.clPannello = frm.Pannello.Clone
            'ora mi creo i tubi della serpentina
            'distanza Bordo
            If p.GUID_Locale <> "" AndAlso pImpianto.collLocali.Find(p.GUID_Locale) IsNot Nothing Then
                If pImpianto.collLocali.Find(p.GUID_Locale).HaDistanzaSnap Then
                    dp = pImpianto.collLocali.Find(p.GUID_Locale).DistanzaSnap / 100
                End If
            End If

            dp = frm.DistanzaBordo

            'passo
            pImpianto.Passo = frm.Passo / 100
            'alloco la serpentina
            p.Tubi.Clear()
            If frm.Spirale Then
                p.CreaSpirale(ch, pImpianto.Passo, dp)
            Else
                p.CreaSerpentina(ch, pImpianto.Passo, dp)
            End If

            Dim pts As List(Of WW.Math.Point2D) = p.Tubi(0).GetTubiN(False)
            ' The snapshot is taken only now because the clone p is a separate working copy; the
            ' object that actually changes is frm.Pannello.
            Undo_Push(True)
            'tolgo l'ultimo elemento se uguale al primo
            If Abs(ch(0).X - ch(ch.Count - 1).X) < 0.001 Then
                If Abs(ch(0).Y - ch(ch.Count - 1).Y) < 0.001 Then
                    ch.RemoveAt(ch.Count - 1)
                End If
            End If
            ' Outset with -0.01 changes the outline that the inside test below checks the old pipe
            ' points against.
            ch.Outset(-0.01)
            ' Only the first existing pipe's supply points are checked. If any lies inside the
            ' drawn area, every existing pipe is replaced; otherwise the new pipe is added next to
            ' them.
            If frm.Pannello.Tubi.Count > 0 Then
                For i1 As Integer = 0 To frm.Pannello.Tubi(0).PuntiMandata.Count - 1
                    If ch.IsInside(frm.Pannello.Tubi(0).PuntiMandata(i1)) Then
                        frm.Pannello.Tubi.Clear()
                        Exit For
                    End If
                Next
            End If
            frm.Pannello.Tubi.Add(p.Tubi(0))
        End If

    End Function

    ''' <summary>
    ''' Drags vertices by the vector from click 0 to click 1. Every vertex of a pipe or adduction on
    ''' the current level within 0.01 of click 0 is moved by that vector, optionally only on
    ''' selected objects. Impianti_SpezzaESdoppiaTubo then splits another pipe passing through the
    ''' vertex's new position.
    ''' </summary>
    Private Function Impianti_EstendiTubo(ByVal soloSuSelezione As Boolean) As Boolean
        On Error Resume Next
        Dim tolleranza As Single = 0.01
        Dim x As Single
        Dim y As Single

        Dim dX As Single = pListaCLIC(1).X - pListaCLIC(0).X
        Dim dY As Single = pListaCLIC(1).Y - pListaCLIC(0).Y

        Dim undg As Boolean
        ' A drag shorter than the tolerance in both axes is ignored.
        If Abs(dX) > tolleranza OrElse Abs(dY) > tolleranza Then
            x = pListaCLIC(0).X
            y = pListaCLIC(0).Y
            For k As Integer = 0 To pImpianto.collOggetti.Count - 1
                If soloSuSelezione AndAlso Not pImpianto.collOggetti.Item(k).Selezionato Then Continue For
                If pImpianto.collOggetti.Item(k).istanzaDisegno.Livello =
                pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome Then
                    'sono nel livello corrente
                    If pImpianto.collOggetti.Item(k).isTubo OrElse pImpianto.collOggetti.Item(k).isAdduzione Then
                        For idxP As Integer = 0 To pImpianto.collOggetti.Item(k).istanzaDisegno.Punti.Count - 1
                            Dim p As PointF = pImpianto.collOggetti.Item(k).istanzaDisegno.Punti.Item(idxP)
                            If Abs(p.X - x) < tolleranza AndAlso Abs(p.Y - y) < tolleranza Then
                                ' undg ensures a single snapshot for the whole drag, although each
                                ' split call pushes its own snapshot as well.
                                If Not undg Then
                                    Undo_Push(True)
                                    undg = True
                                End If
                                Dim nP As New PointF(p.X + dX, p.Y + dY)
                                pImpianto.collOggetti.Item(k).istanzaDisegno.Punti.Item(idxP) = nP
                                ' The moved object's GUID is excluded so a pipe is never split by
                                ' its own moved vertex.
                                Me.Impianti_SpezzaESdoppiaTubo(nP.X, nP.Y, False, pImpianto.collOggetti.Item(k).GUID)
                            End If
                        Next
                    End If
                End If
            Next k
        End If
    End Function

    ''' <summary>
    ''' Adds an angle to the Rotazione of every selected object on the current level, comparing
    ''' level names case-insensitively. When ruota is not -1 the dialog is skipped and ruota is
    ''' used, e.g. 90 adds 90 to each rotation. Because -1 marks the absence of a value, an angle of
    ''' exactly -1 always opens the dialog.
    ''' </summary>
    Public Sub Impianti_RuotaSelezione(Optional ByVal ruota As Single = -1)
        On Error Resume Next
        ' The selected objects are gathered into listaOggettiImpiantiSelezionati first so the
        ' dialog opens only when something is selected.
        Me.listaOggettiImpiantiSelezionati = New TERMOLOG.Archivi.clCollezioneOggetti
        For ss As Integer = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti.Item(ss).istanzaDisegno.Livello.ToLower = pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome.ToLower Then
                If pImpianto.collOggetti.Item(ss).Selezionato Then
                    'ok
                    Me.listaOggettiImpiantiSelezionati.Add(pImpianto.collOggetti.Item(ss))
                End If
            End If
        Next
        If Me.listaOggettiImpiantiSelezionati.Count > 0 Then
            Dim frm As New frmRuota
            If ruota <> -1 Then
                frm.txtAngolo.Text = ruota
            End If
            ' OrElse short-circuits, so the dialog is shown only when no angle was passed.
            If ruota <> -1 OrElse frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Undo_Push(True)
                For ss As Integer = 0 To pImpianto.collOggetti.Count - 1
                    If pImpianto.collOggetti.Item(ss).istanzaDisegno.Livello.ToLower = pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome.ToLower Then
                        If pImpianto.collOggetti.Item(ss).Selezionato Then
                            pImpianto.collOggetti.Item(ss).istanzaDisegno.Rotazione = pImpianto.collOggetti.Item(ss).istanzaDisegno.Rotazione + CSng(frm.txtAngolo.Text)
                        End If
                    End If
                Next
                Aggiorna(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the first pipe, adductions excluded, on the current level that is hit at (x,y) and
    ''' whose GUID differs from guiddaescludere. Returns True after one split, and False after
    ''' discarding the snapshot when no pipe is hit.
    ''' </summary>
    Private Function Impianti_SpezzaESdoppiaTubo(ByVal x As Single, ByVal y As Single, ByVal soloSuSelezione As Boolean, ByVal guiddaescludere As String) As Boolean
        On Error Resume Next
        Dim tolleranza As Single = 0.001

        Undo_Push(True)
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            If soloSuSelezione AndAlso Not pImpianto.collOggetti.Item(i).Selezionato Then Continue For
            If pImpianto.collOggetti.Item(i).istanzaDisegno.Livello = pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome Then
                If pImpianto.collOggetti.Item(i).GUID = guiddaescludere Then Continue For
                If pImpianto.collOggetti.Item(i).isTubo Then
                    Dim t As TERMOLOG.Archivi.clTubo = pImpianto.collOggetti.Item(i)
                    Dim idxSpezz As Integer
                    Dim ritorno As Boolean = t.istanzaDisegno.hitTest(x, y, True, idxSpezz)
                    ' And evaluates both operands; a split needs both a hit and a valid index.
                    If ritorno And idxSpezz <> -1 Then
                        'spezzo il tubo
                        Dim nuovotubo As TERMOLOG.Archivi.clTubo = t.Clone
                        nuovotubo.GUID = System.Guid.NewGuid().ToString
                        'cancello i punti dopo
                        t.istanzaDisegno.Punti.RemoveRange(idxSpezz + 1, t.istanzaDisegno.Punti.Count - idxSpezz - 1)

                        nuovotubo.istanzaDisegno.Punti.RemoveRange(0, idxSpezz)
                        pImpianto.collOggetti.Add(nuovotubo)

                        Aggiorna(False)
                        Return True
                    End If
                End If

            End If
        Next
        Undo_KillLast()
        Return False
    End Function

#End Region

End Class
End Namespace
