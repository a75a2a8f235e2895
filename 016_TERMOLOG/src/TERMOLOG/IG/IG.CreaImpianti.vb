' Creates heating-system objects (pipes, feed lines, floor panels) at a clicked point, builds the
' offset path of a panel circuit, makes a snap grid, refreshes panel-to-room links and removes
' zero-length pipes, all as part of the IG user control. The creation functions read defaults from
' pImpianto, style the drawing instance from a Primitiva, tag it with the current level name and
' add it to pImpianto.collOggetti. The clicked-point list pListaCLIC is shared: clipboard import
' appends to it, and the closed-polygon test, path builder (which writes pListaCLIC2) and
' snap-grid builder (which writes pPuntiOggetti) read it. Most methods use On Error Resume Next,
' so a failing statement is skipped and the method carries on with whatever values it already
' holds.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports WW.Cad.Drawing
Imports WW.Math
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports WW.Cad.Base
Imports WW
Imports TERMOLOG.Viewer
Imports devDept.Geometry
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind to its events.
    ''' </summary>
    Private WithEvents ctrElencoGenerico1 As ctrElencoGenerico


    ''' <summary>
    ''' Shared handler for the radiator, panel and fan-coil property controls; it re-raises
    ''' ViewLocali with this control as sender and the same arguments.
    ''' </summary>
    Private Sub ctrPropRadiatore_ViewLocali(ByVal sender As Object, ByVal e As TERMOLOG.Strumenti.EventArgsImpianti) Handles ctrPropRadiatore.ViewLocali, ctrPropPannello.ViewLocali, ctrPropVentilo.ViewLocali
        RaiseEvent ViewLocali(Me, e)
    End Sub

    ''' <summary>
    ''' ProfPannello is reset before the event so that a handler can write a depth into it while the
    ''' event runs. The value is then pushed back into the sender through late binding, so the
    ''' sender receives 0 when no handler sets it.
    ''' </summary>
    Private Sub ctrPropPannello_ViewTubiInSezione(ByVal sender As Object, ByVal e As TERMOLOG.Strumenti.EventArgsImpianti) Handles ctrPropPannello.ViewTubiInSezione
        ProfPannello = 0
        RaiseEvent ViewTubiInSezione(Me, e)
        sender.ProfonditàIniettata = Me.ProfPannello
    End Sub

    ''' <summary>
    ''' Paints a one-pixel silver border line down the right edge of the button.
    ''' </summary>
    Private Sub btnRight_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnRight.Paint
        'Disegno bordo
        e.Graphics.DrawLine(Pens.Silver, btnRight.Width - 1, 0, btnRight.Width - 1, btnRight.Height - 1)
    End Sub




    ''' <summary>
    ''' Creates a pipe at (x, y). In secondary-pipe insert mode it uses the secondary default id,
    ''' otherwise the primary one. It styles the pipe from the Ret primitive and adds it to the
    ''' plant collection before the thickness and layer are set. Under resumed errors, the object is
    ''' still added and returned even when a step such as the level lookup fails.
    ''' </summary>
    Private Function Impianti_CreaNuovoTubo(ByVal x As Single, ByVal y As Single) As clTubo

        On Error Resume Next

        Dim Terminale As New clTubo
        Terminale = New clTubo

        If p_Modo = E_MODO.E_INSERT_TUBOSEC Then
            Terminale.idDB = pImpianto.default_id_tubo2
        Else
            Terminale.idDB = pImpianto.default_id_tubo1
        End If

        ' An id of zero or less means no default record, so the pipe keeps the values its
        ' constructor gave it.
        If Terminale.idDB > 0 Then
            Terminale.readFromDB(Terminale.idDB, Nothing)
        End If

        Dim k As New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.Ret, False, False)
        Terminale.istanzaDisegno.SpessoreLinea = k.Linea.Width
        Terminale.istanzaDisegno.ColoreFill = Color.Transparent
        Terminale.istanzaDisegno.Colore = k.Linea.Color
        Terminale.istanzaDisegno.TipoFill = Drawing.Drawing2D.HatchStyle.BackwardDiagonal

        Terminale.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.TUBO
        Terminale.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome

        Terminale.istanzaDisegno.Commento = "G=[g] ; H=[h]"

        Terminale.istanzaDisegno.x = x
        Terminale.istanzaDisegno.y = y

        pImpianto.collOggetti.Add(Terminale)
        Terminale.istanzaDisegno.Spessore = 10
        Terminale.istanzaDisegno.LayerName = "Tubi"

        Return Terminale

    End Function

    ''' <summary>
    ''' Creates a feed line at (x, y). If the collection already holds one, that one is cloned so
    ''' the new line inherits its data and style. Otherwise a fresh line copies its pipe data from
    ''' the default panel record.
    ''' </summary>
    Private Function Impianti_CreaNuovaAdduzione(ByVal x As Single, ByVal y As Single) As clAdduzione

        On Error Resume Next

        Dim Adduzione As clAdduzione
        Adduzione = New clAdduzione

        ' If this lookup raises an error, the assignment is skipped and the blank object made
        ' above is kept, so execution goes to the clone branch.
        Adduzione = pImpianto.collOggetti.GetElemento(clClasseBase.E_TIPO_OGGETTO.ADDUZIONE, True)

        If IsNothing(Adduzione) Then

            Adduzione = New clAdduzione
            Adduzione.idDB = pImpianto.default_id_pannello
            If Adduzione.idDB > 0 Then
                Dim p As New clPannello
                p.readFromDB(Adduzione.idDB, Nothing)
                Adduzione.Di = p.Di
                Adduzione.De = p.De
                Adduzione.LambDat = p.LambDat
                Adduzione.Marca = p.Marca
                Adduzione.Modello = p.Modello
                ' Passi holds semicolon-separated steps and only the first is used: "10;15;20"
                ' gives Passo 10. An empty string makes CSng fail, and Passo is left unchanged.
                Adduzione.Passo = CSng(p.Passi.Split(";"c)(0))
            End If

            Dim a As New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.TuboInstallazionePannelli, False, False)
            Adduzione.istanzaDisegno.SpessoreLinea = a.Linea.Width
            Adduzione.istanzaDisegno.ColoreFill = Color.Transparent
            Adduzione.istanzaDisegno.Colore = a.Linea.Color
            Adduzione.istanzaDisegno.TipoFill = Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Else
            ' The result gets a new GUID, an empty point list and a blank description, so it is
            ' stored as a distinct object with no geometry of its own yet.
            Adduzione = DirectCast(Adduzione.Clone, clAdduzione)
            Adduzione.GUID = System.Guid.NewGuid.ToString
            Adduzione.istanzaDisegno.Punti.Clear()
            Adduzione.Descrizione = ""
        End If

        Adduzione.CalcolaLunghezza()
        Adduzione.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
        Adduzione.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome

        Adduzione.istanzaDisegno.Commento = "G=[g] ; H=[h]"

        Adduzione.istanzaDisegno.x = x
        Adduzione.istanzaDisegno.y = y

        pImpianto.collOggetti.Add(Adduzione)
        Adduzione.istanzaDisegno.Spessore = 10
        Adduzione.istanzaDisegno.LayerName = "Adduzioni"

        Return Adduzione

    End Function

    ''' <summary>
    ''' Creates a floor panel at (x, y) and makes it OggettoImpiantoCorrente. With Ghost True, the
    ''' panel is only a preview: it is not added to the collection, codes are not recomputed and no
    ''' room load is set. It still gets its room link, area and rotation.
    ''' </summary>
    Private Function Impianti_CreaNuovoPannello(ByVal x As Single, ByVal y As Single, Optional ByVal Ghost As Boolean = False) As clPannello

        On Error Resume Next

        Dim Terminale As New clPannello
        Terminale = New clPannello

        Terminale.idDB = pImpianto.default_id_pannello
        If Terminale.idDB > 0 Then
            Terminale.readFromDB(Terminale.idDB, Nothing)
        End If

        Dim k As New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.RetPannello, False, False)
        Terminale.istanzaDisegno.SpessoreLinea = k.Linea.Width
        Terminale.istanzaDisegno.ColoreFill = Color.Transparent
        Terminale.istanzaDisegno.Colore = k.Linea.Color
        Terminale.istanzaDisegno.TipoFill = Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Terminale.Percentuale = 100
        Terminale.Maggiorazione = 0
        ' Passo is scaled by 100, so 0.15 gives 15; a zero or negative plant step falls back to
        ' 20.
        Terminale.PassoImposto = IIf(pImpianto.Passo > 0, 100 * pImpianto.Passo, 20)
        Terminale.Profondità = pImpianto.ProfonditaPannello
        Terminale.idPaVSofCop = pImpianto.iddbPavimento
        If Terminale.PassoImposto <= 0 Then Terminale.PassoImposto = 20

        Terminale.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO
        Terminale.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome

        Terminale.istanzaDisegno.Commento = "P=[potenza] W" & vbCrLf & "G=[g] ; H=[h]"

        Terminale.istanzaDisegno.x = x
        Terminale.istanzaDisegno.y = y

        ' The clicked point is stored as the first vertex of the panel outline.
        Terminale.istanzaDisegno.Punti.Add(New PointF(x, y))

        Terminale.istanzaDisegno.Spessore = 10
        Terminale.istanzaDisegno.LayerName = "Pannelli"

        'Se è ghost non ha senso ne salvare nella collezione oggetti impianto ne aggiungere grip e coordinate al disegno corrente

        If Not Ghost Then

            pImpianto.collOggetti.Add(Terminale)
            ' Codes are recomputed after the add so that the new panel is included.
            pImpianto.RicalcolaCodici()

        End If

        OggettoImpiantoCorrente = Terminale
        Dim GUID_Locale As String = ""
        Dim _Area As Double
        ' Looks up the room under the point, returning its GUID and area through the ByRef
        ' arguments. It passes -1 where the Impianti_AggiornaLocale overloads pass the terminal's
        ' level index.
        hitTest_SonoSuLocale(x, y, GUID_Locale, _Area, -1)
        If GUID_Locale <> "" Then
            Terminale.GUID_Locale = GUID_Locale
            Terminale.AreaUtileLocale = CSng(_Area)
            ' Only a real panel changes the room load; a ghost just records the link.
            If Not Ghost Then pImpianto.SetCaricoLocale(GUID_Locale, clClasseBase.E_TIPO_OGGETTO.PANNELLO)
        Else
            Terminale.GUID_Locale = ""
        End If

        Terminale.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        Return Terminale

    End Function

    ''' <summary>
    ''' Returns True when the last clicked point matches an earlier one within 0.001 on both axes,
    ''' meaning the polyline has been closed. For example, the points (0,0), (5,0), (5,5),
    ''' (0,0.0005) match at the first point. With one point the loop never runs and the result is
    ''' False.
    ''' </summary>
    Private Function Impianti_PoligonoChiusoSuSeStesso() As Boolean

        On Error Resume Next
        Dim x1, y1, x2, y2 As Single
        Dim tolerance As Single = 0.001!

        x1 = pListaCLIC.Item(pListaCLIC.Count - 1).X
        y1 = pListaCLIC.Item(pListaCLIC.Count - 1).Y

        For i As Integer = pListaCLIC.Count - 2 To 0 Step -1
            x2 = pListaCLIC.Item(i).X
            y2 = pListaCLIC.Item(i).Y
            If (System.Math.Abs(x1 - x2) < tolerance) AndAlso (System.Math.Abs(y1 - y2) < tolerance) Then
                Return True

            End If
        Next

        Return False

    End Function


    ''' <summary>
    ''' Fills pListaCLIC2 with the polyline from pListaCLIC offset sideways. At vertex i, the offset
    ''' distance is pListaPASSI(i) times pImpianto.Direzione, whose sign picks the side. End points
    ''' are shifted through the perpendicular helper for their single segment. Inner points move
    ''' along the corner bisector so that both adjoining offset segments stay at that distance.
    ''' pListaPASSI needs at least as many entries as pListaCLIC.
    ''' </summary>
    Private Sub Impianti_CostruisciPercorsoPannello()

        On Error Resume Next

        Dim x1, y1, x2, y2, x3, y3, dx1, dy1, dx2, dy2, m As Single
        Dim x2Pre, y2Pre As Single
        Dim ddx, ddy As Single
        pListaCLIC2.Clear()
        ' With fewer than two points there is no segment, so pListaCLIC2 stays empty.
        If pListaCLIC.Count <= 1 Then Exit Sub
        Dim interasse As Single = CSng(-pImpianto.Passo * pImpianto.Direzione)
        For index As Integer = 0 To pListaCLIC.Count - 1
            interasse = CSng(-pListaPASSI.Item(index) * pImpianto.Direzione)
            If index = 0 Then
                'Estremità iniziale:
                x1 = pListaCLIC.Item(index).X
                y1 = pListaCLIC.Item(index).Y
                x2 = pListaCLIC.Item(index + 1).X
                y2 = pListaCLIC.Item(index + 1).Y

                ' The x1 and y1 values held after this call become the first offset point.
                Call Input_CostruisciPerpendicolare(x1, y1, x2, y2, interasse)

                pListaCLIC2.Add(New PointF(x1, y1))


            ElseIf index = pListaCLIC.Count - 1 Then
                'Estremità finale:
                x1 = pListaCLIC.Item(index - 1).X
                y1 = pListaCLIC.Item(index - 1).Y
                x2 = pListaCLIC.Item(index).X
                y2 = pListaCLIC.Item(index).Y

                Call Input_CostruisciPerpendicolare(x1, y1, x2, y2, interasse)

                pListaCLIC2.Add(New PointF(x2, y2))

            Else

                x1 = pListaCLIC.Item(index - 1).X
                y1 = pListaCLIC.Item(index - 1).Y
                x2 = pListaCLIC.Item(index).X
                y2 = pListaCLIC.Item(index).Y
                x3 = pListaCLIC.Item(index + 1).X
                y3 = pListaCLIC.Item(index + 1).Y

                ' These are unit vectors from the vertex toward the previous and next points; a
                ' zero-length segment is left unscaled to avoid dividing by zero.
                dx1 = x1 - x2
                dy1 = y1 - y2
                m = CSng(System.Math.Sqrt((dx1 * dx1) + (dy1 * dy1)))
                If m <> 0 Then
                    dx1 /= m
                    dy1 /= m
                End If

                dx2 = x3 - x2
                dy2 = y3 - y2
                m = CSng(System.Math.Sqrt((dx2 * dx2) + (dy2 * dy2)))
                If m <> 0 Then
                    dx2 /= m
                    dy2 /= m
                End If

                Dim myVector1 As New WW.Math.Vector2D(dx1, dy1)
                Dim myVector2 As New WW.Math.Vector2D(dx2, dy2)

                ' Half the angle between the two directions is the half-angle of the corner.
                Dim angbis As Double = WW.Math.Vector2D.GetAngle(myVector1, myVector2)
                angbis /= 2

                Call Input_CostruisciPerpendicolare2(x1, y1, x2, y2, interasse, x2Pre, y2Pre)

                ' The sum of the two unit vectors points along the corner bisector.
                ddx = dx1 + dx2
                ddy = dy1 + dy2

                myVector1 = New WW.Math.Vector2D(x2Pre, y2Pre)
                myVector2 = New WW.Math.Vector2D(ddx, ddy)
                ' The values returned in x2Pre and y2Pre serve as a reference direction. The
                ' bisector is flipped when it points away from that direction, so the vertex moves
                ' the same way as the perpendicular shift.
                If WW.Math.Vector2D.DotProduct(myVector1, myVector2) < 0 Then
                    ddx *= -1.0
                    ddy *= -1.0
                End If

                m = CSng(System.Math.Sqrt((ddx * ddx) + (ddy * ddy)))
                If m <> 0 Then
                    ddx /= m
                    ddy /= m


                    ' Moving distance d along the bisector keeps both offset edges d away when the
                    ' move is d / sin(half-angle). For a right-angle corner, half is 45°, so d =
                    ' 0.15 gives a move of about 0.212.
                    angbis = System.Math.Abs(interasse) / System.Math.Abs(System.Math.Sin(angbis))

                    x2 += ddx * angbis
                    y2 += ddy * angbis
                Else
                    ' On a straight run the two unit vectors cancel and the sum is zero, so the
                    ' plain perpendicular shift is used instead.
                    Call Input_CostruisciPerpendicolare(x1, y1, x2, y2, interasse)
                End If


                pListaCLIC2.Add(New PointF(x2, y2))

            End If

        Next


    End Sub

    ''' <summary>
    ''' Adds snap points on a grid spaced pImpianto.Passo over the bounding box of the clicked
    ''' points. The counts are rounded by CInt, which rounds halves to even. A 2.0 by 1.25 box with
    ''' Passo 0.5 gives Qx = CInt(4.5) = 4 and Qy = CInt(3.0) = 3, so 12 points start at (minX,
    ''' minY). A zero Passo makes the conversion fail, Qx and Qy stay 0, and no points are added.
    ''' </summary>
    Private Sub Impianti_Aggiungisnapp()

        On Error Resume Next

        If pListaCLIC.Count = 0 Then Exit Sub

        Dim minX As Single = Single.MaxValue
        Dim minY As Single = Single.MaxValue
        Dim maxX As Single = Single.MinValue
        Dim maxY As Single = Single.MinValue
        Dim Qx, Qy, X, Y As Integer
        Dim x1, y1 As Single

        For i As Integer = 0 To pListaCLIC.Count - 1
            Dim p As PointF = pListaCLIC(i)
            maxX = System.Math.Max(maxX, p.X)
            maxY = System.Math.Max(maxY, p.Y)
            minX = System.Math.Min(minX, p.X)
            minY = System.Math.Min(minY, p.Y)
        Next

        Qx = CInt((maxX - minX) / pImpianto.Passo + 0.5)
        Qy = CInt((maxY - minY) / pImpianto.Passo + 0.5)

        x1 = minX
        For X = 1 To Qx

            y1 = minY
            For Y = 1 To Qy

                pPuntiOggetti.Add(New PointF(x1, y1))
                y1 += pImpianto.Passo

            Next

            x1 += pImpianto.Passo

        Next

    End Sub

    ''' <summary>
    ''' For each panel linked to a room whose structure is found, the area is copied from the room's
    ''' graphics, but only when AreaUtileLocaleBloccata is True. The air temperature Ta is taken
    ''' from the matching room in collLocali, or set to 20 when none is found.
    ''' </summary>
    Public Sub Impianti_AggiornaAreePannelli()

        On Error Resume Next

        Dim i As Integer
        Dim s As Archivi.ElementiGrafici.Struttura
        Dim l As clLocaleImpianti
        Dim p As Archivi.clPannello

        For i = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).isPannello Then
                p = pImpianto.collOggetti(i)
                If p.GUID_Locale <> "" Then
                    s = pEdificio.GetStruttura(p.GUID_Locale, 0)
                    If Not IsNothing(s) Then
                        If p.AreaUtileLocaleBloccata Then p.AreaUtileLocale = CSng(s.Grafica.getArea)
                        l = pImpianto.collLocali.Find(p.GUID_Locale)
                        If Not IsNothing(l) Then
                            p.Ta = l.TempInterna
                        Else
                            p.Ta = 20
                        End If
                    End If
                End If
            End If
        Next


    End Sub


    ''' <summary>
    ''' Returns the index of the first level with this name. When no name matches, the function's
    ''' default of 0 is returned, so unknown names map to level 0.
    ''' </summary>
    Private Function Impianti_IndiceLivello(ByVal Livello As String) As Integer

        On Error Resume Next

        Dim i As Integer

        For i = 0 To pEdificio.Livelli.Count - 1
            If Livello = pEdificio.Livelli(i).Nome Then

                Impianti_IndiceLivello = i

                Exit For

            End If
        Next

    End Function

    ''' <summary>
    ''' Links a radiator to the room under (x, y) on its own drawing level and updates that room's
    ''' load. If no room is hit, the existing link is left untouched.
    ''' </summary>
    Private Sub Impianti_AggiornaLocale(ByVal x As Single, ByVal y As Single, ByVal terminale As clRadiatore)

        On Error Resume Next
        Dim indice As Integer = Impianti_IndiceLivello(terminale.istanzaDisegno.Livello)

        Dim GUID_Locale As String = ""
        Dim _x = x
        Dim _y = y
        Dim _Area As Double
        hitTest_SonoSuLocale(_x, _y, GUID_Locale, _Area, indice)

        If GUID_Locale <> "" Then
            terminale.GUID_Locale = GUID_Locale
            pImpianto.SetCaricoLocale(GUID_Locale, terminale.TipoOggetto)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the radiator overload, for fan-coil units.
    ''' </summary>
    Private Sub Impianti_AggiornaLocale(ByVal x As Single, ByVal y As Single, ByVal terminale As clVentilconvettore)

        On Error Resume Next

        Dim indice As Integer = Impianti_IndiceLivello(terminale.istanzaDisegno.Livello)

        Dim GUID_Locale As String = ""
        Dim _x = x
        Dim _y = y
        Dim _Area As Double
        hitTest_SonoSuLocale(_x, _y, GUID_Locale, _Area, indice)

        If GUID_Locale <> "" Then
            terminale.GUID_Locale = GUID_Locale
            pImpianto.SetCaricoLocale(GUID_Locale, terminale.TipoOggetto)
        End If


    End Sub

    ''' <summary>
    ''' Same steps for panels; unlike panel creation, it does not update AreaUtileLocale.
    ''' </summary>
    Private Sub Impianti_AggiornaLocale(ByVal x As Single, ByVal y As Single, ByVal terminale As clPannello)

        On Error Resume Next

        Dim indice As Integer = Impianti_IndiceLivello(terminale.istanzaDisegno.Livello)

        Dim GUID_Locale As String = ""
        Dim _x = x
        Dim _y = y
        Dim _Area As Double
        hitTest_SonoSuLocale(_x, _y, GUID_Locale, _Area, indice)

        If GUID_Locale <> "" Then
            terminale.GUID_Locale = GUID_Locale
            pImpianto.SetCaricoLocale(GUID_Locale, terminale.TipoOggetto)
        End If


    End Sub


#Region "pulizia tubi"

    ''' <summary>
    ''' Zero-length pipes and feed lines are collected first and removed in a second pass, so
    ''' removals do not shift the indices of the loop that scans the collection.
    ''' </summary>
    Public Sub Impianti_EliminaTubiNulli()

        On Error Resume Next

        Dim lst As New List(Of Archivi.clClasseBase)

        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            If pImpianto.collOggetti(i).isTubo OrElse pImpianto.collOggetti(i).isAdduzione Then
                If pImpianto.collOggetti(i).istanzaDisegno.CalcolaLunghezza() = 0 Then
                    lst.Add(pImpianto.collOggetti(i))
                End If
            End If
        Next


        For i As Integer = 0 To lst.Count - 1
            pImpianto.collOggetti.Remove(lst(i))
        Next

    End Sub


#End Region

    ''' <summary>
    ''' As a side effect, stores the GUID of the panel shown in the property control in
    ''' GUID_PannelloDaDisegnare. It returns True only when that control exists, is visible, holds
    ''' an object and the GUID is non-empty.
    ''' </summary>
    Public Function Impianti_SelezionatoPannello() As Boolean

        On Error Resume Next

        If Me.ctrPropPannello Is Nothing Then Return False

        If IsNothing(ctrPropPannello.oggetto) Then Return False
        If Not ctrPropPannello.Visible Then Return False
        GUID_PannelloDaDisegnare = ctrPropPannello.oggetto.GUID

        Return (GUID_PannelloDaDisegnare <> "")
    End Function

    ''' <summary>
    ''' Handlers run before New_Load, so the reload shows what they set.
    ''' </summary>
    Private Sub ctrPropImpianto_ImpostaCentrale(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrPropImpianto.ImpostaCentrale

        RaiseEvent ImpostaCentrale(Me, New System.EventArgs)
        Me.ctrPropImpianto.New_Load()

    End Sub

    Private Sub ctrPropImpianto_ImpostaComune(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrPropImpianto.ImpostaComune

        RaiseEvent ImpostaComune(Me, New System.EventArgs)
        Me.ctrPropImpianto.New_Load()

    End Sub


    ''' <summary>
    ''' Switches the drawing mode to room grid drawing.
    ''' </summary>
    Private Sub ctrPropLocale_drawGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrPropLocale.drawGrid

        Me.Modo_Cambia(E_MODO.E_DRAW_GRID_LOCALE)

    End Sub

    ''' <summary>
    ''' Picks as column delimiter the candidate that occurs least often but at least once, with ties
    ''' going to the order ; . , tab space. For "1.5;2.5" and "3.0;4.0" on two lines, ';' occurs 2
    ''' times and '.' 4 times, so ';' is used. The first two fields of each row are appended to
    ''' pListaCLIC as a point.
    ''' </summary>
    Private Sub ClipBoard_ImportaCoordinate(ByVal testo As String)

        On Error Resume Next

        testo = testo.Trim
        Dim numPuntoVirgola As Integer = ClipBoard_CountCharacter(testo, ";"c)
        Dim numPunto As Integer = ClipBoard_CountCharacter(testo, "."c)
        Dim numVirgola As Integer = ClipBoard_CountCharacter(testo, ","c)
        Dim numTab As Integer = ClipBoard_CountCharacter(testo, vbTab)
        Dim numSpazio As Integer = ClipBoard_CountCharacter(testo, " "c)

        Dim vmin As Integer = Integer.MaxValue


        If numPuntoVirgola > 0 Then vmin = System.Math.Min(vmin, numPuntoVirgola)
        If numPunto > 0 Then vmin = System.Math.Min(vmin, numPunto)
        If numVirgola > 0 Then vmin = System.Math.Min(vmin, numVirgola)
        If numTab > 0 Then vmin = System.Math.Min(vmin, numTab)
        If numSpazio > 0 Then vmin = System.Math.Min(vmin, numSpazio)

        ' If no candidate occurs at all, nothing is imported.
        If vmin = 0 OrElse vmin = Integer.MaxValue Then Exit Sub

        Dim col As String
        col = ";"

        If vmin = numPuntoVirgola Then
            col = ";"
        ElseIf vmin = numPunto Then
            col = "."
        ElseIf vmin = numVirgola Then
            col = ","
        ElseIf vmin = numTab Then
            col = vbTab
        ElseIf vmin = numSpazio Then
            col = " "
        End If

        Dim sr As New System.IO.StringReader(testo)

        Dim xstr, ystr As String

        Dim Sep As String = Programma.Sep_Dec

        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(sr)
            MyReader.TextFieldType = FileIO.FieldType.Delimited
            MyReader.SetDelimiters(col)
            Dim currentRow As String()
            While Not MyReader.EndOfData
                currentRow = MyReader.ReadFields()
                xstr = currentRow(0)
                ystr = currentRow(1)
                ' Dots are replaced by the program's decimal separator so that CDbl, which follows
                ' the current culture, reads them as decimals.
                xstr = xstr.Replace(".", Sep)
                ystr = ystr.Replace(".", Sep)
                pListaCLIC.Add(New PointF(CDbl(xstr), CDbl(ystr)))

            End While
        End Using


    End Sub

    ''' <summary>
    ''' Counts the occurrences of ch in value by scanning it once; an empty string gives 0.
    ''' </summary>
    Public Shared Function ClipBoard_CountCharacter(ByVal value As String, ByVal ch As Char) As Integer
        Dim cnt As Integer = 0
        For Each c As Char In value
            If c = ch Then cnt += 1
        Next
        Return cnt
    End Function


End Class
End Namespace
